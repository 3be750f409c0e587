' Window for entering a new booking. It lists guests from the Gaeste table in a grid and fills the
' apartment list from FeWo_Namen. On save it checks the inputs, tests the chosen dates against
' current bookings in the apartment's FeWo table and inserts a new row there. All database work
' uses the one shared connection, which each method opens and closes itself in a Finally block, so
' these calls must not run inside one another while it is open. After a successful save it reloads
' Form_SelBuchung, refreshes Form_start and closes. Validation messages go through the
' ErrorProvider of Form_start.
Imports System.Data.OleDb

Public Class Form_NeueBuchung

    Dim dbpath As String = System.IO.Path.Combine(appData, "db.fre")
    ''' <summary>
    ''' Shared by the load handler, LOAD_Guests and SaveBooking; each opens it and closes it again
    ''' in its own Finally block.
    ''' </summary>
    Dim conn As New OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0; Data Source=" _
                                    & dbpath & ";Jet OLEDB:Database Password= '" & pwddb & "' ;")
    Dim sql As String = "SELECT * FROM Gaeste;"

    ''' <summary>
    ''' The command text is taken when the command is built, so reassigning sql later in the load
    ''' handler does not change which table LOAD_Guests reads.
    ''' </summary>
    Dim cmd As OleDbCommand = New OleDbCommand(sql, conn)
    ''' <summary>
    ''' Used only by SaveBooking, which clears it before each fill; LOAD_Guests declares its own
    ''' local ds.
    ''' </summary>
    Dim ds As DataSet = New DataSet

    Private DGV_Width As Integer
    ''' <summary>
    ''' Upper limit in pixels for the grid height in resizeDGV; with more rows than fit, the grid
    ''' scrolls instead of growing.
    ''' </summary>
    Private DGV_MaxHeight As Integer = 242

    Private Sub Form_NeueBuchung_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Dim dataset As New DataSet

        '--- Form zentrieren ---
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen

        ' Centers on the working area, so the taskbar is left out of the calculation.
        Me.Location = New Point((My.Computer.Screen.WorkingArea.Width - Me.Width) / 2, (My.Computer.Screen.WorkingArea.Height - Me.Height) / 2)
        '-----------------------

        LOAD_Guests(False)

        DGV_Gaeste.Columns(0).Visible = False     'key nicht anzeigen
        DGV_Gaeste.RowHeadersVisible = False     'rowheader nicht anzeigen

        Try
            With DGV_Gaeste.Columns(1)
                .Width = 80
            End With

            With DGV_Gaeste.Columns(2)
                .Width = 80
            End With

            With DGV_Gaeste.Columns(3)
                .Width = 105
            End With

            With DGV_Gaeste.Columns(4)
                .Width = 41
            End With

            With DGV_Gaeste.Columns(5)
                .Width = 110
            End With
            ' Sum of the visible column widths, 80+80+105+41+110 = 416, which resizeDGV uses as
            ' the grid width.
            DGV_Width = DGV_Gaeste.Columns(1).Width + DGV_Gaeste.Columns(2).Width + DGV_Gaeste.Columns(3).Width + DGV_Gaeste.Columns(4).Width + DGV_Gaeste.Columns(5).Width

            If DGV_Gaeste.RowCount > 0 Then
                If DGV_Gaeste.Rows(0).Cells(1).ToString <> String.Empty Then DGV_Gaeste.CurrentCell = DGV_Gaeste.Rows(0).Cells(1)
            End If

            ' Clears the inputs so the form opens empty; the apartment list is filled and set to
            ' its first entry further down.
            CB_Wohnung.SelectedIndex = -1
            TB_Erwachsene.Text = String.Empty
            TB_Kinder.Text = String.Empty
            CB_Bettzeug.Checked = False

            resizeDGV()

        Catch ex As Exception

        End Try


        '------ ComboBOX Wohnung füllen --------
        Try
            conn.Open()

            '------Wohnungen-----
            sql = "SELECT * FROM FeWo_Namen"

            Dim DA As New OleDb.OleDbDataAdapter(sql, conn)
            dataset.Clear()
            DA.Fill(dataset, "dsNamen")

            ' Takes the first AnzWohnungen rows of FeWo_Namen in table order; the position in the
            ' list is what SaveBooking later maps to a FeWo table.
            For i = 0 To AnzWohnungen - 1
                CB_Wohnung.Items.Add(dataset.Tables("dsNamen").Rows(i).Item("Name"))
            Next
            CB_Wohnung.SelectedIndex = 0
            '--------------------------
        Catch ex As OleDbException
            MessageBox.Show(ex.Message, "Fehler", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        Finally
            conn.Close()
        End Try
        '---------------------------------------
    End Sub

    Public Sub LOAD_Guests(FormInit As Boolean)

        Dim BS As New BindingSource
        Dim DT As New DataTable
        Dim da As New OleDb.OleDbDataAdapter(cmd)
        Dim ds As New DataSet

        Try
            conn.Open()

            ds.Clear()
            ' Binding goes through the DataTable DT filled below, not through the "Users" table.
            da.Fill(ds, "Users")
            ds.Tables.Add(DT)

            da.Fill(DT)

            Dim CMB As OleDbCommandBuilder
            CMB = New OleDbCommandBuilder(da)

            BS.DataSource = DT
            DGV_Gaeste.DataSource = BS
            ' Binding makes the columns anew, so the key is hidden again when Form_Gaeste reloads.
            DGV_Gaeste.Columns(0).Visible = False

        Catch ex As OleDbException
            MessageBox.Show(ex.Message, "Fehler", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        Finally
            conn.Close()
        End Try
        ' Sorts by guest name after binding, so the row order in the grid is alphabetical, not
        ' table order.
        DGV_Gaeste.Sort(DGV_Gaeste.Columns("Name"), System.ComponentModel.ListSortDirection.Ascending)

        ' The load handler passes False and calls resizeDGV itself after setting the column
        ' widths, which must come first because DGV_Width is computed from them.
        If FormInit = True Then resizeDGV()

    End Sub

    ''' <summary>
    ''' Fits the grid height to its rows up to DGV_MaxHeight. For example, with 5 rows of 22 px and
    ''' a 23 px header, 110+23 = 133 is below 242, so the height becomes 135. An empty grid gets the
    ''' full height.
    ''' </summary>
    Private Sub resizeDGV()
        Dim RowCount As Integer = DGV_Gaeste.RowCount

        If RowCount > 0 Then
            If ((RowCount * DGV_Gaeste.Rows(0).Height) + DGV_Gaeste.Columns(0).HeaderCell.Size.Height) < DGV_MaxHeight Then
                DGV_Gaeste.Height = (RowCount * DGV_Gaeste.Rows(0).Height) + DGV_Gaeste.Columns(0).HeaderCell.Size.Height + 2
            Else
                DGV_Gaeste.Height = DGV_MaxHeight
            End If
        Else
            DGV_Gaeste.Height = DGV_MaxHeight
        End If

        ' Past 11 rows the capped height can no longer show every row, so 17 extra pixels are
        ' added beside the columns.
        If RowCount > 11 Then
            DGV_Gaeste.Width = DGV_Width + 17
        Else
            DGV_Gaeste.Width = DGV_Width
        End If

    End Sub

    ''' <summary>
    ''' Returns 1 when the dates overlap an existing booking or a database error occurs, and 0 after
    ''' the row is stored and the guest list is reloaded.
    ''' </summary>
    Private Function SaveBooking(ByVal strName As String, strVorname As String, strStrasse As String, strPlz As String, strOrt As String)
        Dim Sql As String
        Dim FeWoTbl As String = ""

        Dim datum As Date
        datum = Today

        ' Apartment list index 0 to 9 selects table FeWo1 to FeWo10; any other index leaves the
        ' table name empty.
        Select Case CB_Wohnung.SelectedIndex
            Case 0
                FeWoTbl = "FeWo1"
            Case 1
                FeWoTbl = "FeWo2"
            Case 2
                FeWoTbl = "FeWo3"
            Case 3
                FeWoTbl = "FeWo4"
            Case 4
                FeWoTbl = "FeWo5"
            Case 5
                FeWoTbl = "FeWo6"
            Case 6
                FeWoTbl = "FeWo7"
            Case 7
                FeWoTbl = "FeWo8"
            Case 8
                FeWoTbl = "FeWo9"
            Case 9
                FeWoTbl = "FeWo10"
        End Select

        '----- Sicherheitsabfrage des Datums-------
        Try
            conn.Open()

            Sql = "SELECT * FROM  " & FeWoTbl
            ' Loads only bookings whose departure lies after today, so past stays are never
            ' checked for overlap.
            Sql &= " WHERE ((Abreisetag>?)) "

            Sql &= " ORDER BY Anreisetag"

            Dim Cmd As New OleDbCommand(Sql, conn)
            Cmd.Parameters.Add("@datum", OleDbType.Date).Value = datum
            Dim da As New OleDb.OleDbDataAdapter(Cmd)

            Dim CMB As OleDbCommandBuilder

            ' The command builder produces the INSERT that da.Update runs further down.
            CMB = New OleDbCommandBuilder(da)


            ds.Clear()
            da.Fill(ds, "dsBooks")

            Dim id As Integer

            ' The new row is made from the filled table so it has the columns of the FeWo table.
            Dim dr As DataRow = ds.Tables("dsBooks").NewRow
            For id = 0 To ds.Tables("dsBooks").Rows.Count - 1
                ' Two stays overlap when the new arrival is before the old departure and the new
                ' departure is after the old arrival. Existing 10th–14th against new 14th–16th
                ' gives 14 < 14 false, so a stay may start on the day the previous one ends. Times
                ' of day are cut off by the short-date round trip.
                If (CDate(DTP_Anreisetag.Value.ToShortDateString) < CDate(ds.Tables("dsBooks").Rows(id).Item("Abreisetag").ToShortDateString)) And (CDate(DTP_Abreisetag.Value.ToShortDateString) > CDate(ds.Tables("dsBooks").Rows(id).Item("Anreisetag").ToShortDateString)) Then
                    Sql = "Die Buchung überschneidet sich mit " & ds.Tables("dsBooks").Rows(id).Item("Name") & " " & ds.Tables("dsBooks").Rows(id).Item("Vorname")
                    MsgBox(Sql, MsgBoxStyle.Exclamation, "Fehler")
                    Return 1
                End If
            Next

            dr.Item("Name") = strName
            dr.Item("Vorname") = strVorname
            dr.Item("Strasse") = strStrasse
            dr.Item("Plz") = strPlz
            dr.Item("Ort") = strOrt
            dr.Item("AnzErw") = TB_Erwachsene.Text
            dr.Item("AnzKin") = TB_Kinder.Text
            dr.Item("Anreisetag") = DTP_Anreisetag.Value.ToShortDateString

            dr.Item("Abreisetag") = DTP_Abreisetag.Value.ToShortDateString

            If CB_Bettzeug.CheckState = CheckState.Checked Then
                dr.Item("Bettzeug") = True
            Else
                dr.Item("Bettzeug") = False
            End If

            ds.Tables("dsBooks").Rows.Add(dr)
            ' Writes only the added row back to the FeWo table.
            da.Update(ds, "dsBooks")

        Catch ex As OleDbException
            MessageBox.Show(ex.Message, "Fehler", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Return 1
        Finally
            conn.Close()
        End Try

        LOAD_Guests(True)

        Return 0

    End Function

    ''' <summary>
    ''' Stops at the first failing check and returns 1, leaving its error mark on that control;
    ''' checks that pass clear their earlier mark. Returns 0 when all pass.
    ''' </summary>
    Public Function checkEingabe() As Integer

        If TB_Erwachsene.Text.Trim = "" Or Not IsNumeric(TB_Erwachsene.Text) Then
            Form_start.ErrorProvider.SetError(TB_Erwachsene, "Bitte Anzahl Erwachsene eingeben!")
            Return 1
        Else
            Form_start.ErrorProvider.SetError(TB_Erwachsene, "")
        End If
        If TB_Kinder.Text.Trim = "" Or Not IsNumeric(TB_Kinder.Text) Then
            Form_start.ErrorProvider.SetError(TB_Kinder, "Bitte Anzahl Kinder eingeben!")
            Return 1
        Else
            Form_start.ErrorProvider.SetError(TB_Kinder, "")
        End If
        ' Equal dates are rejected too, so a booking spans at least one night.
        If DTP_Anreisetag.Value >= DTP_Abreisetag.Value Then
            Form_start.ErrorProvider.SetError(DTP_Abreisetag, "Abreisedatum muss größer als das Anreisedatum sein!")
            Return 1
        Else
            Form_start.ErrorProvider.SetError(DTP_Abreisetag, "")
        End If

        ' A guest row must be selected, since the save handler reads the guest data from the
        ' current row.
        If DGV_Gaeste.Rows.GetRowCount(DataGridViewElementStates.Selected) = 0 Then
            Form_start.ErrorProvider.SetError(Me.DGV_Gaeste, "Bitte Gast auswählen!")
            Return 1
        Else
            Form_start.ErrorProvider.SetError(Me.DGV_Gaeste, "")
        End If


        Return 0

    End Function

    Private Sub Btn_NewGast_Click(sender As Object, e As EventArgs) Handles Btn_NewGast.Click
        Form_Gaeste.ShowDialog()
    End Sub

    Private Sub Btn_Save_Click(sender As Object, e As EventArgs) Handles Btn_Save.Click
        Dim currentRow As Integer

        If Demo = True And AnzBuchungen >= Max_Buchungen_Demo Then
            MsgBox("in der Demo-Version sind max. " & Max_Buchungen_Demo & " möglich!", MsgBoxStyle.Exclamation, "Fehler")
            Exit Sub
        End If

        If checkEingabe() > 0 Then
            Exit Sub
        End If

        ' Grid columns 1 to 5 are passed in the order SaveBooking expects: name, first name,
        ' street, postal code and town.
        currentRow = DGV_Gaeste.CurrentRow.Index

        If SaveBooking(DGV_Gaeste.Item(1, currentRow).Value, DGV_Gaeste.Item(2, currentRow).Value, DGV_Gaeste.Item(3, currentRow).Value, DGV_Gaeste.Item(4, currentRow).Value, DGV_Gaeste.Item(5, currentRow).Value) > 0 Then
        Else ' speichern war erfolgreich
            ' Only after a successful save are the booking list and main form refreshed and the
            ' inputs cleared.
            Form_SelBuchung.LOAD_Table(True)
            Form_start.updateForm()
            TB_Erwachsene.Text = String.Empty
            TB_Kinder.Text = String.Empty
            CB_Bettzeug.Checked = False
            Close()
        End If
    End Sub

    Private Sub Btn_Cancel_Click(sender As Object, e As EventArgs) Handles Btn_Cancel.Click
        Close()
    End Sub

    Private Sub DTP_Anreisetag_ValueChanged(sender As Object, e As EventArgs) Handles DTP_Anreisetag.ValueChanged
        ' Moving the arrival date resets departure to the same day, which checkEingabe rejects
        ' until the user picks a later departure.
        DTP_Abreisetag.Value = DTP_Anreisetag.Value
    End Sub

    Private Sub DTP_Abreisetag_Leave(sender As Object, e As EventArgs) Handles DTP_Abreisetag.Leave
        ' Equal dates clear the error here, while checkEingabe still refuses them on save.
        If DTP_Anreisetag.Value > DTP_Abreisetag.Value Then
            Form_start.ErrorProvider.SetError(DTP_Abreisetag, "Abreisedatum muss größer als das Anreisedatum sein!")
        Else
            Form_start.ErrorProvider.SetError(DTP_Abreisetag, "")
        End If
    End Sub

    Private Sub TB_Erwachsene_Leave(sender As Object, e As EventArgs) Handles TB_Erwachsene.Leave
        If TB_Erwachsene.Text.Trim = "" Then
            Form_start.ErrorProvider.SetError(TB_Erwachsene, "Bitte Zahl zwischen 0 und 10 eingeben")
        Else
            ' OrElse stops at the IsNumeric test, so CInt is only reached for numeric text. The 0
            ' to 10 range is enforced only on leaving the box, not in checkEingabe.
            If Not (IsNumeric(TB_Erwachsene.Text)) OrElse CInt(TB_Erwachsene.Text) > 10 OrElse CInt(TB_Erwachsene.Text) < 0 Then
                Form_start.ErrorProvider.SetError(TB_Erwachsene, "Bitte Zahl zwischen 0 und 10 eingeben")
            Else
                Form_start.ErrorProvider.SetError(TB_Erwachsene, "")
            End If
        End If
    End Sub

    Private Sub TB_Kinder_Leave(sender As Object, e As EventArgs) Handles TB_Kinder.Leave
        If TB_Kinder.Text.Trim = "" Then
            Form_start.ErrorProvider.SetError(TB_Kinder, "Bitte Zahl zwischen 0 und 10 eingeben")
        Else
            If Not (IsNumeric(TB_Kinder.Text)) OrElse CInt(TB_Kinder.Text) > 10 OrElse CInt(TB_Kinder.Text) < 0 Then
                Form_start.ErrorProvider.SetError(TB_Kinder, "Bitte Zahl zwischen 0 und 10 eingeben")
            Else
                Form_start.ErrorProvider.SetError(TB_Kinder, "")
            End If
        End If
    End Sub

    Private Sub DGV_Gaeste_SelectionChanged(sender As Object, e As EventArgs) Handles DGV_Gaeste.SelectionChanged
        ' Any selection clears the "Bitte Gast auswählen!" mark set by checkEingabe.
        Form_start.ErrorProvider.SetError(DGV_Gaeste, "")

    End Sub
End Class
