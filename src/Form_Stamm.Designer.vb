<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Form_Stamm
    Inherits System.Windows.Forms.Form

    'Das Formular überschreibt den Löschvorgang, um die Komponentenliste zu bereinigen.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Wird vom Windows Form-Designer benötigt.
    Private components As System.ComponentModel.IContainer

    'Hinweis: Die folgende Prozedur ist für den Windows Form-Designer erforderlich.
    'Das Bearbeiten ist mit dem Windows Form-Designer möglich.  
    'Das Bearbeiten mit dem Code-Editor ist nicht möglich.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Form_Stamm))
        Me.Lbl_header = New System.Windows.Forms.Label()
        Me.Lbl_Name = New System.Windows.Forms.Label()
        Me.Lbl_Plz = New System.Windows.Forms.Label()
        Me.Lbl_Strasse = New System.Windows.Forms.Label()
        Me.Lbl_Ort = New System.Windows.Forms.Label()
        Me.Lbl_Vorname = New System.Windows.Forms.Label()
        Me.TB_Name = New System.Windows.Forms.TextBox()
        Me.TB_Vorname = New System.Windows.Forms.TextBox()
        Me.TB_Strasse = New System.Windows.Forms.TextBox()
        Me.TB_Plz = New System.Windows.Forms.TextBox()
        Me.TB_Ort = New System.Windows.Forms.TextBox()
        Me.Lbl_AnzahlFeWo = New System.Windows.Forms.Label()
        Me.TB_AnzahlFeWo = New System.Windows.Forms.TextBox()
        Me.Lbl_Komm1 = New System.Windows.Forms.Label()
        Me.Lbl_PreisHdr = New System.Windows.Forms.Label()
        Me.Lbl_Preis = New System.Windows.Forms.Label()
        Me.RB_pP = New System.Windows.Forms.RadioButton()
        Me.RB_pW = New System.Windows.Forms.RadioButton()
        Me.TB_PEH1 = New System.Windows.Forms.TextBox()
        Me.TB_PEH3 = New System.Windows.Forms.TextBox()
        Me.TB_PEH2 = New System.Windows.Forms.TextBox()
        Me.TB_PKH2 = New System.Windows.Forms.TextBox()
        Me.TB_PKH3 = New System.Windows.Forms.TextBox()
        Me.TB_PKH1 = New System.Windows.Forms.TextBox()
        Me.Lbl_Erw1 = New System.Windows.Forms.Label()
        Me.Lbl_Kind1 = New System.Windows.Forms.Label()
        Me.GrBox_Haupt = New System.Windows.Forms.GroupBox()
        Me.Lbl_Kind2 = New System.Windows.Forms.Label()
        Me.Lbl_Erw2 = New System.Windows.Forms.Label()
        Me.TB_PKN2 = New System.Windows.Forms.TextBox()
        Me.TB_PKN3 = New System.Windows.Forms.TextBox()
        Me.TB_PKN1 = New System.Windows.Forms.TextBox()
        Me.TB_PEN2 = New System.Windows.Forms.TextBox()
        Me.TB_PEN3 = New System.Windows.Forms.TextBox()
        Me.TB_PEN1 = New System.Windows.Forms.TextBox()
        Me.GrBox_Neben = New System.Windows.Forms.GroupBox()
        Me.Lbl_Kat1 = New System.Windows.Forms.Label()
        Me.Lbl_Kat2 = New System.Windows.Forms.Label()
        Me.TB_KurK = New System.Windows.Forms.TextBox()
        Me.TB_Rein = New System.Windows.Forms.TextBox()
        Me.TB_KurE = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Lbl_End = New System.Windows.Forms.Label()
        Me.Lbl_Kur = New System.Windows.Forms.Label()
        Me.Lbl_Kat3 = New System.Windows.Forms.Label()
        Me.Lbl_Hdr_Saison = New System.Windows.Forms.Label()
        Me.DTP_Beginn = New System.Windows.Forms.DateTimePicker()
        Me.DTP_Ende = New System.Windows.Forms.DateTimePicker()
        Me.Lbl_von = New System.Windows.Forms.Label()
        Me.Lbl_bis = New System.Windows.Forms.Label()
        Me.Btn_Cancel = New System.Windows.Forms.Button()
        Me.Btn_Save = New System.Windows.Forms.Button()
        Me.Lbl_Bettzeug = New System.Windows.Forms.Label()
        Me.TB_Bettzeug = New System.Windows.Forms.TextBox()
        Me.GrBox_Haupt.SuspendLayout()
        Me.GrBox_Neben.SuspendLayout()
        Me.SuspendLayout()
        '
        'Lbl_header
        '
        Me.Lbl_header.AutoSize = True
        Me.Lbl_header.Font = New System.Drawing.Font("Segoe UI Semibold", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Lbl_header.ForeColor = System.Drawing.SystemColors.HotTrack
        Me.Lbl_header.Location = New System.Drawing.Point(88, 8)
        Me.Lbl_header.Name = "Lbl_header"
        Me.Lbl_header.Size = New System.Drawing.Size(135, 30)
        Me.Lbl_header.TabIndex = 16
        Me.Lbl_header.Text = "Stammdaten"
        '
        'Lbl_Name
        '
        Me.Lbl_Name.AutoSize = True
        Me.Lbl_Name.Location = New System.Drawing.Point(16, 56)
        Me.Lbl_Name.Name = "Lbl_Name"
        Me.Lbl_Name.Size = New System.Drawing.Size(39, 13)
        Me.Lbl_Name.TabIndex = 17
        Me.Lbl_Name.Text = "Name:"
        '
        'Lbl_Plz
        '
        Me.Lbl_Plz.AutoSize = True
        Me.Lbl_Plz.Location = New System.Drawing.Point(16, 139)
        Me.Lbl_Plz.Name = "Lbl_Plz"
        Me.Lbl_Plz.Size = New System.Drawing.Size(24, 13)
        Me.Lbl_Plz.TabIndex = 20
        Me.Lbl_Plz.Text = "Plz:"
        '
        'Lbl_Strasse
        '
        Me.Lbl_Strasse.AutoSize = True
        Me.Lbl_Strasse.Location = New System.Drawing.Point(16, 111)
        Me.Lbl_Strasse.Name = "Lbl_Strasse"
        Me.Lbl_Strasse.Size = New System.Drawing.Size(42, 13)
        Me.Lbl_Strasse.TabIndex = 19
        Me.Lbl_Strasse.Text = "Straße:"
        '
        'Lbl_Ort
        '
        Me.Lbl_Ort.AutoSize = True
        Me.Lbl_Ort.Location = New System.Drawing.Point(114, 139)
        Me.Lbl_Ort.Name = "Lbl_Ort"
        Me.Lbl_Ort.Size = New System.Drawing.Size(27, 13)
        Me.Lbl_Ort.TabIndex = 21
        Me.Lbl_Ort.Text = "Ort:"
        '
        'Lbl_Vorname
        '
        Me.Lbl_Vorname.AutoSize = True
        Me.Lbl_Vorname.Location = New System.Drawing.Point(16, 83)
        Me.Lbl_Vorname.Name = "Lbl_Vorname"
        Me.Lbl_Vorname.Size = New System.Drawing.Size(55, 13)
        Me.Lbl_Vorname.TabIndex = 18
        Me.Lbl_Vorname.Text = "Vorname:"
        '
        'TB_Name
        '
        Me.TB_Name.Location = New System.Drawing.Point(80, 53)
        Me.TB_Name.MaxLength = 25
        Me.TB_Name.Name = "TB_Name"
        Me.TB_Name.Size = New System.Drawing.Size(143, 22)
        Me.TB_Name.TabIndex = 0
        '
        'TB_Vorname
        '
        Me.TB_Vorname.Location = New System.Drawing.Point(80, 80)
        Me.TB_Vorname.MaxLength = 25
        Me.TB_Vorname.Name = "TB_Vorname"
        Me.TB_Vorname.Size = New System.Drawing.Size(143, 22)
        Me.TB_Vorname.TabIndex = 1
        '
        'TB_Strasse
        '
        Me.TB_Strasse.Location = New System.Drawing.Point(80, 108)
        Me.TB_Strasse.MaxLength = 25
        Me.TB_Strasse.Name = "TB_Strasse"
        Me.TB_Strasse.Size = New System.Drawing.Size(143, 22)
        Me.TB_Strasse.TabIndex = 2
        '
        'TB_Plz
        '
        Me.TB_Plz.Location = New System.Drawing.Point(48, 136)
        Me.TB_Plz.MaxLength = 7
        Me.TB_Plz.Name = "TB_Plz"
        Me.TB_Plz.Size = New System.Drawing.Size(49, 22)
        Me.TB_Plz.TabIndex = 3
        '
        'TB_Ort
        '
        Me.TB_Ort.Location = New System.Drawing.Point(147, 136)
        Me.TB_Ort.MaxLength = 25
        Me.TB_Ort.Name = "TB_Ort"
        Me.TB_Ort.Size = New System.Drawing.Size(152, 22)
        Me.TB_Ort.TabIndex = 4
        '
        'Lbl_AnzahlFeWo
        '
        Me.Lbl_AnzahlFeWo.AutoSize = True
        Me.Lbl_AnzahlFeWo.Location = New System.Drawing.Point(16, 179)
        Me.Lbl_AnzahlFeWo.Name = "Lbl_AnzahlFeWo"
        Me.Lbl_AnzahlFeWo.Size = New System.Drawing.Size(144, 13)
        Me.Lbl_AnzahlFeWo.TabIndex = 22
        Me.Lbl_AnzahlFeWo.Text = "Anzahl Ferienwohnungen:"
        '
        'TB_AnzahlFeWo
        '
        Me.TB_AnzahlFeWo.Location = New System.Drawing.Point(165, 176)
        Me.TB_AnzahlFeWo.MaxLength = 2
        Me.TB_AnzahlFeWo.Name = "TB_AnzahlFeWo"
        Me.TB_AnzahlFeWo.Size = New System.Drawing.Size(24, 22)
        Me.TB_AnzahlFeWo.TabIndex = 5
        '
        'Lbl_Komm1
        '
        Me.Lbl_Komm1.AutoSize = True
        Me.Lbl_Komm1.Location = New System.Drawing.Point(195, 179)
        Me.Lbl_Komm1.Name = "Lbl_Komm1"
        Me.Lbl_Komm1.Size = New System.Drawing.Size(51, 13)
        Me.Lbl_Komm1.TabIndex = 23
        Me.Lbl_Komm1.Text = "(max. 10)"
        '
        'Lbl_PreisHdr
        '
        Me.Lbl_PreisHdr.AutoSize = True
        Me.Lbl_PreisHdr.Font = New System.Drawing.Font("Segoe UI Semibold", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Lbl_PreisHdr.ForeColor = System.Drawing.SystemColors.HotTrack
        Me.Lbl_PreisHdr.Location = New System.Drawing.Point(114, 219)
        Me.Lbl_PreisHdr.Name = "Lbl_PreisHdr"
        Me.Lbl_PreisHdr.Size = New System.Drawing.Size(78, 17)
        Me.Lbl_PreisHdr.TabIndex = 24
        Me.Lbl_PreisHdr.Text = "Preise (in €)"
        '
        'Lbl_Preis
        '
        Me.Lbl_Preis.AutoSize = True
        Me.Lbl_Preis.Location = New System.Drawing.Point(16, 250)
        Me.Lbl_Preis.Name = "Lbl_Preis"
        Me.Lbl_Preis.Size = New System.Drawing.Size(34, 13)
        Me.Lbl_Preis.TabIndex = 25
        Me.Lbl_Preis.Text = "Preis:"
        '
        'RB_pP
        '
        Me.RB_pP.AutoSize = True
        Me.RB_pP.Checked = True
        Me.RB_pP.Location = New System.Drawing.Point(80, 248)
        Me.RB_pP.Name = "RB_pP"
        Me.RB_pP.Size = New System.Drawing.Size(81, 17)
        Me.RB_pP.TabIndex = 6
        Me.RB_pP.TabStop = True
        Me.RB_pP.Text = "pro Person"
        Me.RB_pP.UseVisualStyleBackColor = True
        '
        'RB_pW
        '
        Me.RB_pW.AutoSize = True
        Me.RB_pW.Location = New System.Drawing.Point(180, 248)
        Me.RB_pW.Name = "RB_pW"
        Me.RB_pW.Size = New System.Drawing.Size(99, 17)
        Me.RB_pW.TabIndex = 7
        Me.RB_pW.Text = "pro Wohnung"
        Me.RB_pW.UseVisualStyleBackColor = True
        '
        'TB_PEH1
        '
        Me.TB_PEH1.Location = New System.Drawing.Point(8, 39)
        Me.TB_PEH1.MaxLength = 5
        Me.TB_PEH1.Name = "TB_PEH1"
        Me.TB_PEH1.Size = New System.Drawing.Size(33, 22)
        Me.TB_PEH1.TabIndex = 0
        '
        'TB_PEH3
        '
        Me.TB_PEH3.Location = New System.Drawing.Point(8, 95)
        Me.TB_PEH3.MaxLength = 5
        Me.TB_PEH3.Name = "TB_PEH3"
        Me.TB_PEH3.Size = New System.Drawing.Size(33, 22)
        Me.TB_PEH3.TabIndex = 2
        '
        'TB_PEH2
        '
        Me.TB_PEH2.Location = New System.Drawing.Point(8, 67)
        Me.TB_PEH2.MaxLength = 5
        Me.TB_PEH2.Name = "TB_PEH2"
        Me.TB_PEH2.Size = New System.Drawing.Size(33, 22)
        Me.TB_PEH2.TabIndex = 1
        '
        'TB_PKH2
        '
        Me.TB_PKH2.Location = New System.Drawing.Point(50, 67)
        Me.TB_PKH2.MaxLength = 5
        Me.TB_PKH2.Name = "TB_PKH2"
        Me.TB_PKH2.Size = New System.Drawing.Size(33, 22)
        Me.TB_PKH2.TabIndex = 4
        '
        'TB_PKH3
        '
        Me.TB_PKH3.Location = New System.Drawing.Point(50, 95)
        Me.TB_PKH3.MaxLength = 5
        Me.TB_PKH3.Name = "TB_PKH3"
        Me.TB_PKH3.Size = New System.Drawing.Size(33, 22)
        Me.TB_PKH3.TabIndex = 5
        '
        'TB_PKH1
        '
        Me.TB_PKH1.Location = New System.Drawing.Point(50, 39)
        Me.TB_PKH1.MaxLength = 5
        Me.TB_PKH1.Name = "TB_PKH1"
        Me.TB_PKH1.Size = New System.Drawing.Size(33, 22)
        Me.TB_PKH1.TabIndex = 3
        '
        'Lbl_Erw1
        '
        Me.Lbl_Erw1.AutoSize = True
        Me.Lbl_Erw1.Location = New System.Drawing.Point(12, 23)
        Me.Lbl_Erw1.Name = "Lbl_Erw1"
        Me.Lbl_Erw1.Size = New System.Drawing.Size(29, 13)
        Me.Lbl_Erw1.TabIndex = 6
        Me.Lbl_Erw1.Text = "Erw."
        '
        'Lbl_Kind1
        '
        Me.Lbl_Kind1.AutoSize = True
        Me.Lbl_Kind1.Location = New System.Drawing.Point(45, 23)
        Me.Lbl_Kind1.Name = "Lbl_Kind1"
        Me.Lbl_Kind1.Size = New System.Drawing.Size(30, 13)
        Me.Lbl_Kind1.TabIndex = 7
        Me.Lbl_Kind1.Text = "Kind"
        '
        'GrBox_Haupt
        '
        Me.GrBox_Haupt.Controls.Add(Me.Lbl_Kind1)
        Me.GrBox_Haupt.Controls.Add(Me.Lbl_Erw1)
        Me.GrBox_Haupt.Controls.Add(Me.TB_PKH2)
        Me.GrBox_Haupt.Controls.Add(Me.TB_PKH3)
        Me.GrBox_Haupt.Controls.Add(Me.TB_PKH1)
        Me.GrBox_Haupt.Controls.Add(Me.TB_PEH2)
        Me.GrBox_Haupt.Controls.Add(Me.TB_PEH3)
        Me.GrBox_Haupt.Controls.Add(Me.TB_PEH1)
        Me.GrBox_Haupt.Location = New System.Drawing.Point(96, 283)
        Me.GrBox_Haupt.Name = "GrBox_Haupt"
        Me.GrBox_Haupt.Size = New System.Drawing.Size(93, 128)
        Me.GrBox_Haupt.TabIndex = 26
        Me.GrBox_Haupt.TabStop = False
        Me.GrBox_Haupt.Text = "Hauptsaison"
        '
        'Lbl_Kind2
        '
        Me.Lbl_Kind2.AutoSize = True
        Me.Lbl_Kind2.Location = New System.Drawing.Point(45, 23)
        Me.Lbl_Kind2.Name = "Lbl_Kind2"
        Me.Lbl_Kind2.Size = New System.Drawing.Size(30, 13)
        Me.Lbl_Kind2.TabIndex = 7
        Me.Lbl_Kind2.Text = "Kind"
        '
        'Lbl_Erw2
        '
        Me.Lbl_Erw2.AutoSize = True
        Me.Lbl_Erw2.Location = New System.Drawing.Point(12, 23)
        Me.Lbl_Erw2.Name = "Lbl_Erw2"
        Me.Lbl_Erw2.Size = New System.Drawing.Size(29, 13)
        Me.Lbl_Erw2.TabIndex = 6
        Me.Lbl_Erw2.Text = "Erw."
        '
        'TB_PKN2
        '
        Me.TB_PKN2.Location = New System.Drawing.Point(50, 67)
        Me.TB_PKN2.MaxLength = 5
        Me.TB_PKN2.Name = "TB_PKN2"
        Me.TB_PKN2.Size = New System.Drawing.Size(33, 22)
        Me.TB_PKN2.TabIndex = 4
        '
        'TB_PKN3
        '
        Me.TB_PKN3.Location = New System.Drawing.Point(50, 95)
        Me.TB_PKN3.MaxLength = 5
        Me.TB_PKN3.Name = "TB_PKN3"
        Me.TB_PKN3.Size = New System.Drawing.Size(33, 22)
        Me.TB_PKN3.TabIndex = 5
        '
        'TB_PKN1
        '
        Me.TB_PKN1.Location = New System.Drawing.Point(50, 39)
        Me.TB_PKN1.MaxLength = 5
        Me.TB_PKN1.Name = "TB_PKN1"
        Me.TB_PKN1.Size = New System.Drawing.Size(33, 22)
        Me.TB_PKN1.TabIndex = 3
        '
        'TB_PEN2
        '
        Me.TB_PEN2.Location = New System.Drawing.Point(8, 67)
        Me.TB_PEN2.MaxLength = 5
        Me.TB_PEN2.Name = "TB_PEN2"
        Me.TB_PEN2.Size = New System.Drawing.Size(33, 22)
        Me.TB_PEN2.TabIndex = 1
        '
        'TB_PEN3
        '
        Me.TB_PEN3.Location = New System.Drawing.Point(8, 95)
        Me.TB_PEN3.MaxLength = 5
        Me.TB_PEN3.Name = "TB_PEN3"
        Me.TB_PEN3.Size = New System.Drawing.Size(33, 22)
        Me.TB_PEN3.TabIndex = 2
        '
        'TB_PEN1
        '
        Me.TB_PEN1.Location = New System.Drawing.Point(8, 39)
        Me.TB_PEN1.MaxLength = 5
        Me.TB_PEN1.Name = "TB_PEN1"
        Me.TB_PEN1.Size = New System.Drawing.Size(33, 22)
        Me.TB_PEN1.TabIndex = 0
        '
        'GrBox_Neben
        '
        Me.GrBox_Neben.Controls.Add(Me.Lbl_Kind2)
        Me.GrBox_Neben.Controls.Add(Me.Lbl_Erw2)
        Me.GrBox_Neben.Controls.Add(Me.TB_PKN2)
        Me.GrBox_Neben.Controls.Add(Me.TB_PKN3)
        Me.GrBox_Neben.Controls.Add(Me.TB_PKN1)
        Me.GrBox_Neben.Controls.Add(Me.TB_PEN2)
        Me.GrBox_Neben.Controls.Add(Me.TB_PEN3)
        Me.GrBox_Neben.Controls.Add(Me.TB_PEN1)
        Me.GrBox_Neben.Location = New System.Drawing.Point(206, 283)
        Me.GrBox_Neben.Name = "GrBox_Neben"
        Me.GrBox_Neben.Size = New System.Drawing.Size(93, 128)
        Me.GrBox_Neben.TabIndex = 27
        Me.GrBox_Neben.TabStop = False
        Me.GrBox_Neben.Text = "Nebensaison"
        '
        'Lbl_Kat1
        '
        Me.Lbl_Kat1.AutoSize = True
        Me.Lbl_Kat1.Location = New System.Drawing.Point(16, 325)
        Me.Lbl_Kat1.Name = "Lbl_Kat1"
        Me.Lbl_Kat1.Size = New System.Drawing.Size(65, 13)
        Me.Lbl_Kat1.TabIndex = 28
        Me.Lbl_Kat1.Text = "Kategorie 1"
        '
        'Lbl_Kat2
        '
        Me.Lbl_Kat2.AutoSize = True
        Me.Lbl_Kat2.Location = New System.Drawing.Point(16, 353)
        Me.Lbl_Kat2.Name = "Lbl_Kat2"
        Me.Lbl_Kat2.Size = New System.Drawing.Size(65, 13)
        Me.Lbl_Kat2.TabIndex = 29
        Me.Lbl_Kat2.Text = "Kategorie 2"
        '
        'TB_KurK
        '
        Me.TB_KurK.Location = New System.Drawing.Point(146, 443)
        Me.TB_KurK.MaxLength = 5
        Me.TB_KurK.Name = "TB_KurK"
        Me.TB_KurK.Size = New System.Drawing.Size(33, 22)
        Me.TB_KurK.TabIndex = 9
        '
        'TB_Rein
        '
        Me.TB_Rein.Location = New System.Drawing.Point(104, 471)
        Me.TB_Rein.MaxLength = 5
        Me.TB_Rein.Name = "TB_Rein"
        Me.TB_Rein.Size = New System.Drawing.Size(33, 22)
        Me.TB_Rein.TabIndex = 10
        '
        'TB_KurE
        '
        Me.TB_KurE.Location = New System.Drawing.Point(104, 443)
        Me.TB_KurE.MaxLength = 5
        Me.TB_KurE.Name = "TB_KurE"
        Me.TB_KurE.Size = New System.Drawing.Size(33, 22)
        Me.TB_KurE.TabIndex = 8
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(141, 427)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(30, 13)
        Me.Label1.TabIndex = 32
        Me.Label1.Text = "Kind"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(108, 427)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(29, 13)
        Me.Label2.TabIndex = 31
        Me.Label2.Text = "Erw."
        '
        'Lbl_End
        '
        Me.Lbl_End.AutoSize = True
        Me.Lbl_End.Location = New System.Drawing.Point(16, 474)
        Me.Lbl_End.Name = "Lbl_End"
        Me.Lbl_End.Size = New System.Drawing.Size(81, 13)
        Me.Lbl_End.TabIndex = 34
        Me.Lbl_End.Text = "Endreinigung:"
        '
        'Lbl_Kur
        '
        Me.Lbl_Kur.AutoSize = True
        Me.Lbl_Kur.Location = New System.Drawing.Point(16, 446)
        Me.Lbl_Kur.Name = "Lbl_Kur"
        Me.Lbl_Kur.Size = New System.Drawing.Size(48, 13)
        Me.Lbl_Kur.TabIndex = 33
        Me.Lbl_Kur.Text = "Kurtaxe:"
        '
        'Lbl_Kat3
        '
        Me.Lbl_Kat3.AutoSize = True
        Me.Lbl_Kat3.Location = New System.Drawing.Point(16, 381)
        Me.Lbl_Kat3.Name = "Lbl_Kat3"
        Me.Lbl_Kat3.Size = New System.Drawing.Size(65, 13)
        Me.Lbl_Kat3.TabIndex = 30
        Me.Lbl_Kat3.Text = "Kategorie 3"
        '
        'Lbl_Hdr_Saison
        '
        Me.Lbl_Hdr_Saison.AutoSize = True
        Me.Lbl_Hdr_Saison.Font = New System.Drawing.Font("Segoe UI Semibold", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Lbl_Hdr_Saison.ForeColor = System.Drawing.SystemColors.HotTrack
        Me.Lbl_Hdr_Saison.Location = New System.Drawing.Point(114, 533)
        Me.Lbl_Hdr_Saison.Name = "Lbl_Hdr_Saison"
        Me.Lbl_Hdr_Saison.Size = New System.Drawing.Size(84, 17)
        Me.Lbl_Hdr_Saison.TabIndex = 36
        Me.Lbl_Hdr_Saison.Text = "Hauptsaison"
        '
        'DTP_Beginn
        '
        Me.DTP_Beginn.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.DTP_Beginn.Location = New System.Drawing.Point(48, 567)
        Me.DTP_Beginn.Name = "DTP_Beginn"
        Me.DTP_Beginn.Size = New System.Drawing.Size(89, 22)
        Me.DTP_Beginn.TabIndex = 12
        '
        'DTP_Ende
        '
        Me.DTP_Ende.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.DTP_Ende.Location = New System.Drawing.Point(200, 567)
        Me.DTP_Ende.Name = "DTP_Ende"
        Me.DTP_Ende.Size = New System.Drawing.Size(81, 22)
        Me.DTP_Ende.TabIndex = 13
        '
        'Lbl_von
        '
        Me.Lbl_von.AutoSize = True
        Me.Lbl_von.Location = New System.Drawing.Point(16, 571)
        Me.Lbl_von.Name = "Lbl_von"
        Me.Lbl_von.Size = New System.Drawing.Size(26, 13)
        Me.Lbl_von.TabIndex = 37
        Me.Lbl_von.Text = "von"
        '
        'Lbl_bis
        '
        Me.Lbl_bis.AutoSize = True
        Me.Lbl_bis.Location = New System.Drawing.Point(157, 571)
        Me.Lbl_bis.Name = "Lbl_bis"
        Me.Lbl_bis.Size = New System.Drawing.Size(22, 13)
        Me.Lbl_bis.TabIndex = 38
        Me.Lbl_bis.Text = "bis"
        '
        'Btn_Cancel
        '
        Me.Btn_Cancel.Location = New System.Drawing.Point(19, 614)
        Me.Btn_Cancel.Name = "Btn_Cancel"
        Me.Btn_Cancel.Size = New System.Drawing.Size(99, 23)
        Me.Btn_Cancel.TabIndex = 15
        Me.Btn_Cancel.Text = "abbrechen"
        Me.Btn_Cancel.UseVisualStyleBackColor = True
        '
        'Btn_Save
        '
        Me.Btn_Save.Location = New System.Drawing.Point(200, 614)
        Me.Btn_Save.Name = "Btn_Save"
        Me.Btn_Save.Size = New System.Drawing.Size(99, 23)
        Me.Btn_Save.TabIndex = 14
        Me.Btn_Save.Text = "speichern"
        Me.Btn_Save.UseVisualStyleBackColor = True
        '
        'Lbl_Bettzeug
        '
        Me.Lbl_Bettzeug.AutoSize = True
        Me.Lbl_Bettzeug.Location = New System.Drawing.Point(16, 507)
        Me.Lbl_Bettzeug.Name = "Lbl_Bettzeug"
        Me.Lbl_Bettzeug.Size = New System.Drawing.Size(69, 13)
        Me.Lbl_Bettzeug.TabIndex = 35
        Me.Lbl_Bettzeug.Text = "Bettwäsche:"
        '
        'TB_Bettzeug
        '
        Me.TB_Bettzeug.Location = New System.Drawing.Point(104, 504)
        Me.TB_Bettzeug.MaxLength = 5
        Me.TB_Bettzeug.Name = "TB_Bettzeug"
        Me.TB_Bettzeug.Size = New System.Drawing.Size(33, 22)
        Me.TB_Bettzeug.TabIndex = 11
        '
        'Form_Stamm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(321, 651)
        Me.Controls.Add(Me.TB_Bettzeug)
        Me.Controls.Add(Me.Lbl_Bettzeug)
        Me.Controls.Add(Me.Btn_Save)
        Me.Controls.Add(Me.Btn_Cancel)
        Me.Controls.Add(Me.Lbl_bis)
        Me.Controls.Add(Me.Lbl_von)
        Me.Controls.Add(Me.DTP_Ende)
        Me.Controls.Add(Me.DTP_Beginn)
        Me.Controls.Add(Me.Lbl_Hdr_Saison)
        Me.Controls.Add(Me.Lbl_Kat3)
        Me.Controls.Add(Me.Lbl_Kur)
        Me.Controls.Add(Me.Lbl_End)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.TB_KurE)
        Me.Controls.Add(Me.TB_Rein)
        Me.Controls.Add(Me.TB_KurK)
        Me.Controls.Add(Me.Lbl_Kat2)
        Me.Controls.Add(Me.Lbl_Kat1)
        Me.Controls.Add(Me.GrBox_Neben)
        Me.Controls.Add(Me.GrBox_Haupt)
        Me.Controls.Add(Me.RB_pW)
        Me.Controls.Add(Me.RB_pP)
        Me.Controls.Add(Me.Lbl_Preis)
        Me.Controls.Add(Me.Lbl_PreisHdr)
        Me.Controls.Add(Me.Lbl_Komm1)
        Me.Controls.Add(Me.TB_AnzahlFeWo)
        Me.Controls.Add(Me.Lbl_AnzahlFeWo)
        Me.Controls.Add(Me.TB_Ort)
        Me.Controls.Add(Me.TB_Plz)
        Me.Controls.Add(Me.TB_Strasse)
        Me.Controls.Add(Me.TB_Vorname)
        Me.Controls.Add(Me.TB_Name)
        Me.Controls.Add(Me.Lbl_Vorname)
        Me.Controls.Add(Me.Lbl_Ort)
        Me.Controls.Add(Me.Lbl_Strasse)
        Me.Controls.Add(Me.Lbl_Plz)
        Me.Controls.Add(Me.Lbl_Name)
        Me.Controls.Add(Me.Lbl_header)
        Me.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Form_Stamm"
        Me.Text = "Gastgeber"
        Me.GrBox_Haupt.ResumeLayout(False)
        Me.GrBox_Haupt.PerformLayout()
        Me.GrBox_Neben.ResumeLayout(False)
        Me.GrBox_Neben.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents Lbl_header As Label
    Friend WithEvents Lbl_Name As Label
    Friend WithEvents Lbl_Plz As Label
    Friend WithEvents Lbl_Strasse As Label
    Friend WithEvents Lbl_Ort As Label
    Friend WithEvents Lbl_Vorname As Label
    Friend WithEvents TB_Name As TextBox
    Friend WithEvents TB_Vorname As TextBox
    Friend WithEvents TB_Strasse As TextBox
    Friend WithEvents TB_Plz As TextBox
    Friend WithEvents TB_Ort As TextBox
    Friend WithEvents Lbl_AnzahlFeWo As Label
    Friend WithEvents TB_AnzahlFeWo As TextBox
    Friend WithEvents Lbl_Komm1 As Label
    Friend WithEvents Lbl_PreisHdr As Label
    Friend WithEvents Lbl_Preis As Label
    Friend WithEvents RB_pP As RadioButton
    Friend WithEvents RB_pW As RadioButton
    Friend WithEvents TB_PEH1 As TextBox
    Friend WithEvents TB_PEH3 As TextBox
    Friend WithEvents TB_PEH2 As TextBox
    Friend WithEvents TB_PKH2 As TextBox
    Friend WithEvents TB_PKH3 As TextBox
    Friend WithEvents TB_PKH1 As TextBox
    Friend WithEvents Lbl_Erw1 As Label
    Friend WithEvents Lbl_Kind1 As Label
    Friend WithEvents GrBox_Haupt As GroupBox
    Friend WithEvents Lbl_Kind2 As Label
    Friend WithEvents Lbl_Erw2 As Label
    Friend WithEvents TB_PKN2 As TextBox
    Friend WithEvents TB_PKN3 As TextBox
    Friend WithEvents TB_PKN1 As TextBox
    Friend WithEvents TB_PEN2 As TextBox
    Friend WithEvents TB_PEN3 As TextBox
    Friend WithEvents TB_PEN1 As TextBox
    Friend WithEvents GrBox_Neben As GroupBox
    Friend WithEvents Lbl_Kat1 As Label
    Friend WithEvents Lbl_Kat2 As Label
    Friend WithEvents TB_KurK As TextBox
    Friend WithEvents TB_Rein As TextBox
    Friend WithEvents TB_KurE As TextBox
    Friend WithEvents Label1 As Label
    Friend WithEvents Label2 As Label
    Friend WithEvents Lbl_End As Label
    Friend WithEvents Lbl_Kur As Label
    Friend WithEvents Lbl_Kat3 As Label
    Friend WithEvents Lbl_Hdr_Saison As Label
    Friend WithEvents DTP_Beginn As DateTimePicker
    Friend WithEvents DTP_Ende As DateTimePicker
    Friend WithEvents Lbl_von As Label
    Friend WithEvents Lbl_bis As Label
    Friend WithEvents Btn_Cancel As Button
    Friend WithEvents Btn_Save As Button
    Friend WithEvents Lbl_Bettzeug As Label
    Friend WithEvents TB_Bettzeug As TextBox
End Class
