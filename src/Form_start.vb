Imports System.IO
Imports System.Net.NetworkInformation
Imports System.Security.Cryptography
Imports System.Text

''' <summary>
''' Main calendar window of the holiday-apartment planner, showing three stacked month grids
''' (previous, selected, next) with one row of day cells per apartment. Load checks for the Office
''' component, checks the license file against the machine's network adapter addresses and may end
''' the program. It then reads the apartment count, creates every label and text box in code, and
''' calls buildForm, updateForm and setFeWoNamen in that order. buildForm lays the rows out for
''' AnzWohnungen apartments; updateForm fits each grid to its month length, reds weekends and
''' holidays, and hands over to markBuchungen, which colours booked days from the FeWo tables. The
''' month/year combo boxes rewrite aktmonth/aktyear and rerun updateForm; the menu handlers open
''' dialogs or copy database, template and license files into appData.
''' </summary>
Public Class Form_start
    ''' <summary>
    ''' Reused for both combo boxes during Load, so afterwards it refers to the year box; the rest
    ''' of the class reaches the combos by name through Me.Controls instead.
    ''' </summary>
    Dim myComboBox As ComboBox
    Dim myButton As Button
    ''' <summary>
    ''' Selected month (1..12) and year, written by Load and the combo handlers and read by
    ''' updateForm and markBuchungen to decide which three months are shown.
    ''' </summary>
    Public aktmonth, aktyear As Integer

    Private Old_Scroll_Nummer As Long
    Private oldmonth As Integer

    '################################################
    Private MACs() As String
    ''' <summary>
    ''' Receives the address of the last adapter that getMAC appended, so after a call it equals
    ''' MACs(UBound(MACs)).
    ''' </summary>
    Public strMacAdr As String

    '####################################################################
    Dim sql As String = "SELECT * FROM Stammdaten;"
    ''' <summary>
    ''' Bound to the shared conn when the form object is constructed; Load runs it through a data
    ''' adapter to read the Stammdaten row holding the apartment count.
    ''' </summary>
    Dim cmd As New OleDb.OleDbCommand(sql, conn)
    ''' <summary>
    ''' Shared DataSet: Load fills a "Users" table into it, and markBuchungen clears it and refills
    ''' "dsB" once per apartment.
    ''' </summary>
    Dim ds As New DataSet

    '####################################################################

    Private myTextbox As System.Windows.Forms.TextBox
    Private myLabel As System.Windows.Forms.Label
    ''' <summary>
    ''' Declared with upper bound 31, giving 32 slots; only indices 0..30 are created, one label per
    ''' possible day 1..31.
    ''' </summary>
    Private Lbl_Tag_Prev(31) As System.Windows.Forms.Label
    Private Lbl_Tag_Akt(31) As System.Windows.Forms.Label
    Private Lbl_Tag_Next(31) As System.Windows.Forms.Label
    ''' <summary>
    ''' One name label per apartment slot, indices 0..Max_AnzWohnungen-1, created for every slot so
    ''' buildForm can later show or hide rows without creating controls.
    ''' </summary>
    Private Lbl_FeWo_Prev(Max_AnzWohnungen) As System.Windows.Forms.Label
    Private Lbl_FeWo_Akt(Max_AnzWohnungen) As System.Windows.Forms.Label
    Private Lbl_FeWo_Next(Max_AnzWohnungen) As System.Windows.Forms.Label
    ''' <summary>
    ''' Flattened cell grid: the cell for apartment index i and day d (1-based) sits at i*31+d-1,
    ''' e.g. the second apartment (i=1) on day 5 is element 31+4=35.
    ''' </summary>
    Private TB_FeWo_Prev(31 * Max_AnzWohnungen) As System.Windows.Forms.TextBox
    Private TB_FeWo_Akt(31 * Max_AnzWohnungen) As System.Windows.Forms.TextBox
    Private TB_FeWo_Next(31 * Max_AnzWohnungen) As System.Windows.Forms.TextBox

    ''' <summary>
    ''' Vertical distance between the tops of two month blocks, computed in buildForm as 64 pixels
    ''' plus 16 per visible apartment row.
    ''' </summary>
    Dim Abstand_Monat As Integer
    ''' <summary>
    ''' Stays True until Load has finished building and filling the form.
    ''' </summary>
    Dim initializeForm As Boolean = True


#Region " Constructor "
    Sub New()
        ' Designer-Unterstützung aufrufen
        InitializeComponent()

    End Sub
