' Edits the single row of the Stammdaten table in a password-protected Jet database: the name and
' address fields, the number of flats (AnzFeWo), a PP flag, sixteen price boxes, and the HSAnfang
' and HSEnde dates. Load_Stammdaten reads row 0 into the text boxes, radio buttons and date
' pickers. Btn_Save_Click runs checkEingabe, and only when it returns 0 does Update_Stammdaten
' write every control back to that row and ask Form_start to rebuild and refresh itself. The
' shared conn, sql, cmd and ds fields are opened and closed inside each method, so no connection
' stays open between calls. The two radio-button handlers switch the price layout, and the Leave
' handlers set the same marks on Form_start's ErrorProvider as checkEingabe, one field at a time,
' as the user leaves each box.
Imports System.Data.OleDb
Public Class Form_Stamm
    ''' <summary>
    ''' The path is fixed when the form instance is created, so a later change to appData does not
    ''' reach it.
    ''' </summary>
    Dim dbpath As String = IO.Path.Combine(appData, "db.fre")


    ''' <summary>
    ''' The connection string is built once from dbpath and pwddb when the form is created.
    ''' Load_Stammdaten and Update_Stammdaten both open and close this same object, and opening it
    ''' while it is already open throws InvalidOperationException.
    ''' </summary>
    Dim conn As New OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0; Data Source=" & dbpath & ";Jet OLEDB:Database Password= '" & pwddb & "' ;")
    ''' <summary>
    ''' Selects every column of Stammdaten. Both methods read and write only row 0, so the table is
    ''' expected to hold exactly one row.
    ''' </summary>
    Dim sql As String = "SELECT * FROM Stammdaten;"
    ''' <summary>
    ''' cmd feeds the adapter in Load_Stammdaten only; Update_Stammdaten builds its own adapter from
    ''' the sql text.
    ''' </summary>
    Dim cmd As OleDbCommand = New OleDbCommand(sql, conn)
    ''' <summary>
    ''' Shared by load and save. Each of them clears the rows before filling "Users" again, so no
    ''' row from an earlier call is carried over.
    ''' </summary>
    Dim ds As DataSet = New DataSet

#Region "--------- Startup -----------"
    Private Sub Form_Stamm_Load(sender As Object, e As EventArgs) Handles Me.Load
        Me.StartPosition = FormStartPosition.CenterScreen
        ' Centres the form in the screen's working area. For example, a 1920×1040 working area and
        ' a 600×400 form give (660, 320). The Double result of "/" is converted to Integer for
        ' Point, so 660.5 would round to 660.
        Me.Location = New Point((My.Computer.Screen.WorkingArea.Width - Me.Width) / 2, (My.Computer.Screen.WorkingArea.Height - Me.Height) / 2)
        DTP_Beginn.Format = DateTimePickerFormat.Custom
        ' Only day and month are shown. The Value still carries a year and a time, which
        ' checkEingabe's date test and Update_Stammdaten both use.
        DTP_Beginn.CustomFormat = "dd.MM"
        DTP_Ende.Format = DateTimePickerFormat.Custom
        DTP_Ende.CustomFormat = "dd.MM"

        Load_Stammdaten()
    End Sub

    ''' <summary>
    ''' Fills the controls from row 0 of Stammdaten. Form_Stamm_Load calls it last, after the
    ''' pickers have their "dd.MM" format.
    ''' </summary>
    Public Sub Load_Stammdaten()
        Dim dt As New DataTable
        Dim da As New OleDbDataAdapter(cmd)

        Try
            conn.Open()
            ' ds.Clear removes rows but keeps tables. "Users" is filled, then a fresh dt is added
            ' to ds and filled again, and only dt feeds the controls below.
            ds.Clear()
            da.Fill(ds, "Users")
            ds.Tables.Add(dt)
            ' If Stammdaten has no row, the first Rows(0) below throws IndexOutOfRangeException
            ' rather than an OleDbException.
            da.Fill(dt)
            ' A DBNull in these columns shows as an empty box. A DBNull in PP raises
            ' InvalidCastException, which escapes the OleDbException handler. Finally still closes
            ' the connection.
            TB_Name.Text = dt.Rows(0)("Name").ToString
            TB_Vorname.Text = dt.Rows(0)("Vorname").ToString
            TB_Strasse.Text = dt.Rows(0)("Strasse").ToString
            TB_Plz.Text = dt.Rows(0)("Plz").ToString
            TB_Ort.Text = dt.Rows(0)("Ort").ToString
            TB_AnzahlFeWo.Text = dt.Rows(0)("AnzFeWo").ToString
            ' Checking RB_pP or RB_pW here fires that button's CheckedChanged handler, so the
            ' price layout follows the stored PP flag without a separate call.
            If dt.Rows(0)("PP") = True Then
                RB_pP.Checked = True
                RB_pW.Checked = False
            Else
                RB_pP.Checked = False
                RB_pW.Checked = True
            End If

            ' A DBNull turns into "" through ToString, so the box keeps its current text.
            ' Otherwise Format gives at least one integer digit and exactly two decimals in the
            ' current culture: 45.5 becomes "45,50" where the comma is the decimal separator, and
            ' 1250 becomes "1250,00" with no grouping.
            If Not String.IsNullOrEmpty(dt.Rows(0)("PreisHE1").ToString()) Then TB_PEH1.Text = Format(dt.Rows(0)("PreisHE1"), "###0.00")
            If Not String.IsNullOrEmpty(dt.Rows(0)("PreisHE2").ToString()) Then TB_PEH2.Text = Format(dt.Rows(0)("PreisHE2"), "###0.00")
            If Not String.IsNullOrEmpty(dt.Rows(0)("PreisHE3").ToString()) Then TB_PEH3.Text = Format(dt.Rows(0)("PreisHE3"), "###0.00")
            If Not String.IsNullOrEmpty(dt.Rows(0)("PreisNE1").ToString()) Then TB_PEN1.Text = Format(dt.Rows(0)("PreisNE1"), "###0.00")
            If Not String.IsNullOrEmpty(dt.Rows(0)("PreisNE2").ToString()) Then TB_PEN2.Text = Format(dt.Rows(0)("PreisNE2"), "###0.00")
            If Not String.IsNullOrEmpty(dt.Rows(0)("PreisNE3").ToString()) Then TB_PEN3.Text = Format(dt.Rows(0)("PreisNE3"), "###0.00")

            If Not String.IsNullOrEmpty(dt.Rows(0)("PreisHK1").ToString()) Then TB_PKH1.Text = Format(dt.Rows(0)("PreisHK1"), "###0.00")
            If Not String.IsNullOrEmpty(dt.Rows(0)("PreisHK2").ToString()) Then TB_PKH2.Text = Format(dt.Rows(0)("PreisHK2"), "###0.00")
            If Not String.IsNullOrEmpty(dt.Rows(0)("PreisHK3").ToString()) Then TB_PKH3.Text = Format(dt.Rows(0)("PreisHK3"), "###0.00")
            If Not String.IsNullOrEmpty(dt.Rows(0)("PreisNK1").ToString()) Then TB_PKN1.Text = Format(dt.Rows(0)("PreisNK1"), "###0.00")
            If Not String.IsNullOrEmpty(dt.Rows(0)("PreisNK2").ToString()) Then TB_PKN2.Text = Format(dt.Rows(0)("PreisNK2"), "###0.00")
            If Not String.IsNullOrEmpty(dt.Rows(0)("PreisNK3").ToString()) Then TB_PKN3.Text = Format(dt.Rows(0)("PreisNK3"), "###0.00")

            ' KurE, KurK, EndRein and PreisBettzeug use the same skip-if-empty and two-decimal
            ' formatting as the prices above.
            If Not String.IsNullOrEmpty(dt.Rows(0)("KurE").ToString()) Then TB_KurE.Text = Format(dt.Rows(0)("KurE"), "###0.00")
            If Not String.IsNullOrEmpty(dt.Rows(0)("KurK").ToString()) Then TB_KurK.Text = Format(dt.Rows(0)("KurK"), "###0.00")
            If Not String.IsNullOrEmpty(dt.Rows(0)("EndRein").ToString()) Then TB_Rein.Text = Format(dt.Rows(0)("EndRein"), "###0.00")
            If Not String.IsNullOrEmpty(dt.Rows(0)("PreisBettzeug").ToString()) Then TB_Bettzeug.Text = Format(dt.Rows(0)("PreisBettzeug"), "###0.00")

            ' IsDBNull guards these assignments because DBNull cannot be put into
            ' DateTimePicker.Value. With no stored date, the picker keeps its current value.
            If Not IsDBNull(dt.Rows(0)("HSAnfang")) Then DTP_Beginn.Value = dt.Rows(0)("HSAnfang")
            If Not IsDBNull(dt.Rows(0)("HSEnde")) Then DTP_Ende.Value = dt.Rows(0)("HSEnde")

        Catch ex As OleDbException
            MessageBox.Show(ex.Message, "Fehler", MessageBoxButtons.OK, MessageBoxIcon.Warning)
        Finally
            conn.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Re-reads row 0, overwrites every column from the controls and writes the row back. It is
    ''' called only from Btn_Save_Click after checkEingabe has returned 0, so the text it converts
    ''' has already passed those checks.
    ''' </summary>
    Private Sub Update_Stammdaten()
        Dim da As OleDbDataAdapter = New OleDbDataAdapter(cmd)

        Try
            conn.Open()
            ds.Clear()
            ' Replaces the adapter created above with one built from the sql text, so that
            ' OleDbCommandBuilder can derive an UPDATE command from its SELECT.
            da = New OleDbDataAdapter(sql, conn)
            ' The builder can generate the UPDATE only when the SELECT returns a primary-key or
            ' unique column. Without one, da.Update throws InvalidOperationException, which this
            ' Catch does not handle.
            Dim cb As OleDbCommandBuilder = New OleDbCommandBuilder(da)
            da.Fill(ds, "Users")
            Dim dt As DataTable = ds.Tables("Users")

            ' Row 0 must exist here, as in Load_Stammdaten.
            dt.Rows(0)("Name") = TB_Name.Text
            dt.Rows(0)("Vorname") = TB_Vorname.Text
            dt.Rows(0)("Strasse") = TB_Strasse.Text
            dt.Rows(0)("Plz") = TB_Plz.Text
            dt.Rows(0)("Ort") = TB_Ort.Text
            ' "And" evaluates both sides, so CInt runs even when Demo is not set; checkEingabe has
            ' already made the text numeric. For example, with Demo set and "5" entered, the user
            ' is warned and 2 is stored.
            If Demo And CInt(TB_AnzahlFeWo.Text) > 2 Then
                MsgBox("Die Demo-Version unterstützt nur max. 2 Ferienwohnungen!", MsgBoxStyle.Exclamation, "FeWo-Planer")
                dt.Rows(0)("AnzFeWo") = 2
            Else
                dt.Rows(0)("AnzFeWo") = TB_AnzahlFeWo.Text
            End If
            ' AnzWohnungen takes the value just stored, so after the demo cap it is 2, not the
            ' typed number. It is set before da.Update, so it changes even if the update then
            ' fails.
            AnzWohnungen = dt.Rows(0)("AnzFeWo")
            If RB_pP.Checked = True Then
                dt.Rows(0)("PP") = True
            Else
                dt.Rows(0)("PP") = False
            End If

            ' Each price goes in as the box's text. checkEingabe has already made sure every one
            ' of them parses as a Double in the current culture.
            dt.Rows(0)("PreisHE1") = TB_PEH1.Text
            dt.Rows(0)("PreisHE2") = TB_PEH2.Text
            dt.Rows(0)("PreisHE3") = TB_PEH3.Text
            dt.Rows(0)("PreisNE1") = TB_PEN1.Text
            dt.Rows(0)("PreisNE2") = TB_PEN2.Text
            dt.Rows(0)("PreisNE3") = TB_PEN3.Text

            dt.Rows(0)("PreisHK1") = TB_PKH1.Text
            dt.Rows(0)("PreisHK2") = TB_PKH2.Text
            dt.Rows(0)("PreisHK3") = TB_PKH3.Text
            dt.Rows(0)("PreisNK1") = TB_PKN1.Text
            dt.Rows(0)("PreisNK2") = TB_PKN2.Text
            dt.Rows(0)("PreisNK3") = TB_PKN3.Text

            dt.Rows(0)("KurE") = TB_KurE.Text
            dt.Rows(0)("KurK") = TB_KurK.Text
            dt.Rows(0)("EndRein") = TB_Rein.Text
            dt.Rows(0)("PreisBettzeug") = TB_Bettzeug.Text
            ' The full DateTime from each picker is stored, including the year and time that the
            ' "dd.MM" display hides.
            dt.Rows(0)("HSAnfang") = DTP_Beginn.Value
            dt.Rows(0)("HSEnde") = DTP_Ende.Value

            ' Writes the changed row through the builder's UPDATE. buildForm and updateForm on
            ' Form_start run only after it succeeds, so an OleDbException skips the refresh of
            ' that form.
            da.Update(ds, "Users")
            Form_start.buildForm()
            Form_start.updateForm()

        Catch ex As OleDbException
            MessageBox.Show(ex.Message, "Fehler", MessageBoxButtons.OK, MessageBoxIcon.Warning)
        Finally
            conn.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Closes without touching the database, so any edits in the boxes are discarded.
    ''' </summary>
    Private Sub Btn_Cancel_Click(sender As Object, e As EventArgs) Handles Btn_Cancel.Click
        Me.Close()
    End Sub

#End Region

#Region "---------Layout --------------"
    ''' <summary>
    ''' When RB_pW becomes checked, this hides the PKH/PKN boxes and all four labels and moves the
    ''' PEH/PEN boxes from x=14 to x=30, keeping their y values 39, 67 and 95. The event raised for
    ''' the button being unchecked does nothing.
    ''' </summary>
    Private Sub RB_pW_CheckedChanged(sender As Object, e As EventArgs) Handles RB_pW.CheckedChanged
        If RB_pW.Checked Then
            TB_PKH1.Visible = False
            TB_PKH2.Visible = False
            TB_PKH3.Visible = False
            Lbl_Erw1.Visible = False
            Lbl_Kind1.Visible = False
            ' The PEH and PEN boxes get identical coordinates, so they are placed in separate
            ' containers on the form.
            TB_PEH1.Location = New Point(30, 39)
            TB_PEH2.Location = New Point(30, 67)
            TB_PEH3.Location = New Point(30, 95)

            TB_PKN1.Visible = False
            TB_PKN2.Visible = False
            TB_PKN3.Visible = False
            Lbl_Erw2.Visible = False
            Lbl_Kind2.Visible = False
            TB_PEN1.Location = New Point(30, 39)
            TB_PEN2.Location = New Point(30, 67)
            TB_PEN3.Location = New Point(30, 95)
        End If
    End Sub

    ''' <summary>
    ''' Undoes RB_pW_CheckedChanged: it shows the PK boxes and labels again and moves the PE boxes
    ''' back to x=14. Any coordinate changed in one of the two handlers needs the matching change in
    ''' the other.
    ''' </summary>
    Private Sub RB_pP_CheckedChanged(sender As Object, e As EventArgs) Handles RB_pP.CheckedChanged
        If RB_pP.Checked Then
            TB_PKH1.Visible = True
            TB_PKH2.Visible = True
            TB_PKH3.Visible = True
            Lbl_Erw1.Visible = True
            Lbl_Kind1.Visible = True
            TB_PEH1.Location = New Point(14, 39)
            TB_PEH2.Location = New Point(14, 67)
            TB_PEH3.Location = New Point(14, 95)

            TB_PKN1.Visible = True
            TB_PKN2.Visible = True
            TB_PKN3.Visible = True
            Lbl_Erw2.Visible = True
            Lbl_Kind2.Visible = True
            TB_PEN1.Location = New Point(14, 39)
            TB_PEN2.Location = New Point(14, 67)
            TB_PEN3.Location = New Point(14, 95)
        End If
    End Sub
#End Region

    ''' <summary>
    ''' Saves only when checkEingabe returns 0. A nonzero result leaves the form open with the
    ''' failing box marked.
    ''' </summary>
    Private Sub Btn_Save_Click(sender As Object, e As EventArgs) Handles Btn_Save.Click
        If checkEingabe() > 0 Then Exit Sub
        Update_Stammdaten()
        ' The form closes once Update_Stammdaten returns, including when an OleDbException was
        ' caught and shown there.
        Me.Close()
    End Sub

#Region "-------Eingabeprüfung----------"

    ''' <summary>
    ''' Checks the fields in a fixed order and returns 1 at the first failure, or 0 only when every
    ''' check passes. Because it stops early, fields before the failing one have their marks
    ''' cleared, while fields after it keep whatever mark their Leave handler last set.
    ''' </summary>
    Public Function checkEingabe() As Integer
        Dim cur As Double = 0

        ' Trim makes whitespace-only text count as empty. TB_Name_Leave applies the same test and
        ' message.
        If TB_Name.Text.Trim = "" Then
            Form_start.ErrorProvider.SetError(TB_Name, "Bitte Namen eingeben!")
            Return 1
        Else
            Form_start.ErrorProvider.SetError(TB_Name, "")
        End If

        If TB_Vorname.Text.Trim = "" Then
            Form_start.ErrorProvider.SetError(TB_Vorname, "Bitte Vornamen eingeben!")
            Return 1
        Else
            Form_start.ErrorProvider.SetError(TB_Vorname, "")
        End If

        If TB_Strasse.Text.Trim = "" Then
            Form_start.ErrorProvider.SetError(TB_Strasse, "Bitte Strasse eingeben!")
            Return 1
        Else
            Form_start.ErrorProvider.SetError(TB_Strasse, "")
        End If

        If TB_Plz.Text.Trim = "" Then
            Form_start.ErrorProvider.SetError(TB_Plz, "Bitte Postleitzahl eingeben!")
            Return 1
        Else
            Form_start.ErrorProvider.SetError(TB_Plz, "")
        End If

        If TB_Ort.Text.Trim = "" Then
            Form_start.ErrorProvider.SetError(TB_Ort, "Bitte Ort eingeben!")
            Return 1
        Else
            Form_start.ErrorProvider.SetError(TB_Ort, "")
        End If

        ' The accepted range is 1 to Max_AnzWohnungen inclusive. IsNumeric runs first so that CInt
        ' is not given letters, but a numeric value beyond the Integer range still makes CInt
        ' throw OverflowException.
        If Not IsNumeric(TB_AnzahlFeWo.Text) Then
            Form_start.ErrorProvider.SetError(TB_AnzahlFeWo, "Bitte Zahl zwischen 1 und 10 eingeben!")
            Return 1
        ElseIf CInt(TB_AnzahlFeWo.Text) > Max_AnzWohnungen Or CInt(TB_AnzahlFeWo.Text) < 1 Then
            Form_start.ErrorProvider.SetError(TB_AnzahlFeWo, "Bitte Zahl zwischen 1 und 10 eingeben!")
            Return 1
        Else
            Form_start.ErrorProvider.SetError(TB_AnzahlFeWo, "")
        End If

        ' TryParse uses the current culture, so "12,50" reads as 12.5 only where the comma is the
        ' decimal separator. cur only receives the parsed number, which is then ignored. Every
        ' check down to TB_Bettzeug repeats this for its own box.
        If Double.TryParse(TB_PEH1.Text, cur) Then
            Form_start.ErrorProvider.SetError(TB_PEH1, "")
        Else
            Form_start.ErrorProvider.SetError(TB_PEH1, "gültiger Währungsbetrag eingeben!")
            Return 1
        End If

        If Double.TryParse(TB_PEH2.Text, cur) Then
            Form_start.ErrorProvider.SetError(TB_PEH2, "")
        Else
            Form_start.ErrorProvider.SetError(TB_PEH2, "gültiger Währungsbetrag eingeben!")
            Return 1
        End If

        If Double.TryParse(TB_PEH3.Text, cur) Then
            Form_start.ErrorProvider.SetError(TB_PEH3, "")
        Else
            Form_start.ErrorProvider.SetError(TB_PEH3, "gültiger Währungsbetrag eingeben!")
            Return 1
        End If

        If Double.TryParse(TB_PEN1.Text, cur) Then
            Form_start.ErrorProvider.SetError(TB_PEN1, "")
        Else
            Form_start.ErrorProvider.SetError(TB_PEN1, "gültiger Währungsbetrag eingeben!")
            Return 1
        End If

        If Double.TryParse(TB_PEN2.Text, cur) Then
            Form_start.ErrorProvider.SetError(TB_PEN2, "")
        Else
            Form_start.ErrorProvider.SetError(TB_PEN2, "gültiger Währungsbetrag eingeben!")
            Return 1
        End If

        If Double.TryParse(TB_PEN3.Text, cur) Then
            Form_start.ErrorProvider.SetError(TB_PEN3, "")
        Else
            Form_start.ErrorProvider.SetError(TB_PEN3, "gültiger Währungsbetrag eingeben!")
            Return 1
        End If

        ' The PKH and PKN boxes are checked even while RB_pW hides them, so they still need a
        ' parsable value before a save succeeds.
        If Double.TryParse(TB_PKH1.Text, cur) Then
            Form_start.ErrorProvider.SetError(TB_PKH1, "")
        Else
            Form_start.ErrorProvider.SetError(TB_PKH1, "gültiger Währungsbetrag eingeben!")
            Return 1
        End If

        If Double.TryParse(TB_PKH2.Text, cur) Then
            Form_start.ErrorProvider.SetError(TB_PKH2, "")
        Else
            Form_start.ErrorProvider.SetError(TB_PKH2, "gültiger Währungsbetrag eingeben!")
            Return 1
        End If

        If Double.TryParse(TB_PKH3.Text, cur) Then
            Form_start.ErrorProvider.SetError(TB_PKH3, "")
        Else
            Form_start.ErrorProvider.SetError(TB_PKH3, "gültiger Währungsbetrag eingeben!")
            Return 1
        End If

        If Double.TryParse(TB_PKN1.Text, cur) Then
            Form_start.ErrorProvider.SetError(TB_PKN1, "")
        Else
            Form_start.ErrorProvider.SetError(TB_PKN1, "gültiger Währungsbetrag eingeben!")
            Return 1
        End If

        If Double.TryParse(TB_PKN2.Text, cur) Then
            Form_start.ErrorProvider.SetError(TB_PKN2, "")
        Else
            Form_start.ErrorProvider.SetError(TB_PKN2, "gültiger Währungsbetrag eingeben!")
            Return 1
        End If

        If Double.TryParse(TB_PKN3.Text, cur) Then
            Form_start.ErrorProvider.SetError(TB_PKN3, "")
        Else
            Form_start.ErrorProvider.SetError(TB_PKN3, "gültiger Währungsbetrag eingeben!")
            Return 1
        End If

        If Double.TryParse(TB_KurE.Text, cur) Then
            Form_start.ErrorProvider.SetError(TB_KurE, "")
        Else
            Form_start.ErrorProvider.SetError(TB_KurE, "gültiger Währungsbetrag eingeben!")
            Return 1
        End If

        If Double.TryParse(TB_KurK.Text, cur) Then
            Form_start.ErrorProvider.SetError(TB_KurK, "")
        Else
            Form_start.ErrorProvider.SetError(TB_KurK, "gültiger Währungsbetrag eingeben!")
            Return 1
        End If

        If Double.TryParse(TB_Rein.Text, cur) Then
            Form_start.ErrorProvider.SetError(TB_Rein, "")
        Else
            Form_start.ErrorProvider.SetError(TB_Rein, "gültiger Währungsbetrag eingeben!")
            Return 1
        End If

        If Double.TryParse(TB_Bettzeug.Text, cur) Then
            Form_start.ErrorProvider.SetError(TB_Bettzeug, "")
        Else
            Form_start.ErrorProvider.SetError(TB_Bettzeug, "gültiger Währungsbetrag eingeben!")
            Return 1
        End If

        ' DateDiff by day counts the calendar-day boundaries between the two full DateTime values,
        ' including the hidden year. For example, 15.06 to 16.06 of the same year gives 1 and
        ' passes, while 15.06 to 15.06 gives 0 and fails.
        If DateDiff(DateInterval.Day, DTP_Beginn.Value, DTP_Ende.Value) < 1 Then
            Form_start.ErrorProvider.SetError(DTP_Ende, "End-Datum muss größer als Beginn-Datum sein!")
            Return 1
        Else
            Form_start.ErrorProvider.SetError(DTP_Ende, "")
            ' This is the only path that returns 0.
            Return 0
        End If

    End Function


    ''' <summary>
    ''' Marks the box as soon as it loses focus. checkEingabe repeats the test on save because Leave
    ''' never fires for a box the user did not enter.
    ''' </summary>
    Private Sub TB_Name_Leave(sender As Object, e As EventArgs) Handles TB_Name.Leave
        If TB_Name.Text.Trim = "" Then
            Form_start.ErrorProvider.SetError(TB_Name, "Bitte Namen eingeben!")
        Else
            Form_start.ErrorProvider.SetError(TB_Name, "")
        End If
    End Sub

    Private Sub TB_Vorname_Leave(sender As Object, e As EventArgs) Handles TB_Vorname.Leave
        If TB_Vorname.Text.Trim = "" Then
            Form_start.ErrorProvider.SetError(TB_Vorname, "Bitte Vornamen eingeben!")
        Else
            Form_start.ErrorProvider.SetError(TB_Vorname, "")
        End If
    End Sub

    Private Sub TB_Strasse_Leave(sender As Object, e As EventArgs) Handles TB_Strasse.Leave
        If TB_Strasse.Text.Trim = "" Then
            Form_start.ErrorProvider.SetError(TB_Strasse, "Bitte Strasse eingeben!")
        Else
            Form_start.ErrorProvider.SetError(TB_Strasse, "")
        End If
    End Sub

    Private Sub TB_Plz_Leave(sender As Object, e As EventArgs) Handles TB_Plz.Leave
        ' Unlike checkEingabe, which rejects only empty text, this also marks non-numeric text.
        ' checkEingabe clears such a mark on save as long as the text is not empty.
        If TB_Plz.Text.Trim = "" Or Not IsNumeric(TB_Plz.Text) Then
            Form_start.ErrorProvider.SetError(TB_Plz, "Bitte Postleitzahl eingeben!")
        Else
            Form_start.ErrorProvider.SetError(TB_Plz, "")
        End If
    End Sub

    Private Sub TB_Ort_Leave(sender As Object, e As EventArgs) Handles TB_Ort.Leave
        If TB_Ort.Text.Trim = "" Then
            Form_start.ErrorProvider.SetError(TB_Ort, "Bitte Ort eingeben!")
        Else
            Form_start.ErrorProvider.SetError(TB_Ort, "")
        End If
    End Sub

    ''' <summary>
    ''' Repeats the range test from checkEingabe but blocks nothing, so the user can still leave the
    ''' box with a bad value.
    ''' </summary>
    Private Sub TB_AnzahlFeWo_Leave(sender As Object, e As EventArgs) Handles TB_AnzahlFeWo.Leave
        If Not IsNumeric(TB_AnzahlFeWo.Text) Then
            Form_start.ErrorProvider.SetError(TB_AnzahlFeWo, "Bitte Zahl zwischen 1 und 10 eingeben!")
        ElseIf CInt(TB_AnzahlFeWo.Text) > Max_AnzWohnungen Or CInt(TB_AnzahlFeWo.Text) < 1 Then
            Form_start.ErrorProvider.SetError(TB_AnzahlFeWo, "Bitte Zahl zwischen 1 und 10 eingeben!")
        Else
            Form_start.ErrorProvider.SetError(TB_AnzahlFeWo, "")
        End If
    End Sub

    ''' <summary>
    ''' Rewrites the box, turning every "." into "," before parsing. So "49.9" becomes "49,9", which
    ''' parses as 49.9 under a culture whose decimal separator is the comma. The rewritten text is
    ''' what Update_Stammdaten later stores.
    ''' </summary>
    Private Sub TB_PEH1_Leave(sender As Object, e As EventArgs) Handles TB_PEH1.Leave
        Dim cur As Double = 0
        TB_PEH1.Text = TB_PEH1.Text.Replace(".", ",")
        If Double.TryParse(TB_PEH1.Text, cur) Then
            Form_start.ErrorProvider.SetError(TB_PEH1, "")
        Else
            Form_start.ErrorProvider.SetError(TB_PEH1, "gültiger Währungsbetrag eingeben!")
        End If
    End Sub

    Private Sub TB_PEH2_Leave(sender As Object, e As EventArgs) Handles TB_PEH2.Leave
        Dim cur As Double = 0
        TB_PEH2.Text = TB_PEH2.Text.Replace(".", ",")
        If Double.TryParse(TB_PEH2.Text, cur) Then
            Form_start.ErrorProvider.SetError(TB_PEH2, "")
        Else
            Form_start.ErrorProvider.SetError(TB_PEH2, "gültiger Währungsbetrag eingeben!")
        End If
    End Sub

    Private Sub TB_PEH3_Leave(sender As Object, e As EventArgs) Handles TB_PEH3.Leave
        Dim cur As Double = 0
        TB_PEH3.Text = TB_PEH3.Text.Replace(".", ",")
        If Double.TryParse(TB_PEH3.Text, cur) Then
            Form_start.ErrorProvider.SetError(TB_PEH3, "")
        Else
            Form_start.ErrorProvider.SetError(TB_PEH3, "gültiger Währungsbetrag eingeben!")
        End If
    End Sub

    ''' <summary>
    ''' Uses the same replace-then-parse step as TB_PEH1_Leave. checkEingabe recomputes the mark on
    ''' save without doing the replace.
    ''' </summary>
    Private Sub TB_PEN1_Leave(sender As Object, e As EventArgs) Handles TB_PEN1.Leave
        Dim cur As Double = 0
        TB_PEN1.Text = TB_PEN1.Text.Replace(".", ",")
        If Double.TryParse(TB_PEN1.Text, cur) Then
            Form_start.ErrorProvider.SetError(TB_PEN1, "")
        Else
            Form_start.ErrorProvider.SetError(TB_PEN1, "gültiger Währungsbetrag eingeben!")
        End If
    End Sub

    Private Sub TB_PEN2_Leave(sender As Object, e As EventArgs) Handles TB_PEN2.Leave
        Dim cur As Double = 0
        TB_PEN2.Text = TB_PEN2.Text.Replace(".", ",")
        If Double.TryParse(TB_PEN2.Text, cur) Then
            Form_start.ErrorProvider.SetError(TB_PEN2, "")
        Else
            Form_start.ErrorProvider.SetError(TB_PEN2, "gültiger Währungsbetrag eingeben!")
        End If
    End Sub

    Private Sub TB_PEN3_Leave(sender As Object, e As EventArgs) Handles TB_PEN3.Leave
        Dim cur As Double = 0
        TB_PEN3.Text = TB_PEN3.Text.Replace(".", ",")
        If Double.TryParse(TB_PEN3.Text, cur) Then
            Form_start.ErrorProvider.SetError(TB_PEN3, "")
        Else
            Form_start.ErrorProvider.SetError(TB_PEN3, "gültiger Währungsbetrag eingeben!")
        End If
    End Sub

    ''' <summary>
    ''' A hidden control cannot take focus, so while RB_pW is checked this handler does not run and
    ''' the mark changes only through checkEingabe.
    ''' </summary>
    Private Sub TB_PKH1_Leave(sender As Object, e As EventArgs) Handles TB_PKH1.Leave
        Dim cur As Double = 0
        TB_PKH1.Text = TB_PKH1.Text.Replace(".", ",")
        If Double.TryParse(TB_PKH1.Text, cur) Then
            Form_start.ErrorProvider.SetError(TB_PKH1, "")
        Else
            Form_start.ErrorProvider.SetError(TB_PKH1, "gültiger Währungsbetrag eingeben!")
        End If
    End Sub

    Private Sub TB_PKH2_Leave(sender As Object, e As EventArgs) Handles TB_PKH2.Leave
        Dim cur As Double = 0
        TB_PKH2.Text = TB_PKH2.Text.Replace(".", ",")
        If Double.TryParse(TB_PKH2.Text, cur) Then
            Form_start.ErrorProvider.SetError(TB_PKH2, "")
        Else
            Form_start.ErrorProvider.SetError(TB_PKH2, "gültiger Währungsbetrag eingeben!")
        End If
    End Sub

    Private Sub TB_PKH3_Leave(sender As Object, e As EventArgs) Handles TB_PKH3.Leave
        Dim cur As Double = 0
        TB_PKH3.Text = TB_PKH3.Text.Replace(".", ",")
        If Double.TryParse(TB_PKH3.Text, cur) Then
            Form_start.ErrorProvider.SetError(TB_PKH3, "")
        Else
            Form_start.ErrorProvider.SetError(TB_PKH3, "gültiger Währungsbetrag eingeben!")
        End If
    End Sub

    Private Sub TB_PKN1_Leave(sender As Object, e As EventArgs) Handles TB_PKN1.Leave
        Dim cur As Double = 0
        TB_PKN1.Text = TB_PKN1.Text.Replace(".", ",")
        If Double.TryParse(TB_PKN1.Text, cur) Then
            Form_start.ErrorProvider.SetError(TB_PKN1, "")
        Else
            Form_start.ErrorProvider.SetError(TB_PKN1, "gültiger Währungsbetrag eingeben!")
        End If
    End Sub

    Private Sub TB_PKN2_Leave(sender As Object, e As EventArgs) Handles TB_PKN2.Leave
        Dim cur As Double = 0
        TB_PKN2.Text = TB_PKN2.Text.Replace(".", ",")
        If Double.TryParse(TB_PKN2.Text, cur) Then
            Form_start.ErrorProvider.SetError(TB_PKN2, "")
        Else
            Form_start.ErrorProvider.SetError(TB_PKN2, "gültiger Währungsbetrag eingeben!")
        End If
    End Sub

    Private Sub TB_PKN3_Leave(sender As Object, e As EventArgs) Handles TB_PKN3.Leave
        Dim cur As Double = 0
        TB_PKN3.Text = TB_PKN3.Text.Replace(".", ",")
        If Double.TryParse(TB_PKN3.Text, cur) Then
            Form_start.ErrorProvider.SetError(TB_PKN3, "")
        Else
            Form_start.ErrorProvider.SetError(TB_PKN3, "gültiger Währungsbetrag eingeben!")
        End If
    End Sub

    ''' <summary>
    ''' KurE, KurK, Rein and Bettzeug use the same replace-then-parse step as the price boxes.
    ''' </summary>
    Private Sub TB_KurE_Leave(sender As Object, e As EventArgs) Handles TB_KurE.Leave
        Dim cur As Double = 0
        TB_KurE.Text = TB_KurE.Text.Replace(".", ",")
        If Double.TryParse(TB_KurE.Text, cur) Then
            Form_start.ErrorProvider.SetError(TB_KurE, "")
        Else
            Form_start.ErrorProvider.SetError(TB_KurE, "gültiger Währungsbetrag eingeben!")
        End If
    End Sub

    Private Sub TB_KurK_Leave(sender As Object, e As EventArgs) Handles TB_KurK.Leave
        Dim cur As Double = 0
        TB_KurK.Text = TB_KurK.Text.Replace(".", ",")
        If Double.TryParse(TB_KurK.Text, cur) Then
            Form_start.ErrorProvider.SetError(TB_KurK, "")
        Else
            Form_start.ErrorProvider.SetError(TB_KurK, "gültiger Währungsbetrag eingeben!")
        End If
    End Sub

    Private Sub TB_Rein_Leave(sender As Object, e As EventArgs) Handles TB_Rein.Leave
        Dim cur As Double = 0
        TB_Rein.Text = TB_Rein.Text.Replace(".", ",")
        If Double.TryParse(TB_Rein.Text, cur) Then
            Form_start.ErrorProvider.SetError(TB_Rein, "")
        Else
            Form_start.ErrorProvider.SetError(TB_Rein, "gültiger Währungsbetrag eingeben!")
        End If
    End Sub

    Private Sub TB_Bettzeug_Leave(sender As Object, e As EventArgs) Handles TB_Bettzeug.Leave
        Dim cur As Double = 0
        TB_Bettzeug.Text = TB_Bettzeug.Text.Replace(".", ",")
        If Double.TryParse(TB_Bettzeug.Text, cur) Then
            Form_start.ErrorProvider.SetError(TB_Bettzeug, "")
        Else
            Form_start.ErrorProvider.SetError(TB_Bettzeug, "gültiger Währungsbetrag eingeben!")
        End If
    End Sub

    ''' <summary>
    ''' Only the end picker has a Leave check. A later change to DTP_Beginn alone is caught only by
    ''' checkEingabe on save.
    ''' </summary>
    Private Sub DTP_Ende_Leave(sender As Object, e As EventArgs) Handles DTP_Ende.Leave
        If DateDiff(DateInterval.Day, DTP_Beginn.Value, DTP_Ende.Value) < 1 Then
            Form_start.ErrorProvider.SetError(DTP_Ende, "End-Datum muss größer als Beginn-Datum sein!")
        Else
            Form_start.ErrorProvider.SetError(DTP_Ende, "")
        End If
    End Sub

#End Region

End Class
