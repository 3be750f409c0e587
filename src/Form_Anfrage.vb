' Builds an offer for a holiday apartment: the user picks a guest from the Gaeste list or enters a
' new one, then chooses an apartment, dates and number of persons and fills a Word template with
' the data and prices. All database work shares one connection. Each method that touches the
' database opens it and closes it in a Finally block. The DataSet ds is also shared: it holds the
' guest table "Users", the grid's bound table and the master data "dsStamm". Load fills the grid
' and the apartment list. Saving a guest validates the input, checks for a duplicate, inserts the
' guest and reloads the grid. Printing validates the input, checks the chosen apartment for
' booking overlaps, loads the master data and fills the template's bookmarks.
Imports System.Data.OleDb
Imports System.IO

Public Class Form_Anfrage
    Dim dbpath As String = Path.Combine(appData, "db.fre")
    ''' <summary>
    ''' Jet OLE DB connection to the password-protected file in appData. It is opened and closed per
    ''' operation and never left open between calls.
    ''' </summary>
    Dim conn As New OleDb.OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0; Data Source=" & dbpath & ";Jet OLEDB:Database Password= '" & pwddb & "' ;")
    ''' <summary>
    ''' sql is overwritten by later queries, but cmd copied this text when it was built, so cmd
    ''' always reads Gaeste.
    ''' </summary>
    Dim sql As String = "SELECT * FROM Gaeste;"
    Dim cmd As New OleDbCommand(sql, conn)
    ''' <summary>
    ''' Shared by LOAD_Guests, CheckGastVorhanden, Btn_SaveAs_Click and Btn_Print_Click. A ds.Clear
    ''' anywhere empties every table in it, including "dsStamm".
    ''' </summary>
    Dim ds As New DataSet
    ''' <summary>
    ''' Sum of the five visible column widths, set in Load: 80 + 80 + 105 + 41 + 110 = 416.
    ''' resizeDGV reads it, so it must be set before resizeDGV runs.
    ''' </summary>
    Dim DGV_Width As Integer
    ''' <summary>
    ''' Upper limit for the grid height in resizeDGV. An empty grid also gets this height.
    ''' </summary>
    Dim DGV_MaxHeight As Integer = 101
    ''' <summary>
    ''' Category of the selected apartment, which is handed to PreiseBerechnen. It is kept in step
    ''' with CB_Wohnung by Load and CB_Wohnung_TextChanged.
    ''' </summary>
    Dim Kategorie As Byte
    ''' <summary>
    ''' The bound is an upper index, so the array has Max_AnzWohnungen + 1 slots. Slot x belongs to
    ''' combo item x.
    ''' </summary>
    Dim SaveKategorien(Max_AnzWohnungen) As Byte

    Private Sub Form_Anfrage_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        Dim dsNamen As New DataSet

        Me.StartPosition = FormStartPosition.CenterScreen
        Me.Location = New Point((My.Computer.Screen.WorkingArea.Width - Me.Width) / 2, (My.Computer.Screen.WorkingArea.Height - Me.Height) / 2)

        ' False skips resizeDGV here because DGV_Width is still 0. The resize runs further down,
        ' once the widths are summed.
        LOAD_Guests(False)
        DGV_Gaeste.Columns(0).Visible = False
        DGV_Gaeste.RowHeadersVisible = False
        Try
            ' Columns 1 to 5 are taken as Name, Vorname, Strasse, Plz and Ort, the same order
            ' DGV_Gaeste_Click reads. Column 0 stays hidden.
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

            DGV_Width = DGV_Gaeste.Columns(1).Width + DGV_Gaeste.Columns(2).Width + DGV_Gaeste.Columns(3).Width _
            + DGV_Gaeste.Columns(4).Width + DGV_Gaeste.Columns(5).Width

            ' Resets the form to empty. Clearing the text boxes fires their TextChanged handlers,
            ' which disable Btn_SaveAs as well.
            DGV_Gaeste.ClearSelection()
            CB_Wohnung.SelectedIndex = -1
            TB_NewName.Text = String.Empty
            TB_NewVorname.Text = String.Empty
            TB_NewStrasse.Text = String.Empty
            TB_NewPlz.Text = String.Empty
            TB_NewOrt.Text = String.Empty
            TB_Erwachsene.Text = String.Empty
            TB_Kinder.Text = String.Empty
            CB_Bettzeug.Checked = False
            Btn_SaveAs.Enabled = False
            resizeDGV()

        Catch ex As Exception
            MessageBox.Show(ex.Message, "Fehler",
                             MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End Try

        Try
            conn.Open()
            sql = "SELECT * FROM FeWo_Namen"
            Dim da As New OleDbDataAdapter(sql, conn)
            dsNamen.Clear()
            da.Fill(dsNamen, "dsNamen")
            ' Row x of FeWo_Namen becomes combo item x and its category goes to SaveKategorien(x).
            ' CheckBooking later maps the same index to table FeWo(x+1).
            For x As Integer = 0 To AnzWohnungen - 1
                CB_Wohnung.Items.Add(dsNamen.Tables("dsNamen").Rows(x).Item("Name"))
                SaveKategorien(x) = CByte(dsNamen.Tables("dsNamen").Rows(x).Item("Kategorie"))
            Next
            ' Preselects the first apartment, and the next line sets its category directly.
            CB_Wohnung.SelectedIndex = 0
            Kategorie = SaveKategorien(0)

        Catch ex As OleDbException
            MessageBox.Show(ex.Message, "Fehler",
                            MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        Finally
            conn.Close()
        End Try

    End Sub
    ''' <summary>
    ''' FormInit decides whether the grid is resized after binding. Load passes False and a save
    ''' passes True.
    ''' </summary>
    Sub LOAD_Guests(ByVal FormInit As Boolean)
        Dim bs As New BindingSource
        Dim dt As New DataTable
        Dim da As New OleDbDataAdapter(cmd)

        Try
            conn.Open()
            ' Clears every table in ds so the following fills do not add rows to old ones.
            ds.Clear()
            ' "Users" is filled for the duplicate check and the save. A new table dt is then added
            ' to ds and filled with the same query for the grid. Each call adds one more table to
            ' ds.
            da.Fill(ds, "Users")
            ds.Tables.Add(dt)
            da.Fill(dt)
            Dim cb As New OleDbCommandBuilder(da)
            bs.DataSource = dt
            DGV_Gaeste.DataSource = bs
            ' Binding makes the columns anew, so the key is hidden again after a new guest.
            DGV_Gaeste.Columns(0).Visible = False

        Catch ex As OleDbException
            MessageBox.Show(ex.Message, "Fehler",
                            MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        Finally
            conn.Close()
        End Try
        ' Sorts by the "Name" column after binding, outside the Try. It therefore runs even when
        ' the fill failed.
        DGV_Gaeste.Sort(DGV_Gaeste.Columns.Item("Name"), System.ComponentModel.ListSortDirection.Ascending)
        If FormInit Then
            resizeDGV()
        End If

        ' No row is preselected, so DGV_Gaeste_Click copies nothing until the user selects a row.
        DGV_Gaeste.ClearSelection()

    End Sub
    ''' <summary>
    ''' The height fits the rows plus the header up to DGV_MaxHeight. With rows 22 high and a header
    ''' of 23, three rows give 66 + 23 = 89, which is below 101, so the height is 91. Four rows give
    ''' 111, so the height is 101. More than 11 rows widen the grid from 416 to 433.
    ''' </summary>
    Private Sub resizeDGV()

        Dim RowCount As Integer
        RowCount = DGV_Gaeste.RowCount
        If RowCount > 0 Then
            If (RowCount * DGV_Gaeste.Rows(0).Height) + DGV_Gaeste.Columns(0).HeaderCell.Size.Height < DGV_MaxHeight Then
                DGV_Gaeste.Height = (RowCount * DGV_Gaeste.Rows(0).Height) + DGV_Gaeste.Columns(0).HeaderCell.Size.Height + 2
            Else
                DGV_Gaeste.Height = DGV_MaxHeight

            End If
        Else
            DGV_Gaeste.Height = DGV_MaxHeight
        End If
        If RowCount > 11 Then
            DGV_Gaeste.Width = DGV_Width + 17
        Else
            DGV_Gaeste.Width = DGV_Width
        End If
    End Sub
    ''' <summary>
    ''' In new-guest mode every field is checked and marked, and 1 is returned when any is marked.
    ''' In offer mode checking stops at the first failing field and returns 1. Errors appear
    ''' through Form_start's ErrorProvider.
    ''' </summary>
    Function checkEingabe(ByVal forNewGuest As Boolean, ByVal forNewAngebot As Boolean) As Integer
        Dim Fehler As Integer = 0

        If forNewGuest Then
            If TB_NewName.Text.Trim = "" Then
                Form_start.ErrorProvider.SetError(TB_NewName, "Bitte Namen eingeben!")
                Fehler = 1
            Else
                Form_start.ErrorProvider.SetError(TB_NewName, "")
            End If
            If TB_NewVorname.Text.Trim = "" Then
                Form_start.ErrorProvider.SetError(TB_NewVorname, "Bitte Vornamen eingeben!")
                Fehler = 1
            Else
                Form_start.ErrorProvider.SetError(TB_NewVorname, "")
            End If
            If TB_NewStrasse.Text.Trim = "" Then
                Form_start.ErrorProvider.SetError(TB_NewStrasse, "Bitte Strasse eingeben!")
                Fehler = 1
            Else
                Form_start.ErrorProvider.SetError(TB_NewStrasse, "")
            End If
            ' IsNumeric also accepts forms such as decimals, so this check only rejects empty text
            ' and non-numbers.
            If TB_NewPlz.Text.Trim = "" Or Not IsNumeric(TB_NewPlz.Text) Then
                Form_start.ErrorProvider.SetError(TB_NewPlz, "Bitte Postleitzahl eingeben!")
                Fehler = 1
            Else
                Form_start.ErrorProvider.SetError(TB_NewPlz, "")
            End If
            If TB_NewOrt.Text.Trim = "" Then
                Form_start.ErrorProvider.SetError(TB_NewOrt, "Bitte Ort eingeben!")
                Fehler = 1
            Else
                Form_start.ErrorProvider.SetError(TB_NewOrt, "")
            End If
            Return Fehler
        ElseIf forNewAngebot Then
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
            If CB_Wohnung.SelectedIndex < 0 Then
                Form_start.ErrorProvider.SetError(CB_Wohnung, "Bitte Wohnung auswählen!")
                Return 1
            Else
                Form_start.ErrorProvider.SetError(CB_Wohnung, "")
            End If
            ' Compares the full picker values, so an arrival and a departure on the same day fail.
            If DTP_Anreisetag.Value >= DTP_Abreisetag.Value Then
                Form_start.ErrorProvider.SetError(DTP_Abreisetag, "Abreisedatum muss größer als das Anreisedatum sein!")
                Return 1
            Else
                Form_start.ErrorProvider.SetError(DTP_Abreisetag, "")
            End If
        End If

        ' Reached when every offer check passes, or when both flags are False.
        Return 0
    End Function
    Private Sub Btn_SaveAs_Click(sender As Object, e As EventArgs) Handles Btn_SaveAs.Click

        Dim da As New OleDbDataAdapter(cmd)

        ' Any nonzero result converts to True and stops the save.
        If checkEingabe(True, False) Then
            Return
        Else
            ' A guest counts as present when Name, Vorname and Ort all match an existing row.
            If CheckGastVorhanden(TB_NewName.Text, TB_NewVorname.Text, TB_NewOrt.Text) > 0 Then
                MsgBox("Der Gast ist bereits vorhanden!", vbExclamation, "neuer Gast")
                Return
            End If

            Try
                conn.Open()
                ' Emptying ds first keeps Fill from appending the table's rows to rows left from
                ' earlier.
                ds.Clear()

                sql = "SELECT * FROM Gaeste;"
                da = New OleDbDataAdapter(sql, conn)

                ' The command builder supplies the INSERT that Update runs for the added row. Only
                ' the five address columns are set.
                Dim cb As New OleDbCommandBuilder(da)
                da.Fill(ds, "Users")
                Dim row As DataRow = ds.Tables("Users").NewRow()
                row("Vorname") = TB_NewVorname.Text
                row("Name") = TB_NewName.Text
                row("Strasse") = TB_NewStrasse.Text
                row("Ort") = TB_NewOrt.Text
                row("Plz") = TB_NewPlz.Text
                ds.Tables("Users").Rows.Add(row)
                da.Update(ds, "Users")

            Catch ex As OleDbException
                MessageBox.Show(ex.Message, "Fehler",
                            MessageBoxButtons.AbortRetryIgnore, MessageBoxIcon.Exclamation)
            Finally
                conn.Close()
            End Try

            ' The grid is reloaded and resized whether or not the insert succeeded.
            Btn_SaveAs.Enabled = False
            LOAD_Guests(True)
        End If
    End Sub
    ''' <summary>
    ''' Returns 1 on the first row that matches all three values, otherwise 0. The Finally block
    ''' closes the connection even on the early return. A database error is shown and yields 0.
    ''' </summary>
    Private Function CheckGastVorhanden(ByVal strName As String, ByVal strVorname As String, ByVal strOrt As String)

        Dim da As New OleDbDataAdapter(cmd)

        Try
            conn.Open()
            ' Only this table: ds also holds the table that the list shows.
            ds.Tables("Users").Clear()

            sql = "SELECT * FROM Gaeste;"
            da = New OleDbDataAdapter(sql, conn)

            Dim cb As New OleDbCommandBuilder(da)
            da.Fill(ds, "Users")
            Dim dt As DataTable = ds.Tables("Users")
            For Each row As DataRow In dt.Rows
                If row("Name") = strName And row("Vorname") = strVorname And row("Ort") = strOrt Then
                    Return 1
                End If
            Next

        Catch ex As OleDbException
            MessageBox.Show(ex.Message, "Fehler",
                            MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        Finally
            conn.Close()
        End Try
        Return 0
    End Function

    Private Sub Btn_Print_Click(sender As Object, e As EventArgs) Handles Btn_Print.Click

        Dim Query As String
        Dim Preis As Single
        Dim Kurtaxe As Single
        Dim Bettzeug As Single
        Dim PreisGesamt As Single
        Dim AnzEntgelttage As Long
        Dim da As New OleDbDataAdapter

        ' The template is read from appData. Without it nothing is checked or printed.
        If File.Exists(appData & "\Angebot.dotx") = False Then
            MessageBox.Show("Sie müssen zuerst die Angebotsvorlage laden!", "Fehler", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Return
        End If

        If checkEingabe(False, True) > 0 Then Return

        ' CheckBooking decides from the selected apartment and the two pickers. It has already
        ' shown its message when it returns more than 0.
        If CheckBooking(TB_NewName.Text, TB_NewVorname.Text, TB_NewStrasse.Text, TB_NewPlz.Text, TB_NewOrt.Text) > 0 Then Return

        'Tage  errechnen
        AnzEntgelttage = (DTP_Abreisetag.Value).Subtract(DTP_Anreisetag.Value).TotalDays

        ' Word is driven late-bound through COM, so these member calls are resolved at run time.
        Dim appWord As Object

        Try
            conn.Open()
            Query = "SELECT * FROM Stammdaten "
            da = New OleDbDataAdapter(Query, conn)
            Dim cb As New OleDbCommandBuilder(da)
            ' The master data goes into "dsStamm". Row 0 supplies the cleaning fee below, and ds
            ' is passed to PreiseBerechnen.
            da.Fill(ds, "dsStamm")
            da.Dispose()

        Catch ex As OleDbException
            MessageBox.Show(ex.Message, "Fehler",
                            MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        Finally
            conn.Close()
        End Try

        Try
            ' Starts a new Word instance and opens a new document from the template. Word stays
            ' visible for the user to edit, print or save.
            appWord = CreateObject("Word.Application")
            appWord.Documents.Add(appData & "\Angebot.dotx")
            appWord.visible = True
            ' Each bookmark is filled only if the template contains it, so a template may leave
            ' out any of them.
            If appWord.ActiveDocument.Bookmarks.Exists("Name") = True Then
                appWord.ActiveDocument.Bookmarks("Name").Range.Text = TB_NewName.Text
            End If
            If appWord.ActiveDocument.Bookmarks.Exists("Vorname") = True Then
                appWord.ActiveDocument.Bookmarks("Vorname").Range.Text = TB_NewVorname.Text
            End If
            If appWord.ActiveDocument.Bookmarks.Exists("Strasse") = True Then
                appWord.ActiveDocument.Bookmarks("Strasse").Range.Text = TB_NewStrasse.Text
            End If
            If appWord.ActiveDocument.Bookmarks.Exists("Plz") = True Then
                appWord.ActiveDocument.Bookmarks("Plz").Range.Text = TB_NewPlz.Text
            End If
            If appWord.ActiveDocument.Bookmarks.Exists("Ort") = True Then
                appWord.ActiveDocument.Bookmarks("Ort").Range.Text = TB_NewOrt.Text
            End If
            If appWord.ActiveDocument.Bookmarks.Exists("Datum") = True Then
                ' The current date uses the fixed format dd.MM.yyyy. The travel dates use the
                ' culture's short date form.
                appWord.ActiveDocument.Bookmarks("Datum").Range.Text = Today.ToString("dd.MM.yyyy")
            End If
            If appWord.ActiveDocument.Bookmarks.Exists("Anreisetag") = True Then
                appWord.ActiveDocument.Bookmarks("Anreisetag").Range.Text = DTP_Anreisetag.Value.ToShortDateString
            End If
            If appWord.ActiveDocument.Bookmarks.Exists("Abreisetag") = True Then
                appWord.ActiveDocument.Bookmarks("Abreisetag").Range.Text = DTP_Abreisetag.Value.ToShortDateString
            End If
            If appWord.ActiveDocument.Bookmarks.Exists("Personen") = True Then
                ' The number of persons is adults plus children, so 2 and 1 give 3.
                appWord.ActiveDocument.Bookmarks("Personen").Range.Text = (CInt(TB_Erwachsene.Text) + CInt(TB_Kinder.Text))
            End If
            If appWord.ActiveDocument.Bookmarks.Exists("Wohnung") = True Then
                appWord.ActiveDocument.Bookmarks("Wohnung").Range.Text = CB_Wohnung.Text
            End If
            If appWord.ActiveDocument.Bookmarks.Exists("Tage") = True Then
                appWord.ActiveDocument.Bookmarks("Tage").Range.Text = AnzEntgelttage
            End If

            ' Only the pickers' dates are passed: with their time of day, an arrival at 18:00
            ' three days before HSAnfang counted 2 low-season days instead of 3.
            PreiseBerechnen(ds, Kategorie, DTP_Anreisetag.Value.Date, DTP_Abreisetag.Value.Date, AnzEntgelttage, CInt(TB_Erwachsene.Text), CInt(TB_Kinder.Text), CB_Bettzeug.Checked,
                            Preis, Kurtaxe, Bettzeug, PreisGesamt)
            ' Preis, Kurtaxe, Bettzeug and PreisGesamt are written as PreiseBerechnen left them.
            ' "0.00" gives two decimals with the current culture's separator, for example 450
            ' becomes 450,00 € under a German culture.
            If appWord.ActiveDocument.Bookmarks.Exists("PreisWohnung") = True Then
                appWord.ActiveDocument.Bookmarks("PreisWohnung").Range.Text = Format((Preis), "0.00") & " €"
            End If

            If appWord.ActiveDocument.Bookmarks.Exists("Kurtaxe") = True Then
                appWord.ActiveDocument.Bookmarks("Kurtaxe").Range.Text = Format((Kurtaxe), "0.00") & " €"
            End If

            If appWord.ActiveDocument.Bookmarks.Exists("Endreinigung") = True Then
                ' The cleaning fee comes straight from the first Stammdaten row and is not
                ' recalculated here.
                appWord.ActiveDocument.Bookmarks("Endreinigung").Range.Text = Format(ds.Tables("dsStamm").Rows(0).Item("EndRein"), "0.00") & " €"
            End If

            If appWord.ActiveDocument.Bookmarks.Exists("Bettzeug") = True Then
                appWord.ActiveDocument.Bookmarks("Bettzeug").Range.Text = Format(Bettzeug, "0.00") & " €"
            End If

            If appWord.ActiveDocument.Bookmarks.Exists("Preis") = True Then
                appWord.ActiveDocument.Bookmarks("Preis").Range.Text = Format(PreisGesamt, "0.00") & " €"
            End If

        Catch ex As Exception
            ' Any error, including a missing "dsStamm" after a failed load, shows its full text.
            MessageBox.Show(ex.ToString)
        Finally
            ' Only drops the reference. The Word window and its document stay open.
            appWord = Nothing
        End Try

    End Sub
    ''' <summary>
    ''' Returns 1 and shows the other guest's name on the first overlap with a current booking of
    ''' the selected apartment, otherwise 0. The guest parameters do not enter the test.
    ''' </summary>
    Function CheckBooking(ByVal strName As String, ByVal strVorname As String, ByVal strStrasse As String, _
                          ByVal strPlz As String, ByVal strOrt As String)
        Dim dsBookings As New DataSet
        Dim sql As String
        Dim heute As Date = Today
        Dim FeWoName As String = String.Empty

        ' Combo index n selects table FeWo(n+1), so index 2 gives FeWo3. Only indices 0 to 9 are
        ' mapped.
        Select Case CB_Wohnung.SelectedIndex
            Case 0
                FeWoName = "FeWo1"
            Case 1
                FeWoName = "FeWo2"
            Case 2
                FeWoName = "FeWo3"
            Case 3
                FeWoName = "FeWo4"
            Case 4
                FeWoName = "FeWo5"
            Case 5
                FeWoName = "FeWo6"
            Case 6
                FeWoName = "FeWo7"
            Case 7
                FeWoName = "FeWo8"
            Case 8
                FeWoName = "FeWo9"
            Case 9
                FeWoName = "FeWo10"
        End Select

        Try
            conn.Open()
            ' Loads only bookings that end after today, in order of arrival.
            sql = "SELECT * FROM  " & FeWoName
            sql &= " WHERE ((Abreisetag>DateValue(" & "'" & heute & "'" & "))) "
            sql &= " ORDER BY Anreisetag"
            Dim cmd1 As New OleDbCommand(sql, conn)
            Dim da As New OleDbDataAdapter(cmd1)
            Dim cb As New OleDbCommandBuilder(da)

            dsBookings.Clear()
            da.Fill(dsBookings, "dsBooks")
            dsBookings.Tables("dsBooks").NewRow()

            ' The test is inclusive and uses dates without time. With an existing stay from the
            ' 5th to the 10th, a new stay from the 10th to the 12th gives 10 ≤ 10 and 12 ≥ 5, so
            ' it counts as an overlap.
            For i As Integer = 0 To dsBookings.Tables("dsBooks").Rows.Count - 1
                If CDate(DTP_Anreisetag.Value.ToShortDateString) <= CDate(dsBookings.Tables("dsBooks").Rows(i).Item("Abreisetag").ToShortDateString) And CDate(DTP_Abreisetag.Value.ToShortDateString) >= CDate(dsBookings.Tables("dsBooks").Rows(i).Item("Anreisetag").ToShortDateString) Then

                    sql = "Die Buchung überschneidet sich mit " & dsBookings.Tables("dsBooks").Rows(i).Item("Name") & " " & dsBookings.Tables("dsBooks").Rows(i).Item("Vorname")
                    MsgBox(sql, vbExclamation, "Fehler")
                    Return 1
                End If
            Next

        Catch ex As OleDbException
            MessageBox.Show(ex.Message, "Fehler",
                            MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        Finally
            conn.Close()
        End Try
        ' Also reached after a database error, which then counts as no overlap.
        Return 0
    End Function
    Private Sub Btn_Cancel_Click(sender As Object, e As EventArgs) Handles Btn_Cancel.Click
        Me.Close()
        Me.Dispose()
    End Sub

    Private Sub DTP_Anreisetag_ValueChanged(sender As Object, e As EventArgs) Handles DTP_Anreisetag.ValueChanged
        ' The departure date follows each change of the arrival date. checkEingabe rejects equal
        ' values, so the user must then move the departure date later.
        DTP_Abreisetag.Value = DTP_Anreisetag.Value
    End Sub

    Private Sub DTP_Abreisetag_Leave(sender As Object, e As EventArgs) Handles DTP_Abreisetag.Leave
        ' Equal dates pass here because of the >, while checkEingabe requires a strictly later
        ' departure.
        If DTP_Anreisetag.Value > DTP_Abreisetag.Value Then
            Form_start.ErrorProvider.SetError(DTP_Abreisetag, "Abreisedatum muss größer als das Anreisedatum sein!")
        Else
            Form_start.ErrorProvider.SetError(DTP_Abreisetag, "")
        End If
    End Sub

    Private Sub TB_Erwachsene_Leave(sender As Object, e As EventArgs) Handles TB_Erwachsene.Leave
        If TB_Erwachsene.Text.Trim = "" Then
            Form_start.ErrorProvider.SetError(TB_Erwachsene, "Bitte Zahl zwischen 0 und 10 eingeben")
        ElseIf Not IsNumeric(TB_Erwachsene.Text) OrElse CInt(TB_Erwachsene.Text) > 10 Then
            Form_start.ErrorProvider.SetError(TB_Erwachsene, "Bitte Zahl zwischen 0 und 10 eingeben")
        Else
            Form_start.ErrorProvider.SetError(TB_Erwachsene, "")
        End If
    End Sub

    Private Sub TB_Kinder_Leave(sender As Object, e As EventArgs) Handles TB_Kinder.Leave
        If TB_Kinder.Text.Trim = "" Then
            Form_start.ErrorProvider.SetError(TB_Kinder, "Bitte Zahl zwischen 0 und 10 eingeben")
        ElseIf Not IsNumeric(TB_Kinder.Text) OrElse CInt(TB_Kinder.Text) > 10 Then
            Form_start.ErrorProvider.SetError(TB_Kinder, "Bitte Zahl zwischen 0 und 10 eingeben")
        Else
            Form_start.ErrorProvider.SetError(TB_Kinder, "")
        End If
    End Sub

    Private Sub DGV_Gaeste_Click(sender As Object, e As EventArgs) Handles DGV_Gaeste.Click
        Dim selectedrowindex As Integer
        Dim rowCount As Integer
        ' Copies a guest into the fields only when a row is actually selected.
        rowCount = DGV_Gaeste.Rows.GetRowCount(DataGridViewElementStates.Selected)
        If rowCount > 0 Then
            selectedrowindex = DGV_Gaeste.CurrentRow.Index
            ' Filling the fields fires their TextChanged handlers, which may enable Btn_SaveAs.
            ' Disabling it afterwards keeps an existing guest from being saved again.
            TB_NewName.Text = DGV_Gaeste.Item(1, selectedrowindex).Value
            TB_NewVorname.Text = DGV_Gaeste.Item(2, selectedrowindex).Value
            TB_NewStrasse.Text = DGV_Gaeste.Item(3, selectedrowindex).Value
            TB_NewPlz.Text = DGV_Gaeste.Item(4, selectedrowindex).Value
            TB_NewOrt.Text = DGV_Gaeste.Item(5, selectedrowindex).Value
            Btn_SaveAs.Enabled = False
        End If
    End Sub

    Private Sub CB_Wohnung_TextChanged(sender As Object, e As EventArgs) Handles CB_Wohnung.TextChanged
        ' An index of -1 (no selection) leaves Kategorie unchanged.
        If CB_Wohnung.SelectedIndex >= 0 Then
            Kategorie = SaveKategorien(CB_Wohnung.SelectedIndex)
        End If
    End Sub

    Private Sub TB_NewVorname_Leave(sender As Object, e As EventArgs) Handles TB_NewVorname.Leave
        If TB_NewVorname.Text.Trim = "" Then
            Form_start.ErrorProvider.SetError(TB_NewVorname, "Bitte Vorname eingeben!")
        Else
            Form_start.ErrorProvider.SetError(TB_NewVorname, "")
        End If
    End Sub

    Private Sub TB_NewVorname_TextChanged(sender As Object, e As EventArgs) Handles TB_NewVorname.TextChanged
        EnableDisableButtons()
    End Sub

    Private Sub TB_NewName_Leave(sender As Object, e As EventArgs) Handles TB_NewName.Leave
        If TB_NewName.Text.Trim = "" Then
            Form_start.ErrorProvider.SetError(TB_NewName, "Bitte Name eingeben!")
        Else
            Form_start.ErrorProvider.SetError(TB_NewName, "")
        End If
    End Sub
    Private Sub TB_NewName_TextChanged(sender As Object, e As EventArgs) Handles TB_NewName.TextChanged
        EnableDisableButtons()
    End Sub

    Private Sub TB_NewStrasse_Leave(sender As Object, e As EventArgs) Handles TB_NewStrasse.Leave
        If TB_NewStrasse.Text.Trim = "" Then
            Form_start.ErrorProvider.SetError(TB_NewStrasse, "Bitte Strasse eingeben!")
        Else
            Form_start.ErrorProvider.SetError(TB_NewStrasse, "")
        End If
    End Sub
    Private Sub TB_NewStrasse_TextChanged(sender As Object, e As EventArgs) Handles TB_NewStrasse.TextChanged
        EnableDisableButtons()
    End Sub
    Private Sub TB_NewPlz_Leave(sender As Object, e As EventArgs) Handles TB_NewPlz.Leave
        If TB_NewPlz.Text.Trim = "" Or Not IsNumeric(TB_NewPlz.Text) Then
            Form_start.ErrorProvider.SetError(TB_NewPlz, "Bitte Postleitzahl eingeben!")
        Else
            Form_start.ErrorProvider.SetError(TB_NewPlz, "")
        End If
    End Sub

    Private Sub TB_NewPlz_TextChanged(sender As Object, e As EventArgs) Handles TB_NewPlz.TextChanged
        EnableDisableButtons()
    End Sub

    Private Sub TB_NewOrt_Leave(sender As Object, e As EventArgs) Handles TB_NewOrt.Leave
        If TB_NewOrt.Text.Trim = "" Then
            Form_start.ErrorProvider.SetError(TB_NewOrt, "Bitte Ort eingeben!")
        Else
            Form_start.ErrorProvider.SetError(TB_NewOrt, "")
        End If
    End Sub
    Private Sub TB_NewOrt_TextChanged(sender As Object, e As EventArgs) Handles TB_NewOrt.TextChanged
        EnableDisableButtons()
    End Sub

    ''' <summary>
    ''' The button is enabled when all five fields have any characters, spaces included. A single
    ''' space therefore enables it, and checkEingabe then rejects the trimmed empty text.
    ''' </summary>
    Private Sub EnableDisableButtons()
        If TB_NewName.Text.Length > 0 And TB_NewVorname.Text.Length > 0 And TB_NewPlz.Text.Length > 0 And TB_NewOrt.Text.Length > 0 And TB_NewStrasse.Text.Length > 0 Then
            Btn_SaveAs.Enabled = True
        Else
            Btn_SaveAs.Enabled = False
        End If
    End Sub
End Class