#End Region

    Private Sub Form_start_Closing(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles Me.Closing

    End Sub

    ''' <summary>
    ''' Order matters here: the license check may end the process before any control exists,
    ''' buildForm needs both AnzWohnungen and the created controls, and updateForm needs
    ''' aktmonth/aktyear plus the month-name labels looked up by name.
    ''' </summary>
    Private Sub Form_start_Load(sender As Object, e As EventArgs) Handles Me.Load
        Dim i As Integer
        Dim j As Integer

        ' Menu items that produce documents from .dotx templates are shown only when the MSWord
        ' component is found; the result is also kept in OfficeInstalled.
        If OfficeAppInstalled(MSOfficeComponent.MSWord) Then
            Mnu_Rechnung.Visible = True
            Mnu_BuchungBest.Visible = True
            Mnu_Angebot.Visible = True
            Mnu_RechnungsvorlageLaden.Visible = True
            Mnu_Reservierungsvorlage.Visible = True
            Mnu_AngebotsvorlageLaden.Visible = True
            OfficeInstalled = True
        Else
            Mnu_Rechnung.Visible = False
            Mnu_BuchungBest.Visible = False
            Mnu_Angebot.Visible = False
            Mnu_RechnungsvorlageLaden.Visible = False
            Mnu_Reservierungsvorlage.Visible = False
            Mnu_AngebotsvorlageLaden.Visible = False
            OfficeInstalled = False
        End If


        ' Gives Ablaufdatum a value before the license is read, so it is defined even when the
        ' license carries no date.
        Ablaufdatum = Today

        ' First start on this account: the data folder is created and the database and license
        ' file shipped next to the executable are copied into it before they are opened below.
        If Not IO.Directory.Exists(appData) Then
            MsgBox("Das Verzeichnis " & appData & " existiert nicht.", MsgBoxStyle.Exclamation, "FeWo-Planer")
            IO.Directory.CreateDirectory(appData)
            FileCopy(Application.StartupPath & "\db.fre", appData & "\db.fre")
            FileCopy(Application.StartupPath & "\license.dat", appData & "\license.dat")
        End If
        ' Any failure in this block (missing file, text that is not Base64, wrong decryption, too
        ' short plaintext) is caught below and ends the program.
        Try
            '********************************************************
            Dim datei As New StreamReader(appData & "\license.dat", System.Text.Encoding.Default)
            ' The file holds Base64 text of the 16-byte IV followed by the ciphertext, which is
            ' the layout Verschluesseln produces.
            Dim encdata() As Byte = Convert.FromBase64String(datei.ReadToEnd)
            datei.Close()

            ' Fills MACs(1..n) with the addresses of all non-loopback, non-tunnel adapters and
            ' returns n.
            Dim Anz As Integer = getMAC()
            Dim enc As String
            Dim J2 As Integer

            ' Without at least one such adapter no license can match, so the program stops after
            ' the message.
            If Anz > 0 Then     'Netzwerkkarte vorhanden?
                enc = Entschluesseln(encdata)
                ' The decrypted text must end with ten characters that parse as a date in the
                ' current culture (a dd.MM.yyyy string is exactly ten characters); everything
                ' before them is the licensed adapter address.
                If IsDate(enc.Substring(enc.Length - 10)) Then
                    Ablaufdatum = Convert.ToDateTime(enc.Substring(enc.Length - 10))
                    enc = enc.Substring(0, enc.Length - 10)
                    J2 = Anz
                    ' j doubles as a found flag: a match sets it to 99 and leaves the loop, while
                    ' no match lets the For loop finish with j = J2+1, which stays below 99 for
                    ' any realistic adapter count.
                    For j = 1 To J2
                        If enc = MACs(j) Then
                            j = 99
                            Exit For
                        End If
                    Next

                    ' Demo mode when no adapter matches or the expiry date has passed; the expiry
                    ' day itself still counts as licensed because the comparison is strict.
                    If j < 99 Or Today > Ablaufdatum Then
                        Demo = True
                    Else
                        Demo = False
                    End If
                Else
                    Demo = True     'kein Datum
                End If

                ' Demo mode changes the title and offers the register and license-loading menu
                ' items; a valid license hides both.
                If Demo Then
                    MsgBox("Sie besitzen keine gültige Lizenz !", MsgBoxStyle.Exclamation, "Demo")
                    Me.Text = "Ferienwohnung Belegung  Demo-Version"
                    MnuRegister.Visible = True
                    Mnu_LoadLicense.Visible = True
                Else
                    MnuRegister.Visible = False
                    Mnu_LoadLicense.Visible = False
                    Me.Text = "Ferienwohnung Belegung"
                End If
            Else            'keine Netzwerkkarte installiert
                MsgBox("Es wurde keine Netzwerkkarte gefunden !", MsgBoxStyle.Exclamation, "Fehler")
                End
            End If

        Catch ex As Exception
            MessageBox.Show("Fehler beim Lizenzieren " & ex.Message, "Fehler")
            End
        End Try
        ' Demo mode fixes the grid to two apartments; a licensed copy reads the count from the
        ' database.
        If Demo Then
            AnzWohnungen = 2
        Else
            Dim dt As New DataTable
            Dim da As New OleDb.OleDbDataAdapter(cmd)

            Try
                conn.Open()
                ds.Clear()
                ' The table is filled twice, once as "Users" in ds and once into dt, which is
                ' added to ds first; only dt is used, and only its first row supplies AnzFeWo.
                da.Fill(ds, "Users")
                ds.Tables.Add(dt)
                da.Fill(dt)
                AnzWohnungen = dt.Rows(0)("AnzFeWo")
            Catch ole As OleDb.OleDbException
                ' On a database error AnzWohnungen keeps whatever value it had before, and Load
                ' continues with the grid build.
                MessageBox.Show(ole.Message & ":bei Form_start Load", "Fehler", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Finally
                conn.Close()
            End Try
        End If


        ' All grid controls are created in code; a failure while creating them shows the message
        ' and closes the form.
        Try

            myLabel = New System.Windows.Forms.Label
            myLabel.Name = "Lbl_Monat_Sel"
            myLabel.Size = New System.Drawing.Size(140, 15)
            myLabel.Location = New System.Drawing.Point(740, 50)
            myLabel.TextAlign = ContentAlignment.TopCenter
            myLabel.Font = New System.Drawing.Font("Segoe UI Semibold", 9)
            myLabel.ForeColor = System.Drawing.SystemColors.HotTrack
            myLabel.Text = "Monat/Jahr auswählen"
            Me.Controls.Add(myLabel)
            '####################################################################
            ' CB-Month 
            '####################################################################
            myComboBox = New ComboBox
            myComboBox.Name = "CB_Month"
            myComboBox.Size = New System.Drawing.Size(80, 21)
            myComboBox.Location = New System.Drawing.Point(738, 72)
            ' MonthName yields names in the current culture, and the month is later parsed back
            ' from this text with format "MMMM" in the same culture, so both sides must agree.
            For i = 1 To 12
                myComboBox.Items.Add(MonthName(i, False))
            Next
            ' Index is month-1, so the current month is preselected, e.g. March gives index 2.
            myComboBox.SelectedIndex = DateAndTime.Month(Today) - 1
            myComboBox.DropDownStyle = ComboBoxStyle.DropDownList
            Me.Controls.Add(myComboBox)
            AddHandler myComboBox.SelectedIndexChanged, AddressOf CB_Month_SelectedIndexChanged

            '####################################################################
            ' CB-Year 
            '####################################################################
            myComboBox = New ComboBox
            myComboBox.Name = "CB_Year"
            myComboBox.Size = New System.Drawing.Size(56, 21)
            myComboBox.Location = New System.Drawing.Point(826, 72)
            aktyear = Year(Today)
            ' Lists the 21 years from ten before to ten after the current year, so index 10 is the
            ' current year.
            For i = 0 To 20
                myComboBox.Items.Add(aktyear - 10 + i)
            Next
            myComboBox.SelectedIndex = 10
            myComboBox.DropDownStyle = ComboBoxStyle.DropDownList

            Me.Controls.Add(myComboBox)
            ' Both handlers are attached only after SelectedIndex is set, so the initial selection
            ' does not call updateForm before the grids exist.
            AddHandler myComboBox.SelectedIndexChanged, AddressOf CB_Year_SelectedIndexChanged

            '####################################################################
            ' button "beenden"
            '####################################################################

            myButton = New Button
            myButton.Name = "Btn_beenden"
            myButton.Size = New System.Drawing.Size(104, 24)
            myButton.Text = "beenden"
            myButton.Font = New System.Drawing.Font("Segoe UI", 8)
            myButton.UseVisualStyleBackColor = True
            Me.Controls.Add(myButton)
            AddHandler myButton.Click, AddressOf Btn_Beenden_Click

            '####################################################################

            myLabel = New System.Windows.Forms.Label
            myLabel.Name = "Lbl_Monat_Prev"
            myLabel.Size = New System.Drawing.Size(80, 15)
            myLabel.Location = New System.Drawing.Point(368, 50)
            myLabel.TextAlign = ContentAlignment.TopCenter
            myLabel.Font = New System.Drawing.Font("Segoe UI Semibold", 9)
            myLabel.ForeColor = System.Drawing.SystemColors.HotTrack
            myLabel.Text = "Januar"
            Me.Controls.Add(myLabel)

            '#################################################################### 
            '#################################################################### 
            '                  Wohnung / FeWo Days - Label (prev) 
            '#################################################################### 
            '#################################################################### 

            myLabel = New System.Windows.Forms.Label
            myLabel.Name = "Lbl_Hdr_Prev"
            myLabel.AutoSize = False
            myLabel.Size = New System.Drawing.Size(92, 13)
            myLabel.Location = New System.Drawing.Point(9, 72)
            myLabel.TextAlign = ContentAlignment.MiddleRight
            myLabel.Font = New System.Drawing.Font("Segoe UI", 8, FontStyle.Regular)
            myLabel.ForeColor = System.Drawing.SystemColors.HotTrack
            myLabel.Text = "Wohnung"
            Me.Controls.Add(myLabel)

            '####################################################################

            For i = 0 To 30
                Lbl_Tag_Prev(i) = New System.Windows.Forms.Label
                Lbl_Tag_Prev(i).Size = New System.Drawing.Size(19, 13)
                Lbl_Tag_Prev(i).Location = New System.Drawing.Point(103 + i * 20, 72)
                Lbl_Tag_Prev(i).TextAlign = ContentAlignment.TopCenter
                Lbl_Tag_Prev(i).Font = New System.Drawing.Font("Segoe UI", 8, FontStyle.Regular)
                Lbl_Tag_Prev(i).ForeColor = System.Drawing.Color.Black
                Lbl_Tag_Prev(i).Text = i + 1

                Lbl_Tag_Prev(i).Visible = True

            Next

            Me.Controls.AddRange(Lbl_Tag_Prev)

            ' Every apartment slot gets its name label and 31 cells now; buildForm positions and
            ' shows only the first AnzWohnungen of them.
            For i = 0 To Max_AnzWohnungen - 1
                Lbl_FeWo_Prev(i) = New System.Windows.Forms.Label

                Lbl_FeWo_Prev(i).AutoSize = False
                Lbl_FeWo_Prev(i).Size = New System.Drawing.Size(92, 13)
                Lbl_FeWo_Prev(i).TextAlign = ContentAlignment.MiddleRight
                Lbl_FeWo_Prev(i).Font = New System.Drawing.Font("Segoe UI", 8, FontStyle.Regular)
                Lbl_FeWo_Prev(i).Text = "FeWo_" & (i + 1)

                ' Cells are read-only and borderless; only their BackColor and tooltip carry
                ' meaning, set by markBuchungen.
                For j = 0 To 30
                    TB_FeWo_Prev(i * 31 + j) = New System.Windows.Forms.TextBox
                    TB_FeWo_Prev(i * 31 + j).Size = New System.Drawing.Size(20, 13)
                    TB_FeWo_Prev(i * 31 + j).TextAlign = System.Windows.Forms.HorizontalAlignment.Center
                    TB_FeWo_Prev(i * 31 + j).AllowDrop = False
                    TB_FeWo_Prev(i * 31 + j).ReadOnly = True
                    TB_FeWo_Prev(i * 31 + j).BackColor = System.Drawing.Color.White()
                    TB_FeWo_Prev(i * 31 + j).BorderStyle = BorderStyle.None
                    TB_FeWo_Prev(i * 31 + j).Visible = True
                    TB_FeWo_Prev(i * 31 + j).Enabled = True
                Next
            Next
            Me.Controls.AddRange(Lbl_FeWo_Prev)
            Me.Controls.AddRange(TB_FeWo_Prev)

            '#################################################################### 
            '#################################################################### 
            '                         AKT  MONAT 
            '#################################################################### 
            '#################################################################### 
            '#################################################################### 
            ' Me.Lbl_Monat_Akt 
            '#################################################################### 

            myLabel = New System.Windows.Forms.Label
            myLabel.Name = "Lbl_Monat_Akt"
            myLabel.Size = New System.Drawing.Size(80, 15)
            myLabel.TextAlign = ContentAlignment.TopCenter
            myLabel.Font = New System.Drawing.Font("Segoe UI Semibold", 9)
            myLabel.ForeColor = System.Drawing.SystemColors.HotTrack
            myLabel.Text = "Februar"
            Me.Controls.Add(myLabel)

            '#################################################################### 
            '                  Wohnung / FeWo Days - Label (akt) 
            '#################################################################### 
            myLabel = New System.Windows.Forms.Label
            myLabel.Name = "Lbl_Hdr_Akt"
            myLabel.AutoSize = False
            myLabel.Size = New System.Drawing.Size(92, 13)
            myLabel.TextAlign = ContentAlignment.MiddleRight
            myLabel.Font = New System.Drawing.Font("Segoe UI", 8, FontStyle.Regular)
            myLabel.ForeColor = System.Drawing.SystemColors.HotTrack
            myLabel.Text = "Wohnung"
            Me.Controls.Add(myLabel)
            '#################################################################### 
            For i = 0 To 30
                Lbl_Tag_Akt(i) = New System.Windows.Forms.Label
                Lbl_Tag_Akt(i).Size = New System.Drawing.Size(19, 13)
                ' Created at the same y as the top block's headers; buildForm moves these down to
                ' the middle block.
                Lbl_Tag_Akt(i).Location = New System.Drawing.Point(103 + i * 20, 72)
                Lbl_Tag_Akt(i).TextAlign = ContentAlignment.TopCenter
                Lbl_Tag_Akt(i).Font = New System.Drawing.Font("Segoe UI", 8, FontStyle.Regular)
                Lbl_Tag_Akt(i).ForeColor = System.Drawing.Color.Black
                Lbl_Tag_Akt(i).Text = i + 1
                Lbl_Tag_Akt(i).Visible = True
            Next
            Me.Controls.AddRange(Lbl_Tag_Akt)

            For i = 0 To Max_AnzWohnungen - 1
                Lbl_FeWo_Akt(i) = New System.Windows.Forms.Label
                Lbl_FeWo_Akt(i).AutoSize = False
                Lbl_FeWo_Akt(i).Size = New System.Drawing.Size(92, 13)
                Lbl_FeWo_Akt(i).TextAlign = ContentAlignment.MiddleRight
                Lbl_FeWo_Akt(i).Font = New System.Drawing.Font("Segoe UI", 8, FontStyle.Regular)
                Lbl_FeWo_Akt(i).Text = "FeWo_" & (i + 1)
                For j = 0 To 30
                    TB_FeWo_Akt(i * 31 + j) = New System.Windows.Forms.TextBox
                    TB_FeWo_Akt(i * 31 + j).Size = New System.Drawing.Size(20, 13)
                    TB_FeWo_Akt(i * 31 + j).TextAlign = System.Windows.Forms.HorizontalAlignment.Center
                    TB_FeWo_Akt(i * 31 + j).AllowDrop = False
                    TB_FeWo_Akt(i * 31 + j).ReadOnly = True
                    TB_FeWo_Akt(i * 31 + j).BackColor = System.Drawing.Color.White()
                    TB_FeWo_Akt(i * 31 + j).BorderStyle = BorderStyle.None
                    TB_FeWo_Akt(i * 31 + j).Visible = True
                    TB_FeWo_Akt(i * 31 + j).Enabled = True
                Next
            Next
            Me.Controls.AddRange(Lbl_FeWo_Akt)
            Me.Controls.AddRange(TB_FeWo_Akt)

            '#################################################################### 
            '#################################################################### 
            '                         Next  MONAT 
            '#################################################################### 
            '#################################################################### 

            myLabel = New System.Windows.Forms.Label
            myLabel.Name = "Lbl_Monat_Next"
            myLabel.Size = New System.Drawing.Size(80, 15)
            myLabel.TextAlign = ContentAlignment.TopCenter
            myLabel.Font = New System.Drawing.Font("Segoe UI Semibold", 9)
            myLabel.ForeColor = System.Drawing.SystemColors.HotTrack
            myLabel.Text = "März"
            Me.Controls.Add(myLabel)

            '#################################################################### 
            '                  Wohnung / FeWo Days - Label (Next) 
            '#################################################################### 
            myLabel = New System.Windows.Forms.Label
            myLabel.Name = "Lbl_Hdr_Next"
            myLabel.AutoSize = False
            myLabel.Size = New System.Drawing.Size(92, 13)
            myLabel.TextAlign = ContentAlignment.MiddleRight
            myLabel.Font = New System.Drawing.Font("Segoe UI", 8, FontStyle.Regular)
            myLabel.ForeColor = System.Drawing.SystemColors.HotTrack
            myLabel.Text = "Wohnung"
            Me.Controls.Add(myLabel)

            '#################################################################### 

            For i = 0 To 30
                ' Headers of the bottom block also start at y=72 and are moved by buildForm to 72
                ' + 2*Abstand_Monat.
                Lbl_Tag_Next(i) = New System.Windows.Forms.Label
                Lbl_Tag_Next(i).Size = New System.Drawing.Size(19, 13)
                Lbl_Tag_Next(i).Location = New System.Drawing.Point(103 + i * 20, 72)
                Lbl_Tag_Next(i).TextAlign = ContentAlignment.TopCenter
                Lbl_Tag_Next(i).Font = New System.Drawing.Font("Segoe UI", 8, FontStyle.Regular)
                Lbl_Tag_Next(i).ForeColor = System.Drawing.Color.Black
                Lbl_Tag_Next(i).Text = i + 1
                Lbl_Tag_Next(i).Visible = True
            Next
            Me.Controls.AddRange(Lbl_Tag_Next)

            For i = 0 To Max_AnzWohnungen - 1
                Lbl_FeWo_Next(i) = New System.Windows.Forms.Label
                Lbl_FeWo_Next(i).AutoSize = False
                Lbl_FeWo_Next(i).Size = New System.Drawing.Size(92, 13)
                Lbl_FeWo_Next(i).TextAlign = ContentAlignment.MiddleRight
                Lbl_FeWo_Next(i).Font = New System.Drawing.Font("Segoe UI", 8, FontStyle.Regular)
                Lbl_FeWo_Next(i).Text = "FeWo_" & (i + 1)
                For j = 0 To 30
                    TB_FeWo_Next(i * 31 + j) = New System.Windows.Forms.TextBox
                    TB_FeWo_Next(i * 31 + j).Size = New System.Drawing.Size(20, 13)
                    TB_FeWo_Next(i * 31 + j).TextAlign = System.Windows.Forms.HorizontalAlignment.Center
                    TB_FeWo_Next(i * 31 + j).AllowDrop = False
                    TB_FeWo_Next(i * 31 + j).ReadOnly = True
                    TB_FeWo_Next(i * 31 + j).BackColor = System.Drawing.Color.White
                    TB_FeWo_Next(i * 31 + j).BorderStyle = BorderStyle.None
                    TB_FeWo_Next(i * 31 + j).Visible = True
                    TB_FeWo_Next(i * 31 + j).Enabled = True
                Next
            Next

            Me.Controls.AddRange(Lbl_FeWo_Next)
            Me.Controls.AddRange(TB_FeWo_Next)

        Catch ex As Exception
            MessageBox.Show("Fehler beim Erstellen der Controls " & ex.Message, "Fehler")
            Me.Close()
            MyBase.Dispose()
        End Try

        ' Needs AnzWohnungen and all created controls, so it must run after both steps above.
        buildForm()


        ' Converts the month name in the combo back to its number, e.g. "März" under a German
        ' culture gives 3.
        aktmonth = DateTime.ParseExact(Me.Controls("CB_Month").Text, "MMMM", System.Globalization.CultureInfo.CurrentCulture).Month
        aktyear = Integer.Parse(Me.Controls("CB_Year").Text)
        updateForm()

        ' Runs after updateForm so the row labels show the stored apartment names instead of the
        ' "FeWo_n" defaults.
        setFeWoNamen()

        initializeForm = False
        oldmonth = DateAndTime.Month(Today)
    End Sub

    ''' <summary>
    ''' Shows the first AnzWohnungen rows in each of the three blocks, hides the rest, resizes the
    ''' form to fit three blocks and places every row, header and month title; calling it again
    ''' after AnzWohnungen changes redoes the whole layout.
    ''' </summary>
    Public Sub buildForm()
        Dim i As Integer
        Dim j As Integer


        For i = 0 To Max_AnzWohnungen - 1
            If i < AnzWohnungen Then
                Lbl_FeWo_Prev(i).Visible = True
                Lbl_FeWo_Akt(i).Visible = True
                Lbl_FeWo_Next(i).Visible = True
                For j = 0 To 30
                    TB_FeWo_Prev(i * 31 + j).Visible = True
                    TB_FeWo_Akt(i * 31 + j).Visible = True
                    TB_FeWo_Next(i * 31 + j).Visible = True
                Next
            Else
                Lbl_FeWo_Prev(i).Visible = False
                Lbl_FeWo_Akt(i).Visible = False
                Lbl_FeWo_Next(i).Visible = False
                For j = 0 To 30
                    TB_FeWo_Prev(i * 31 + j).Visible = False
                    TB_FeWo_Akt(i * 31 + j).Visible = False
                    TB_FeWo_Next(i * 31 + j).Visible = False
                Next
            End If

        Next


        Try
            ' Worked example with two apartments: Abstand_Monat = 64+32 = 96, form height =
            ' 88+3*96 = 376, and the close button lands at y = 376-90 = 286.
            Abstand_Monat = 64 + AnzWohnungen * 16
            Me.Height = 88 + 3 * Abstand_Monat

            Me.StartPosition = FormStartPosition.CenterScreen
            ' Centres the form in the screen's working area; the Double results of / are converted
            ' back to Integer for the Point.
            Me.Location = New Point((My.Computer.Screen.WorkingArea.Width - Me.Width) / 2, (My.Computer.Screen.WorkingArea.Height - Me.Height) / 2)

            Me.Controls("Btn_beenden").Location = New Point(760, Me.Height - 90)

            ' Top block rows start at y=88 directly under the day headers at y=72, 16 px per
            ' apartment.
            For i = 0 To AnzWohnungen - 1
                Lbl_FeWo_Prev(i).Location = New System.Drawing.Point(10, 88 + i * 16)
                For j = 0 To 30
                    TB_FeWo_Prev(i * 31 + j).Location = New System.Drawing.Point(103 + j * 20, 88 + i * 16)
                Next
            Next
            ' Middle block is the top block shifted down by Abstand_Monat; with two apartments its
            ' title is at y=146, its headers at 168 and its first row at 184.
            Me.Controls("Lbl_Monat_Akt").Location = New Point(368, 50 + Abstand_Monat)
            Me.Controls("Lbl_Hdr_Akt").Location = New Point(9, 72 + Abstand_Monat)
            For j = 0 To 30
                Lbl_Tag_Akt(j).Location = New Point(103 + j * 20, 72 + Abstand_Monat)
            Next

            For i = 0 To AnzWohnungen - 1
                Lbl_FeWo_Akt(i).Location = New System.Drawing.Point(10, 88 + i * 16 + Abstand_Monat)
                For j = 0 To 30
                    TB_FeWo_Akt(i * 31 + j).Location = New System.Drawing.Point(103 + j * 20, 88 + Abstand_Monat + i * 16)
                Next
            Next
            ' Bottom block is shifted by twice Abstand_Monat, e.g. title at y=242 with two
            ' apartments.
            Me.Controls("Lbl_Monat_Next").Location = New Point(368, 50 + 2 * Abstand_Monat)
            Me.Controls("Lbl_Hdr_Next").Location = New Point(9, 72 + 2 * Abstand_Monat)
            For j = 0 To 30
                Lbl_Tag_Next(j).Location = New Point(103 + j * 20, 72 + 2 * Abstand_Monat)
            Next


            For i = 0 To AnzWohnungen - 1
                Lbl_FeWo_Next(i).Location = New System.Drawing.Point(10, 88 + 2 * Abstand_Monat + i * 16)
                For j = 0 To 30
                    TB_FeWo_Next(i * 31 + j).Location = New System.Drawing.Point(103 + j * 20, 88 + 2 * Abstand_Monat + i * 16)
                Next
            Next
        Catch ex As Exception
            MessageBox.Show("Fehler beim .............. " & ex.Message, "Fehler")
            Me.Close()
            MyBase.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Clears all cells to white, then for each visible apartment reads its FeWo&lt;n&gt; table,
    ''' walks every booking day by day from arrival to departure and colours the cell of that day in
    ''' whichever of the three shown months it falls, with the guest as tooltip.
    ''' </summary>
    Public Sub markBuchungen()
        Dim sql As String
        Dim Stichtag As DateTime
        Dim DsX As New System.Data.DataTable
        ' Counts every row read across all apartments, including bookings whose days fall outside
        ' the three shown months.
        AnzBuchungen = 0
        Dim ToolTipString As String

        Dim i, j As Integer
        Dim AnzPers As Byte
        Dim k As Integer
        Dim Datum As DateTime
        Dim Datum_alt As DateTime
        Dim monat As Integer
        Dim monat_alt As Integer
        Dim tag As Integer
        Dim farbe As Color
        Dim color_alt As Color
        ' The cutoff is built as "01.<month>.<year>" text and converted in the current culture,
        ' which must read day first; moving back 60 days covers the whole previous month, e.g. 1
        ' March of a non-leap year minus 60 days is 31 December of the year before.
        Stichtag = "01." & aktmonth & "." & aktyear
        Stichtag = DateAdd("d", -60, Stichtag)
        ' Resets every cell, including hidden apartment rows, so colours from an earlier month
        ' selection do not remain.
        For j = 0 To Max_AnzWohnungen - 1
            For i = 0 To 30
                TB_FeWo_Prev(j * 31 + i).BackColor = System.Drawing.Color.White
                TB_FeWo_Akt(j * 31 + i).BackColor = System.Drawing.Color.White
                TB_FeWo_Next(j * 31 + i).BackColor = System.Drawing.Color.White
            Next
        Next
        ' A free day shows no guest: the booked days get their tooltips again below.
        ToolTip.RemoveAll()
        ' i is the colour index and is not reset per apartment, so consecutive bookings keep
        ' getting different colours across apartments too.
        i = 0
        Try
            conn.Open()
            For j = 0 To AnzWohnungen - 1
                ' Table name is derived from the row index: apartment index 0 reads FeWo1, index 1
                ' reads FeWo2; the cutoff is passed through the positional "?" parameter.
                sql = "SELECT * from "
                sql = sql & "FeWo" & j + 1
                sql = sql & " WHERE ((Abreisetag>?)) "

                sql = sql & " ORDER BY Anreisetag"
                Dim mySel As New OleDb.OleDbCommand(sql, conn)
                mySel.Parameters.Add("Abreisetag", OleDb.OleDbType.Date).Value = Stichtag
                Dim da As New OleDb.OleDbDataAdapter(mySel)
                Dim b As New OleDb.OleDbCommandBuilder(da)
                ' Alle Spalten der gewünschten Zeilen in das DataSet laden und als Tabelle einsetzen
                ds.Clear()
                da.Fill(ds, "dsB")
                DsX = ds.Tables("dsB")

                AnzBuchungen = AnzBuchungen + DsX.Rows.Count
                monat_alt = aktmonth
                ' Starts the previous-departure marker well before any shown day, so the first
                ' booking of each apartment is never treated as a changeover.
                Datum_alt = "01.01." & aktyear - 1
                For k = 0 To DsX.Rows.Count - 1
                    ' Adults plus children must fit in a Byte (0..255).
                    AnzPers = DsX.Rows(k)("AnzErw") + DsX.Rows(k)("AnzKin")
                    ' Tooltip text is "first name last name;place;n Pers.", with a bedding note
                    ' appended when Bettzeug is set.
                    If DsX.Rows(k)("Bettzeug") = True Then
                        ToolTipString = DsX.Rows(k)("Vorname") & " " & DsX.Rows(k)("Name") & ";" & DsX.Rows(k)("Ort") & ";" & AnzPers & " Pers." & "; benötigt Bettwäsche"
                    Else
                        ToolTipString = DsX.Rows(k)("Vorname") & " " & DsX.Rows(k)("Name") & ";" & DsX.Rows(k)("Ort") & ";" & AnzPers & " Pers."
                    End If
                    ' Picks the booking colour from a fixed list of ten; any index from 10 upward
                    ' gives white.
                    Select Case i
                        Case 0 : farbe = Color.YellowGreen
                        Case 1 : farbe = Color.BlueViolet
                        Case 2 : farbe = Color.Coral
                        Case 3 : farbe = Color.Gold
                        Case 4 : farbe = Color.MediumBlue
                        Case 5 : farbe = Color.GreenYellow
                        Case 6 : farbe = Color.Magenta
                        Case 7 : farbe = Color.SlateGray
                        Case 8 : farbe = Color.Orange
                        Case 9 : farbe = Color.SandyBrown
                        Case Else : farbe = Color.White
                    End Select
                    color_alt = farbe
                    Datum = DsX.Rows(k)("Anreisetag")
                    ' Walks the stay inclusively until the day after departure; comparing short
                    ' date strings ignores any time part, e.g. arrival on the 3rd and departure on
                    ' the 5th colours days 3, 4 and 5. The loop relies on Abreisetag being on or
                    ' after Anreisetag.
                    Do Until Datum.ToShortDateString = DateAdd("d", 1, DsX.Rows(k)("Abreisetag")).ToShortDateString
                        monat = Month(Datum)
                        tag = Datum.Day
                        ' Rows are ordered by arrival, so a day equal to the previous booking's
                        ' departure is a changeover day and is drawn red.
                        If Datum.ToShortDateString = Datum_alt.ToShortDateString Then
                            farbe = Color.Red
                        Else
                            farbe = color_alt
                        End If

                        ' And binds tighter than Or. The second pair covers a January selection: a
                        ' December day of the previous year gives 12-12 = 0 = 1-1, which the first
                        ' pair cannot match.
                        If (monat = monat_alt - 1) And (Year(Datum) = aktyear) Or (monat - 12 = monat_alt - 1) And (Year(Datum) = aktyear - 1) Then
                            ' Cell index for apartment j and day tag, e.g. day 31 of the first
                            ' apartment is index 30.
                            TB_FeWo_Prev(j * 31 + tag - 1).BackColor = farbe
                            ToolTip.SetToolTip(TB_FeWo_Prev(j * 31 + tag - 1), ToolTipString)
                        Else
                            If monat = monat_alt And Year(Datum) = aktyear Then
                                TB_FeWo_Akt(j * 31 + tag - 1).BackColor = farbe
                                ToolTip.SetToolTip(TB_FeWo_Akt(j * 31 + tag - 1), ToolTipString)
                            Else
                                ' The second pair covers a December selection: a January day of
                                ' the next year gives 1+12 = 13 = 12+1.
                                If (monat = monat_alt + 1) And (Year(Datum) = aktyear) Or (monat + 12 = monat_alt + 1) And (Year(Datum) = aktyear + 1) Then
                                    TB_FeWo_Next(j * 31 + tag - 1).BackColor = farbe
                                    ToolTip.SetToolTip(TB_FeWo_Next(j * 31 + tag - 1), ToolTipString)
                                End If
                            End If
                        End If


                        Datum = DateAdd("d", 1, Datum)
                    Loop

                    ' Remembered so the next booking of the same apartment can mark its arrival
                    ' day as a changeover.
                    Datum_alt = DsX.Rows(k)("Abreisetag")

                    ' Advances the colour per booking and wraps to 0 after Max_AnzWohnungen-1.
                    If i = Max_AnzWohnungen - 1 Then i = 0 Else i += 1

                Next

            Next

        Catch exc As OleDb.OleDbException
            MessageBox.Show(exc.Message, "Fehler", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        Finally
            conn.Close()
        End Try
    End Sub
    ''' <summary>
    ''' Reads the FeWo_Namen table into a local DataSet and writes column index 2 of row i as the
    ''' name of apartment i in all three blocks; row order must match apartment order, and fewer
    ''' rows than AnzWohnungen ends in the catch with a message.
    ''' </summary>
    Public Sub setFeWoNamen()

        Dim ds As New DataSet
        Dim conNamen As New OleDb.OleDbConnection
        Dim sqlString As String
        Dim i As Integer
        Me.StartPosition = FormStartPosition.CenterScreen
        ' Recentres the form, which buildForm may have resized.
        Me.Location = New Point((My.Computer.Screen.WorkingArea.Width - Me.Width) / 2, (My.Computer.Screen.WorkingArea.Height - Me.Height) / 2)

        ' Separate connection built from dbpath and pwddb; the data adapter opens and closes it
        ' itself during Fill.
        conNamen.ConnectionString = "Provider=Microsoft.Jet.OLEDB.4.0; Data Source=" & dbpath & ";Jet OLEDB:Database Password= '" & pwddb & "' ;"
        Try
            If conn.State = ConnectionState.Closed Then
                conn.Open()
            End If
            sqlString = "SELECT * FROM FeWo_Namen"
            Dim da1 As New OleDb.OleDbDataAdapter(sqlString, conNamen)
            da1.Fill(ds, "dsNamen")
            da1.Dispose()

            For i = 0 To AnzWohnungen - 1
                Lbl_FeWo_Prev(i).Text = ds.Tables("dsNamen").Rows(i)(2).ToString
                Lbl_FeWo_Akt(i).Text = ds.Tables("dsNamen").Rows(i)(2).ToString
                Lbl_FeWo_Next(i).Text = ds.Tables("dsNamen").Rows(i)(2).ToString
            Next
        Catch exc As Exception
            MessageBox.Show(exc.Message, "Fehler", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        Finally
            conn.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Turns the chosen month name back into its number and redraws all three blocks around it.
    ''' </summary>
    Private Sub CB_Month_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs)
        aktmonth = DateTime.ParseExact(Me.Controls("CB_Month").Text, "MMMM", System.Globalization.CultureInfo.CurrentCulture).Month
        updateForm()
    End Sub
    ''' <summary>
    ''' Takes the chosen year from the combo text and redraws all three blocks.
    ''' </summary>
    Private Sub CB_Year_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs)
        aktyear = Integer.Parse(Me.Controls("CB_Year").Text)
        updateForm()
    End Sub

    Private Sub Btn_Beenden_Click(ByVal sender As Object, ByVal e As EventArgs)
        Me.Close()
    End Sub

    ''' <summary>
    ''' Fits the three grids to their month lengths, sets the month titles, colours day headers red
    ''' for weekends and holidays and finally repaints the bookings; year boundaries are handled for
    ''' January and December selections.
    ''' </summary>
    Public Sub updateForm()
        Dim tage_prev As Integer
        Dim tage_akt As Integer
        Dim tage_next As Integer
        Dim i, j As Integer
        Dim tag As DateTime
        Dim Werktag As Boolean
        Dim Fts(13) As DateTime

        ' Example: March of a leap year gives tage_prev=29, tage_akt=31 and tage_next=30.
        If aktmonth > 1 Then
            tage_prev = DateTime.DaysInMonth(aktyear, aktmonth - 1)
        Else
            tage_prev = DateTime.DaysInMonth(aktyear - 1, 12)
        End If
        tage_akt = DateTime.DaysInMonth(aktyear, aktmonth)
        If aktmonth = 12 Then
            tage_next = DateTime.DaysInMonth(aktyear + 1, 1)
        Else
            tage_next = DateTime.DaysInMonth(aktyear, aktmonth + 1)
        End If
        ' Columns 28..31 are first shown again, because an earlier, shorter month may have hidden
        ' them.
        For i = 27 To 30
            Lbl_Tag_Prev(i).Visible = True
            Lbl_Tag_Akt(i).Visible = True
            Lbl_Tag_Next(i).Visible = True
        Next

        For j = 0 To AnzWohnungen - 1
            For i = 27 To 30
                TB_FeWo_Prev(j * 31 + i).Visible = True
                TB_FeWo_Akt(j * 31 + i).Visible = True
                TB_FeWo_Next(j * 31 + i).Visible = True
            Next
        Next


        ' Hides the columns beyond the month's last day, e.g. 28 days hides indices 28..30 (days
        ' 29..31); a 31-day month leaves the range empty.
        For i = tage_prev To 30
            Lbl_Tag_Prev(i).Visible = False
        Next
        For j = 0 To AnzWohnungen - 1
            For i = tage_prev To 30
                TB_FeWo_Prev(j * 31 + i).Visible = False
            Next
        Next

        For i = tage_akt To 30
            Lbl_Tag_Akt(i).Visible = False
        Next
        For j = 0 To AnzWohnungen - 1
            For i = tage_akt To 30
                TB_FeWo_Akt(j * 31 + i).Visible = False
            Next
        Next

        For i = tage_next To 30
            Lbl_Tag_Next(i).Visible = False
        Next
        For j = 0 To AnzWohnungen - 1
            For i = tage_next To 30
                TB_FeWo_Next(j * 31 + i).Visible = False
            Next
        Next

        ' Titles are fixed German names here, independent of the culture used by the month combo
        ' box.
        Select Case aktmonth
            Case 1
                Me.Controls("Lbl_Monat_Prev").Text = "Dezember"
                Me.Controls("Lbl_Monat_Akt").Text = "Januar"
                Me.Controls("Lbl_Monat_Next").Text = "Februar"
            Case 2
                Me.Controls("Lbl_Monat_Prev").Text = "Januar"
                Me.Controls("Lbl_Monat_Akt").Text = "Februar"
                Me.Controls("Lbl_Monat_Next").Text = "März"
            Case 3
                Me.Controls("Lbl_Monat_Prev").Text = "Februar"
                Me.Controls("Lbl_Monat_Akt").Text = "März"
                Me.Controls("Lbl_Monat_Next").Text = "April"
            Case 4
                Me.Controls("Lbl_Monat_Prev").Text = "März"
                Me.Controls("Lbl_Monat_Akt").Text = "April"
                Me.Controls("Lbl_Monat_Next").Text = "Mai"
            Case 5
                Me.Controls("Lbl_Monat_Prev").Text = "April"
                Me.Controls("Lbl_Monat_Akt").Text = "Mai"
                Me.Controls("Lbl_Monat_Next").Text = "Juni"
            Case 6
                Me.Controls("Lbl_Monat_Prev").Text = "Mai"
                Me.Controls("Lbl_Monat_Akt").Text = "Juni"
                Me.Controls("Lbl_Monat_Next").Text = "Juli"
            Case 7
                Me.Controls("Lbl_Monat_Prev").Text = "Juni"
                Me.Controls("Lbl_Monat_Akt").Text = "Juli"
                Me.Controls("Lbl_Monat_Next").Text = "August"
            Case 8
                Me.Controls("Lbl_Monat_Prev").Text = "Juli"
                Me.Controls("Lbl_Monat_Akt").Text = "August"
                Me.Controls("Lbl_Monat_Next").Text = "September"
            Case 9
                Me.Controls("Lbl_Monat_Prev").Text = "August"
                Me.Controls("Lbl_Monat_Akt").Text = "September"
                Me.Controls("Lbl_Monat_Next").Text = "Oktober"
            Case 10
                Me.Controls("Lbl_Monat_Prev").Text = "September"
                Me.Controls("Lbl_Monat_Akt").Text = "Oktober"
                Me.Controls("Lbl_Monat_Next").Text = "November"
            Case 11
                Me.Controls("Lbl_Monat_Prev").Text = "Oktober"
                Me.Controls("Lbl_Monat_Akt").Text = "November"
                Me.Controls("Lbl_Monat_Next").Text = "Dezember"
            Case 12
                Me.Controls("Lbl_Monat_Prev").Text = "November"
                Me.Controls("Lbl_Monat_Akt").Text = "Dezember"
                Me.Controls("Lbl_Monat_Next").Text = "Januar"
        End Select

        ' For a January selection the top block shows December of the year before, so that year's
        ' holidays are used.
        If aktmonth = 1 Then
            Dim i_year As CFeiertage
            i_year = New CFeiertage(aktyear - 1)
            Fts(0) = i_year.Ostersonntag
            Fts(1) = i_year.Ostermontag
            Fts(2) = i_year.Karfreitag
            Fts(3) = i_year.Pfingstsonntag
            Fts(4) = i_year.Pfingstmontag
            Fts(5) = i_year.Himmelfahrt
            Fts(6) = i_year.Fronleichnam
            Fts(7) = i_year.Aschermittwoch
            ' Fixed-date holidays are built as "dd.MM.yyyy" text and converted in the current
            ' culture, next to the movable ones from CFeiertage.
            Fts(8) = "01.01." & aktyear - 1
            Fts(9) = "01.05." & aktyear - 1
            Fts(10) = "03.10." & aktyear - 1
            Fts(11) = "01.11." & aktyear - 1
            Fts(12) = "25.12." & aktyear - 1
            Fts(13) = "26.12." & aktyear - 1

        Else
            Dim i_year As CFeiertage
            i_year = New CFeiertage(aktyear)
            Fts(0) = i_year.Ostersonntag
            Fts(1) = i_year.Ostermontag
            Fts(2) = i_year.Karfreitag
            Fts(3) = i_year.Pfingstsonntag
            Fts(4) = i_year.Pfingstmontag
            Fts(5) = i_year.Himmelfahrt
            Fts(6) = i_year.Fronleichnam
            Fts(7) = i_year.Aschermittwoch
            Fts(8) = "01.01." & aktyear
            Fts(9) = "01.05." & aktyear
            Fts(10) = "03.10." & aktyear
            Fts(11) = "01.11." & aktyear
            Fts(12) = "25.12." & aktyear
            Fts(13) = "26.12." & aktyear
        End If
        ' Each day is built as date text and compared with every holiday by DateTime equality, so
        ' a match needs identical date and time parts.
        For i = 1 To tage_prev
            If aktmonth > 1 Then
                tag = i & "." & aktmonth - 1 & "." & aktyear
            Else
                tag = i & "." & 12 & "." & aktyear - 1
            End If
            Werktag = True
            For j = 0 To Fts.Length - 1
                If tag = Fts(j) Then
                    Werktag = False
                    Exit For
                End If
            Next

            ' Weekends count as non-working days as well; non-working day headers are red, all
            ' others black.
            If tag.DayOfWeek() = DayOfWeek.Saturday Or tag.DayOfWeek() = DayOfWeek.Sunday Then
                Werktag = False
            End If
            If Werktag = False Then
                Lbl_Tag_Prev(i - 1).ForeColor = System.Drawing.Color.Red
            Else
                Lbl_Tag_Prev(i - 1).ForeColor = System.Drawing.Color.Black
            End If
        Next

        ' The middle block always lies in aktyear, so that year's holidays are loaded again.
        Dim f_year As CFeiertage
        f_year = New CFeiertage(aktyear)
        Fts(0) = f_year.Ostersonntag
        Fts(1) = f_year.Ostermontag
        Fts(2) = f_year.Karfreitag
        Fts(3) = f_year.Pfingstsonntag
        Fts(4) = f_year.Pfingstmontag
        Fts(5) = f_year.Himmelfahrt
        Fts(6) = f_year.Fronleichnam
        Fts(7) = f_year.Aschermittwoch
        Fts(8) = "01.01." & aktyear
        Fts(9) = "01.05." & aktyear
        Fts(10) = "03.10." & aktyear
        Fts(11) = "01.11." & aktyear
        Fts(12) = "25.12." & aktyear
        Fts(13) = "26.12." & aktyear

        For i = 1 To tage_akt
            tag = i & "." & aktmonth & "." & aktyear
            Werktag = True
            For j = 0 To Fts.Length - 1
                If tag = Fts(j) Then
                    Werktag = False
                    Exit For
                End If
            Next

            If tag.DayOfWeek() = DayOfWeek.Saturday Or tag.DayOfWeek() = DayOfWeek.Sunday Then
                Werktag = False
            End If
            If Werktag = False Then
                Lbl_Tag_Akt(i - 1).ForeColor = System.Drawing.Color.Red
            Else
                Lbl_Tag_Akt(i - 1).ForeColor = System.Drawing.Color.Black
            End If
        Next

        ' For a December selection the bottom block shows January of the next year, so that year's
        ' holidays are used.
        If aktmonth = 12 Then
            Dim f2_year As CFeiertage
            f2_year = New CFeiertage(aktyear + 1)
            Fts(0) = f2_year.Ostersonntag
            Fts(1) = f2_year.Ostermontag
            Fts(2) = f2_year.Karfreitag
            Fts(3) = f2_year.Pfingstsonntag
            Fts(4) = f2_year.Pfingstmontag
            Fts(5) = f2_year.Himmelfahrt
            Fts(6) = f2_year.Fronleichnam
            Fts(7) = f2_year.Aschermittwoch
            Fts(8) = "01.01." & aktyear + 1
            Fts(9) = "01.05." & aktyear + 1
            Fts(10) = "03.10." & aktyear + 1
            Fts(11) = "01.11." & aktyear + 1
            Fts(12) = "25.12." & aktyear + 1
            Fts(13) = "26.12." & aktyear + 1


        Else
            Dim f2_year As CFeiertage
            f2_year = New CFeiertage(aktyear)
            Fts(0) = f2_year.Ostersonntag
            Fts(1) = f2_year.Ostermontag
            Fts(2) = f2_year.Karfreitag
            Fts(3) = f2_year.Pfingstsonntag
            Fts(4) = f2_year.Pfingstmontag
            Fts(5) = f2_year.Himmelfahrt
            Fts(6) = f2_year.Fronleichnam
            Fts(7) = f2_year.Aschermittwoch
            Fts(8) = "01.01." & aktyear
            Fts(9) = "01.05." & aktyear
            Fts(10) = "03.10." & aktyear
            Fts(11) = "01.11." & aktyear
            Fts(12) = "25.12." & aktyear
            Fts(13) = "26.12." & aktyear
        End If
        ' The bottom block's dates roll into January of aktyear+1 when December is selected.
        For i = 1 To tage_next
            If aktmonth < 12 Then
                tag = i & "." & aktmonth + 1 & "." & aktyear
            Else
                tag = i & "." & 1 & "." & aktyear + 1
            End If
            Werktag = True
            For j = 0 To Fts.Length - 1
                If tag = Fts(j) Then
                    Werktag = False
                    Exit For
                End If
            Next

            If tag.DayOfWeek() = DayOfWeek.Saturday Or tag.DayOfWeek() = DayOfWeek.Sunday Then
                Werktag = False
            End If
            If Werktag = False Then
                Lbl_Tag_Next(i - 1).ForeColor = System.Drawing.Color.Red
            Else
                Lbl_Tag_Next(i - 1).ForeColor = System.Drawing.Color.Black
            End If
        Next

        ' Runs last so the booking colours are drawn after the day count and header colours of the
        ' newly selected months are in place.
        markBuchungen()
    End Sub

    ''' <summary>
    ''' Shows the print-start dialog, then copies its choices (printer, copies, preview) and the
    ''' arguments into a classMyPrint object and prints DokumentName; returns False when the dialog
    ''' is cancelled and True once Print has returned.
    ''' </summary>
    Public Function Drucken(ByVal HeaderText As String, ByVal DatumYesNo As Boolean, ByVal LogoYesNo As Boolean, ByVal KommentarYesNo As Boolean, ByVal FusszeileYesNo As Boolean, ByVal DokumentName As String, ByVal printNamenYesNo As Boolean, ByVal Jahr As Integer, ByVal Halbjahr As Integer, ByVal PageYesNo As Boolean, ByVal HeaderYesNo As Boolean, ByVal sql As String, ByVal smallMargins As Boolean, ByVal landscape As Boolean) As Boolean
        Dim myPrint As New classMyPrint

        Drucken = False
        Using MyForm_PrintStart As New Form_PrintStart

            With MyForm_PrintStart
                .FormularName = "Drucken"
                .PrinterName = Nothing
                .Copies = 1

                .ShowDialog()
                ' Leaving here disposes the dialog through Using, and the function returns the
                ' False set above.
                If .Cancel Then Exit Function
                myPrint.smallMargins = smallMargins
                myPrint.Landscape = landscape
                myPrint.Copies = .Copies
                myPrint.Preview = .Preview

                myPrint.PrinterName = .PrinterName
                myPrint.HeaderText = HeaderText

                ' Date printed on the list is today in dd.MM.yyyy form.
                myPrint.ListDate = Today.ToString("dd.MM.yyyy")
                myPrint.DateYesNo = DatumYesNo
                myPrint.HeaderYesNo = HeaderYesNo
                myPrint.FooterText = "Ferienwohnungsplaner    www.fewo-planer.example"
                myPrint.SecondHeaderText = ""
                myPrint.DateFormat = "dd.MM.yyyy HH:mm"
                myPrint.PageNoAlignCenter = False
                myPrint.PageNo = PageYesNo
                myPrint.KommentarYesNo = KommentarYesNo
                myPrint.Logo = LogoYesNo
                myPrint.footer = FusszeileYesNo
                ' The footer flag also decides whether the print date appears.
                myPrint.Printdate = FusszeileYesNo
                myPrint.FontHeader = New System.Drawing.Font("Arial", 16, FontStyle.Bold Or FontStyle.Italic)
                myPrint.sqlString = sql
                myPrint.Jahr = Jahr
                myPrint.Halbjahr = Halbjahr
                myPrint.PrintNamen = printNamenYesNo

                myPrint.Print(DokumentName, Nothing)


                Drucken = True
            End With
        End Using
        ' Lets pending window messages, such as repaints after the dialog closed, be processed.
        Application.DoEvents()

    End Function

    ''' <summary>
    ''' MACs(0) stays an empty placeholder and each non-loopback, non-tunnel adapter is appended
    ''' from index 1, so the return value is the adapter count; e.g. two network adapters and one
    ''' loopback give MACs(1), MACs(2) and a result of 2. PhysicalAddress.ToString yields uppercase
    ''' hex digits without separators, which is the form the license text must contain.
    ''' </summary>
    Public Function getMAC() As Integer
        ReDim MACs(0)
        For Each oNetwork As NetworkInterface In
            NetworkInterface.GetAllNetworkInterfaces
            If oNetwork.NetworkInterfaceType <> NetworkInterfaceType.Loopback _
        AndAlso oNetwork.NetworkInterfaceType <> NetworkInterfaceType.Tunnel Then
                ReDim Preserve MACs(UBound(MACs) + 1)
                MACs(UBound(MACs)) = oNetwork.GetPhysicalAddress.ToString
                strMacAdr = MACs(UBound(MACs))
            End If
            oNetwork = Nothing
        Next
        Return UBound(MACs)
    End Function

    '*************************************************************** 
    '   Geschützte Entschlüsseln Prozedur  (Rijndael) 
    '   Als Parameter wird ein byte - Array übergeben  
    '*************************************************************** 
    Public Function Entschluesseln(ByVal encdata() As Byte) As String
        'Rijndael-Klasse instanzieren 
        Dim myRijndael As New RijndaelManaged
        ' The first 16 bytes of the data are the IV, matching the 128-bit block size of
        ' RijndaelManaged's default settings and the layout written by Verschluesseln.
        Dim saltsize As Integer = 16
        Dim Passphrase As String = "LICENSE_PASSPHRASE_PLACEHOLDER"

        'Wir erzeugen aus der normalen Komfortversion (Passphrase) 
        'einen sichereren Schlüssel 
        Dim md5 As New MD5CryptoServiceProvider
        ' The key is the 16-byte MD5 hash of the passphrase, so Verschluesseln and Entschluesseln
        ' derive the same key from the same text.
        Dim Key() As Byte = md5.ComputeHash(Encoding.UTF8.GetBytes(Passphrase))
        md5.Clear()

        'Stream instanzieren, in den die verschlüsselten Daten übergeben werden. 
        Dim ms As New IO.MemoryStream(encdata)

        'IV wird aus den verschlüsselten Daten ausgelesen 
        Dim iv(15) As Byte
        ' Reading the IV leaves the stream positioned at byte 16, so the CryptoStream sees only
        ' the ciphertext.
        ms.Read(iv, 0, saltsize)

        'Parameter für die Instanz setzen 
        myRijndael.IV = iv
        myRijndael.Key = Key


        'Entschlüsselung vornehmen 
        Dim cs As New CryptoStream(ms, myRijndael.CreateDecryptor, CryptoStreamMode.Read)

        'Rückgabe initialisieren, um die endgültige Länge zu speichern 
        Dim decdata(CInt(ms.Length() - saltsize)) As Byte
        ' The buffer is sized from the ciphertext length; decLength counts the plaintext bytes
        ' actually returned after padding is removed, and only those are decoded. A wrong key or
        ' damaged data raises a cryptographic exception, which the caller in Load turns into
        ' program exit.
        Dim decLength As Integer = cs.Read(decdata, 0, decdata.Length)

        Entschluesseln = System.Text.Encoding.UTF8.GetString(decdata, 0, decLength)

        cs.Close()
        myRijndael.Clear()

    End Function

    '*************************************************************** 
    '   Geschützte Verschlüsseln Funktion  (Rijndael) 
    '   Inkl. Vektor im Outputstream 
    '   Als Parameter wird ein String übergeben 
    '*************************************************************** 
    Public Function Verschluesseln(ByVal Quelltext As String) As String
        ' Rijndael-Klasse instanzieren 
        Dim myRijndael As New RijndaelManaged
        ' Output is Base64 of the IV followed by the ciphertext, the format Entschluesseln and the
        ' license check in Load expect.
        Verschluesseln = ""

        'Wir erzeugen aus der normalen Komfortversion (Passphrase) 
        'einen sichereren Schlüssel 
        Dim Passphrase As String = "LICENSE_PASSPHRASE_PLACEHOLDER"
        Dim md5 As New MD5CryptoServiceProvider
        Dim Key() As Byte = md5.ComputeHash(Encoding.UTF8.GetBytes(Passphrase))
        md5.Clear()


        'IV generieren und als Bytearray zurückgeben 
        myRijndael.Key = Key
        ' A fresh IV is generated on every call, so encrypting the same text twice gives different
        ' output.
        myRijndael.GenerateIV()
        Dim IV() As Byte = myRijndael.IV

        'Erstelle einen MemoryStream um die verschlüsselten Daten anzusammeln 
        Dim ms As New IO.MemoryStream

        'Speichere IV in diesem Stream 
        ms.Write(IV, 0, IV.Length)

        Dim cs As New CryptoStream(ms, myRijndael.CreateEncryptor, CryptoStreamMode.Write)

        ' Wir erzeugen ein byte-array aus dem Ausgangstext 
        Dim bytData() As Byte = System.Text.Encoding.UTF8.GetBytes(Quelltext)

        'Verschlüsseln 
        cs.Write(bytData, 0, bytData.Length)
        ' Writes the padded final block into ms; without it the last block would be missing from
        ' ms.ToArray.
        cs.FlushFinalBlock()


        Verschluesseln = Convert.ToBase64String(ms.ToArray)

        Dim Length As Integer = Quelltext.Length

        cs.Close()
        myRijndael.Clear()

    End Function

    Private Sub InfoToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles InfoToolStripMenuItem.Click
        ' Each menu item opens its form modally, so this form waits until that dialog is closed.
        Form_info.ShowDialog()
    End Sub


    Private Sub MnuRegister_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MnuRegister.Click
        Form_Regist.ShowDialog()
    End Sub

    ''' <summary>
    ''' Overwrites the license in appData with the chosen file and ends the program, because the
    ''' license is only checked in Load.
    ''' </summary>
    Private Sub LizenzdateiLadenToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Mnu_LoadLicense.Click
        Dim openDialog = New OpenFileDialog
        openDialog.Filter = "FeWoPlaner (*.dat)|*.dat| Alle Dateien (*.*)|*.*"
        openDialog.Title = "Lizenzdatei auswählen"
        If openDialog.ShowDialog() = DialogResult.OK AndAlso
             File.Exists(openDialog.FileName) = True Then
            FileCopy(openDialog.FileName, appData & "\license.dat")
            MsgBox("Programm muss neu gestartet werden!", MsgBoxStyle.Exclamation, "Neustart")
            End
        End If

    End Sub

    Private Sub BeendenToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Mnu_beenden.Click
        Me.Close()
    End Sub

    Private Sub DatenbankLadenToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Mnu_LoadDatabase.Click
        Dim Antwort As MsgBoxResult
        Dim openDialog = New OpenFileDialog
        openDialog.Filter = "FeWoPlaner (*.fre)|*.fre| Alle Dateien (*.*)|*.*"
        openDialog.Title = "Datenbank auswählen"

        If openDialog.ShowDialog() = DialogResult.OK AndAlso
            File.Exists(openDialog.FileName) = True Then

            ' DefaultButton2 makes "No" the default answer, so pressing Enter keeps the current
            ' database.
            Antwort = MsgBox("Soll die aktuelle Datenbank" & vbCrLf & " überschrieben werden?", MsgBoxStyle.YesNo Or MsgBoxStyle.Question Or MsgBoxStyle.DefaultButton2, "Datenbank ändern")

            If Antwort = MsgBoxResult.No Then
                Exit Sub
            Else

                ' Overwrites the working database in appData and ends the program, as the message
                ' asks the user to start it again.
                FileCopy(openDialog.FileName, appData & "\db.fre")
                MsgBox("Programm muss neu gestartet werden!", MsgBoxStyle.Exclamation, "Neustart")
                End

            End If

        End If

    End Sub

    Private Sub GästeToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Mnu_Gaeste.Click
        Form_Gaeste.ShowDialog()
    End Sub
    Private Sub StammdatenToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles StammdatenToolStripMenuItem1.Click
        Form_Stamm.ShowDialog()
    End Sub
    Private Sub WohnungNamenToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles WohnungNamenToolStripMenuItem.Click
        Form_FeWoNamen.ShowDialog()
    End Sub
    Private Sub DatenbankSichernToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Mnu_SaveDatabase.Click
        Dim saveDialog = New SaveFileDialog
        saveDialog.Filter = "FeWoPlaner (*.fre)|*.fre| Alle Dateien (*.*)|*.*"
        saveDialog.Title = "Speicherort auswählen"
        Dim sicherungdatum As String
        ' The proposed backup name carries today's date, e.g. FeWo_dd_MM_yyyy.fre, and the working
        ' database file is copied there.
        sicherungdatum = Today.ToString("dd_MM_yyyy")

        saveDialog.FileName = "FeWo_" & sicherungdatum & ".fre"
        If saveDialog.ShowDialog() = DialogResult.OK Then
            FileCopy(appData & "\db.fre", saveDialog.FileName)
        End If

    End Sub
    ''' <summary>
    ''' Invoice, booking confirmation and the bookings menu all open the same booking selection
    ''' dialog.
    ''' </summary>
    Private Sub Mnu_Rechnung_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Mnu_Rechnung.Click
        Form_SelBuchung.ShowDialog()
    End Sub
    Private Sub Mnu_BuchungBest_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Mnu_BuchungBest.Click
        Form_SelBuchung.ShowDialog()
    End Sub
    ''' <summary>
    ''' Templates are stored under fixed names in appData (Rechnung.dotx,
    ''' Reservierungsbestaetigung.dotx, Angebot.dotx), each load replacing the previous file of that
    ''' name.
    ''' </summary>
    Private Sub RechnungsvorlageLadenToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Mnu_RechnungsvorlageLaden.Click
        Dim ladedateipfad As String
        Dim openDialog = New OpenFileDialog
        openDialog.Filter = "FeWoPlaner (*.dotx)|*.dotx| Alle Dateien (*.*)|*.*"
        openDialog.Title = "Rechnungsvorlage auswählen"
        If openDialog.ShowDialog() = DialogResult.OK AndAlso File.Exists(openDialog.FileName) = True Then
            ladedateipfad = openDialog.FileName
            FileCopy(ladedateipfad, appData & "\Rechnung.dotx")

        End If
    End Sub
    Private Sub ReservierungsvorlageToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Mnu_Reservierungsvorlage.Click
        Dim ladedateipfad As String
        Dim openDialog = New OpenFileDialog
        openDialog.Filter = "FeWoPlaner (*.dotx)|*.dotx| Alle Dateien (*.*)|*.*"
        openDialog.Title = "Reservierungsvorlage auswählen"
        If openDialog.ShowDialog() = DialogResult.OK AndAlso File.Exists(openDialog.FileName) = True Then
            ladedateipfad = openDialog.FileName
            FileCopy(ladedateipfad, appData & "\Reservierungsbestaetigung.dotx")
        End If
    End Sub
    Private Sub AngebotsvorlageLadenToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Mnu_AngebotsvorlageLaden.Click
        Dim ladedateipfad As String
        Dim openDialog = New OpenFileDialog
        openDialog.Filter = "FeWoPlaner (*.dotx)|*.dotx| Alle Dateien (*.*)|*.*"
        openDialog.Title = "Angebotsvorlage auswählen"
        If openDialog.ShowDialog() = DialogResult.OK AndAlso File.Exists(openDialog.FileName) = True Then
            ladedateipfad = openDialog.FileName
            FileCopy(ladedateipfad, appData & "\Angebot.dotx")
        End If
    End Sub
#Region "Menu Buchungen "
    Private Sub Mnu_Buchungen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Mnu_Buchungen.Click
        Form_SelBuchung.ShowDialog()
    End Sub
    Private Sub Mnu_NewBooking_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Form_NeueBuchung.ShowDialog()
    End Sub
#End Region
#Region "Menu Druck "
    Private Sub Mnu_PrintBooking_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Mnu_PrintBooking.Click
        Form_PrintBooking.ShowDialog()
    End Sub
#End Region
    Private Sub AngebotToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Mnu_Angebot.Click
        Form_Anfrage.ShowDialog()
    End Sub

End Class
