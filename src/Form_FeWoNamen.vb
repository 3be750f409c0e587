' Edits the display name and a category from 1 to 3 for each holiday apartment in the FeWo_Namen
' table. On load the form builds ten rows of text box, number label and up/down control.
' setControls then fills the first AnzWohnungen rows from the table in row order, hides the rest
' and shrinks the form to fit. The connection, command and DataSet are shared fields, so saving
' writes back into the "dsNamen" table that setControls filled. Saving always closes the form and
' then asks Form_start to refresh its names.
Imports System.ComponentModel
Public Class Form_FeWoNamen
    Dim dbpath As String = IO.Path.Combine(appData, "db.fre")
    Dim conn As New OleDb.OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0; Data Source=" & dbpath & ";Jet OLEDB:Database Password= '" & pwddb & "' ;")
    Dim sql As String = "SELECT * FROM FeWo_Namen"
    Dim cmd As New OleDb.OleDbCommand(sql, conn)
    Dim ds As New DataSet
    ''' <summary>
    ''' Each array holds ten controls, so AnzWohnungen must stay between 0 and 10; row i sits at y =
    ''' 93 + i * 28.
    ''' </summary>
    Dim TB_Name(0 To 9) As TextBox
    Dim Lbl_Name(0 To 9) As Label
    Dim UD(0 To 9) As NumericUpDown


    Private Sub Form_FeWoNamen_Load(sender As Object, e As EventArgs) Handles Me.Load
        'startposition
        Me.StartPosition = FormStartPosition.CenterScreen
        Me.Location = New Point((My.Computer.Screen.WorkingArea.Width - Me.Width) / 2, (My.Computer.Screen.WorkingArea.Height - Me.Height) / 2)

        'Textboxen erstellen nach Anzahl Wohnungen
        For i As Integer = TB_Name.GetLowerBound(0) To TB_Name.GetUpperBound(0)
            TB_Name(i) = New TextBox
            TB_Name(i).Size = New Size(144, 22)
            TB_Name(i).Location = New Point(56, 93 + i * 28)
            TB_Name(i).TextAlign = HorizontalAlignment.Center
            TB_Name(i).AllowDrop = False
            TB_Name(i).ReadOnly = False
            TB_Name(i).Visible = True
            TB_Name(i).BackColor = Color.White
            TB_Name(i).MaxLength = 15
        Next
        Me.Controls.AddRange(TB_Name)

        'Labels erstellen nach Anzahl Wohnungen
        For i As Integer = Lbl_Name.GetLowerBound(0) To Lbl_Name.GetUpperBound(0)
            Lbl_Name(i) = New Label
            Lbl_Name(i).Size = New Size(20, 13)
            Lbl_Name(i).Location = New Point(37, 96 + i * 28)
            Lbl_Name(i).TextAlign = ContentAlignment.TopCenter
            Lbl_Name(i).Font = New Font(Lbl_Name(i).Font.FontFamily, 8, FontStyle.Regular)
            ' Labels are numbered from 1, so row 0 reads "1".
            Lbl_Name(i).Text = i + 1
            Lbl_Name(i).Visible = True
        Next
        Me.Controls.AddRange(Lbl_Name)

        'Up/Down erstellen nach Anzahl Wohnungen
        For i As Integer = 0 To 9
            UD(i) = New NumericUpDown
            UD(i).Size = New Size(37, 22)
            UD(i).Location = New Point(205, 93 + i * 28)
            ' This range also bounds the stored Kategorie; a table value outside 1 to 3 throws
            ' when setControls assigns it.
            UD(i).Maximum = 3
            UD(i).Minimum = 1
            UD(i).Visible = True
        Next
        Me.Controls.AddRange(UD)

        Call setControls()
    End Sub
    Sub setControls()
        Dim da As New OleDb.OleDbDataAdapter(cmd)
        Try
            conn.Open()
            ds.Clear()
            da.Fill(ds, "dsNamen")
            ' Table rows are matched to controls by position, so the table needs at least
            ' AnzWohnungen rows; an index error is not an OleDbException and is not caught here.
            For i As Integer = 0 To AnzWohnungen - 1
                TB_Name(i).Text = ds.Tables("dsNamen").Rows(i)("Name").ToString

                ' A NULL Kategorie becomes an empty string and falls back to category 1.
                If String.IsNullOrEmpty(ds.Tables("dsNamen").Rows(i)("Kategorie").ToString) Then
                    UD(i).Value = 1
                Else
                    UD(i).Value = ds.Tables("dsNamen").Rows(i)("Kategorie")
                End If
            Next
            For i As Integer = AnzWohnungen To 9
                TB_Name(i).Visible = False
                Lbl_Name(i).Visible = False
                UD(i).Visible = False
            Next

            ' Buttons and form height follow the visible row count; for 4 apartments the buttons
            ' sit at y = 242 and the form is 332 pixels high.
            Btn_cancel.Location = New Point(34, 130 + AnzWohnungen * 28)
            Btn_save.Location = New Point(140, 130 + AnzWohnungen * 28)
            Me.Height = 220 + AnzWohnungen * 28

        Catch ex As OleDb.OleDbException
            MessageBox.Show(ex.Message, "Fehler", MessageBoxButtons.OK, MessageBoxIcon.Warning)
        Finally
            conn.Close()
        End Try
    End Sub

    Private Sub Btn_cancel_Click(sender As Object, e As EventArgs) Handles Btn_cancel.Click
        Me.Close()
    End Sub

    Private Sub Btn_save_Click(sender As Object, e As EventArgs) Handles Btn_save.Click
        Dim da As New OleDb.OleDbDataAdapter
        Try
            conn.Open()
            da = New OleDb.OleDbDataAdapter(sql, conn)
            ' The command builder derives the UPDATE from the SELECT, which needs a primary key on
            ' the table.
            Dim cb As New OleDb.OleDbCommandBuilder(da)
            da.Fill(ds, "Users")

            With ds.Tables("dsNamen")
                ' Edits go into the "dsNamen" rows loaded by setControls, and Update writes back
                ' only those changed rows.
                For i As Integer = 0 To AnzWohnungen - 1
                    .Rows(i)("Name") = TB_Name(i).Text
                    .Rows(i)("Kategorie") = UD(i).Value
                Next
                da.Update(ds, "dsNamen")
            End With
        Catch ex As OleDb.OleDbException
            MessageBox.Show(ex.Message, "Fehler", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        Finally
            conn.Close()
            Me.Close()
        End Try
        Call Form_start.setFeWoNamen()
    End Sub
    Private Sub Form_FeWoNamen_Closing(sender As Object, e As CancelEventArgs) Handles Me.Closing
        ' After disposal this instance can't be shown again, so each opening needs a new form
        ' object.
        Me.Dispose()
    End Sub

End Class
