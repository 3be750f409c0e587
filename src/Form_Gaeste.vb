Imports System.Data.OleDb

Public Class Form_Gaeste
    ''' <summary>
    ''' The database file db.fre lies in the folder appData; path and connection string are built
    ''' once for each instance of the form.
    ''' </summary>
    Dim dbpath As String = System.IO.Path.Combine(appData, "db.fre")
    ''' <summary>
    ''' This one connection serves every method of the form; each opens it only around its own
    ''' command and closes it in Finally, so it is not left open between clicks.
    ''' </summary>
    Dim conn As New OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0; Data Source=" & dbpath & ";Jet OLEDB:Database Password= '" & pwddb & "' ;")
    ''' <summary>
    ''' All columns are read; the code below relies on column 0 being the ID and columns 1 to 5
    ''' being Name, Vorname, Strasse, Plz and Ort, in that order.
    ''' </summary>
    Dim sql As String = "SELECT * FROM Gaeste;"
    Dim DGV_Width As Integer
    ''' <summary>
    ''' Upper limit of the grid's height in pixels; resizeDGV shrinks the grid below it when few
    ''' rows are shown.
    ''' </summary>
    Dim DGV_MaxHeight As Integer = 242

    Private Sub Form_Gaeste_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Me.StartPosition = FormStartPosition.CenterScreen
        Me.Location = New Point((My.Computer.Screen.WorkingArea.Width - Me.Width) / 2, (My.Computer.Screen.WorkingArea.Height - Me.Height) / 2)

        LOAD_Guests()
    End Sub

    ''' <summary>
    ''' Shows all guests sorted by name, none selected and the fields empty.
    ''' </summary>
    Private Sub LOAD_Guests()
        ' A new table and adapter on each call, so a reload never mixes old rows with new ones.
        Dim bs As New BindingSource
        Dim dt As New DataTable
        Dim da As New OleDbDataAdapter(sql, conn)

        Try
            conn.Open()
            da.Fill(dt)
            bs.DataSource = dt
            DGV_Gaeste.DataSource = bs
        Catch ex As OleDbException
            MessageBox.Show(ex.Message, "Fehler", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        Finally
            conn.Close()
        End Try
        ' Each binding makes the columns anew, so the key column 0 is hidden and the widths are set
        ' after every load, as Form_NeueBuchung and Form_Anfrage do once.
        DGV_Gaeste.Columns(0).Visible = False
        DGV_Gaeste.Columns(1).Width = 80
        DGV_Gaeste.Columns(2).Width = 80
        DGV_Gaeste.Columns(3).Width = 105
        DGV_Gaeste.Columns(4).Width = 41
        DGV_Gaeste.Columns(5).Width = 110
        ' With the widths above, 80 + 80 + 105 + 41 + 110 = 416 pixels; the hidden ID column is
        ' left out.
        DGV_Width = DGV_Gaeste.Columns(1).Width + DGV_Gaeste.Columns(2).Width + DGV_Gaeste.Columns(3).Width _
        + DGV_Gaeste.Columns(4).Width + DGV_Gaeste.Columns(5).Width
        ' Sorting happens after binding and needs the column named Name.
        DGV_Gaeste.Sort(DGV_Gaeste.Columns("Name"), System.ComponentModel.ListSortDirection.Ascending)
        ' Runs after the rows are bound, because resizeDGV sizes the grid from RowCount.
        resizeDGV()

        ' A row selected while binding would have filled the fields through SelectionChanged;
        ' clearing the selection, and then the fields, leaves the form empty.
        DGV_Gaeste.ClearSelection()
        TB_Name.Text = String.Empty
        TB_Vorname.Text = String.Empty
        TB_Strasse.Text = String.Empty
        TB_Plz.Text = String.Empty
        TB_Ort.Text = String.Empty
    End Sub

    Private Sub resizeDGV()
        Dim RowCount As Integer = DGV_Gaeste.RowCount

        ' With rows of 22 pixels and a header of 23, 9 rows give 198 + 23 = 221 < 242, so the
        ' height is 223; 10 rows give 243, so the height stays at 242.
        If RowCount > 0 AndAlso (RowCount * DGV_Gaeste.Rows(0).Height) + DGV_Gaeste.Columns(0).HeaderCell.Size.Height < DGV_MaxHeight Then
            DGV_Gaeste.Height = (RowCount * DGV_Gaeste.Rows(0).Height) + DGV_Gaeste.Columns(0).HeaderCell.Size.Height + 2
        Else
            DGV_Gaeste.Height = DGV_MaxHeight
        End If
        ' More than 11 rows get 17 extra pixels of width, room for the vertical scroll bar.
        If RowCount > 11 Then
            DGV_Gaeste.Width = DGV_Width + 17
        Else
            DGV_Gaeste.Width = DGV_Width
        End If
    End Sub

    ''' <summary>
    ''' Marks every empty field, and a Plz that is not a number; returns 1 when any is marked.
    ''' </summary>
    Private Function checkEingabe() As Integer
        ' Every field is checked even after an error, so all bad fields are marked at once; Fehler
        ' stays 1 and does not count them.
        Dim Fehler As Integer = 0

        If TB_Name.Text.Trim = "" Then
            Form_start.ErrorProvider.SetError(TB_Name, "Bitte Namen eingeben!")
            Fehler = 1
        Else
            Form_start.ErrorProvider.SetError(TB_Name, "")
        End If
        If TB_Vorname.Text.Trim = "" Then
            Form_start.ErrorProvider.SetError(TB_Vorname, "Bitte Vornamen eingeben!")
            Fehler = 1
        Else
            Form_start.ErrorProvider.SetError(TB_Vorname, "")
        End If
        If TB_Strasse.Text.Trim = "" Then
            Form_start.ErrorProvider.SetError(TB_Strasse, "Bitte Strasse eingeben!")
            Fehler = 1
        Else
            Form_start.ErrorProvider.SetError(TB_Strasse, "")
        End If
        ' Or evaluates both sides; text that is empty after trimming, or not a number such as 12a,
        ' is marked.
        If TB_Plz.Text.Trim = "" Or Not IsNumeric(TB_Plz.Text) Then
            Form_start.ErrorProvider.SetError(TB_Plz, "Bitte Postleitzahl eingeben!")
            Fehler = 1
        Else
            Form_start.ErrorProvider.SetError(TB_Plz, "")
        End If
        If TB_Ort.Text.Trim = "" Then
            Form_start.ErrorProvider.SetError(TB_Ort, "Bitte Ort eingeben!")
            Fehler = 1
        Else
            Form_start.ErrorProvider.SetError(TB_Ort, "")
        End If

        Return Fehler
    End Function

    ''' <summary>
    ''' Marks the grid when no guest is selected; returns 1 then.
    ''' </summary>
    Private Function checkAuswahl() As Integer
        If DGV_Gaeste.SelectedRows.Count = 0 Then
            Form_start.ErrorProvider.SetError(DGV_Gaeste, "Bitte Gast auswählen!")
            Return 1
        End If
        Form_start.ErrorProvider.SetError(DGV_Gaeste, "")
        Return 0
    End Function

    ''' <summary>
    ''' Runs an INSERT, UPDATE or DELETE on Gaeste with the values for its ? marks, in order.
    ''' </summary>
    Private Sub Speichern(ByVal Query As String, ByVal ParamArray Werte() As Object)
        ' OLE DB binds parameters by position, not by name: @p0, @p1 and so on are labels only, so
        ' Werte must follow the order of the ? marks.
        Try
            conn.Open()
            Dim cmd As New OleDbCommand(Query, conn)
            For i As Integer = 0 To Werte.Length - 1
                cmd.Parameters.AddWithValue("@p" & i, Werte(i))
            Next
            cmd.ExecuteNonQuery()
        Catch ex As OleDbException
            MessageBox.Show(ex.Message, "Fehler", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        Finally
            conn.Close()
        End Try
        ' Reloads even after an error, which also clears the selection and the fields.
        LOAD_Guests()
    End Sub

    ''' <summary>
    ''' A guest counts as present when Name, Vorname and Ort match, as in Form_Anfrage.
    ''' </summary>
    Private Function CheckGastVorhanden() As Integer
        Dim Anzahl As Integer = 0
        Try
            conn.Open()
            Dim cmd As New OleDbCommand("SELECT COUNT(*) FROM Gaeste WHERE Name = ? AND Vorname = ? AND Ort = ?;", conn)
            cmd.Parameters.AddWithValue("@Name", TB_Name.Text)
            cmd.Parameters.AddWithValue("@Vorname", TB_Vorname.Text)
            cmd.Parameters.AddWithValue("@Ort", TB_Ort.Text)
            ' The count from ExecuteScalar is converted to Integer; after a database error Anzahl
            ' stays 0, and the guest counts as absent.
            Anzahl = cmd.ExecuteScalar
        Catch ex As OleDbException
            MessageBox.Show(ex.Message, "Fehler", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        Finally
            conn.Close()
        End Try
        Return Anzahl
    End Function

    Private Sub Btn_New_Click(sender As Object, e As EventArgs) Handles Btn_New.Click
        ' Validation comes first, so the duplicate query only sees complete input.
        If checkEingabe() > 0 Then Return
        If CheckGastVorhanden() > 0 Then
            MsgBox("Der Gast ist bereits vorhanden!", vbExclamation, "neuer Gast")
            Return
        End If
        Speichern("INSERT INTO Gaeste (Name, Vorname, Strasse, Plz, Ort) VALUES (?, ?, ?, ?, ?);",
                  TB_Name.Text, TB_Vorname.Text, TB_Strasse.Text, TB_Plz.Text, TB_Ort.Text)
    End Sub

    Private Sub Btn_Change_Click(sender As Object, e As EventArgs) Handles Btn_Change.Click
        ' Or evaluates both checks, so a missing selection and empty fields are marked together.
        If checkAuswahl() > 0 Or checkEingabe() > 0 Then Return
        ' The ID comes from the hidden column 0 of the selected row and fills the last ?, the one
        ' in WHERE.
        Speichern("UPDATE Gaeste SET Name = ?, Vorname = ?, Strasse = ?, Plz = ?, Ort = ? WHERE ID = ?;",
                  TB_Name.Text, TB_Vorname.Text, TB_Strasse.Text, TB_Plz.Text, TB_Ort.Text, DGV_Gaeste.SelectedRows(0).Cells(0).Value)
    End Sub

    Private Sub Btn_Delete_Click(sender As Object, e As EventArgs) Handles Btn_Delete.Click
        If checkAuswahl() > 0 Then Return
        ' WarnDelete decides whether a deletion is confirmed first; Form_Warn's Cancel stops it.
        If WarnDelete Then
            ' The name in the question comes from the text boxes, which SelectionChanged filled
            ' from the selected row.
            Dim Warnung As New Form_Warn("Soll der Gast " & TB_Vorname.Text & " " & TB_Name.Text & " gelöscht werden?", True)
            Warnung.Text = "Gast löschen"
            Warnung.ShowDialog()
            If Warnung.Cancel Then Return
        End If
        Speichern("DELETE FROM Gaeste WHERE ID = ?;", DGV_Gaeste.SelectedRows(0).Cells(0).Value)
    End Sub

    Private Sub Btn_Close_Click(sender As Object, e As EventArgs) Handles Btn_Close.Click
        Me.Close()
        Me.Dispose()
    End Sub

    Private Sub Form_Gaeste_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        ' Opened from Form_NeueBuchung, the new guests are to be booked there at once.
        For Each Buchung As Form_NeueBuchung In Application.OpenForms.OfType(Of Form_NeueBuchung)()
            ' LOAD_Guests(True) reloads the guest list there, so changes made here show up in that
            ' form.
            Buchung.LOAD_Guests(True)
        Next
    End Sub

    Private Sub DGV_Gaeste_SelectionChanged(sender As Object, e As EventArgs) Handles DGV_Gaeste.SelectionChanged
        ' With nothing selected the fields are left as they are; LOAD_Guests clears them itself.
        If DGV_Gaeste.SelectedRows.Count = 0 Then Return
        Form_start.ErrorProvider.SetError(DGV_Gaeste, "")
        With DGV_Gaeste.SelectedRows(0)
            ' Cells 1 to 5 hold Name through Ort, the same order as the columns of the INSERT.
            TB_Name.Text = .Cells(1).Value
            TB_Vorname.Text = .Cells(2).Value
            TB_Strasse.Text = .Cells(3).Value
            TB_Plz.Text = .Cells(4).Value
            TB_Ort.Text = .Cells(5).Value
        End With
    End Sub
End Class
