<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Form_start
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
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Form_start))
        Me.MenuStrip = New System.Windows.Forms.MenuStrip()
        Me.MnuDatei = New System.Windows.Forms.ToolStripMenuItem()
        Me.Mnu_Buchungen = New System.Windows.Forms.ToolStripMenuItem()
        Me.Mnu_LoadDatabase = New System.Windows.Forms.ToolStripMenuItem()
        Me.Mnu_SaveDatabase = New System.Windows.Forms.ToolStripMenuItem()
        Me.Mnu_LoadLicense = New System.Windows.Forms.ToolStripMenuItem()
        Me.Mnu_AngebotsvorlageLaden = New System.Windows.Forms.ToolStripMenuItem()
        Me.Mnu_RechnungsvorlageLaden = New System.Windows.Forms.ToolStripMenuItem()
        Me.Mnu_Reservierungsvorlage = New System.Windows.Forms.ToolStripMenuItem()
        Me.Mnu_beenden = New System.Windows.Forms.ToolStripMenuItem()
        Me.DruckenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.Mnu_PrintBooking = New System.Windows.Forms.ToolStripMenuItem()
        Me.Mnu_Rechnung = New System.Windows.Forms.ToolStripMenuItem()
        Me.Mnu_BuchungBest = New System.Windows.Forms.ToolStripMenuItem()
        Me.Mnu_Angebot = New System.Windows.Forms.ToolStripMenuItem()
        Me.StammdatenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.Mnu_Gaeste = New System.Windows.Forms.ToolStripMenuItem()
        Me.StammdatenToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.WohnungNamenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.InfoToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.MnuRegister = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem2 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ErrorProvider = New System.Windows.Forms.ErrorProvider(Me.components)
        Me.ToolTip = New System.Windows.Forms.ToolTip(Me.components)
        Me.MenuStrip.SuspendLayout()
        CType(Me.ErrorProvider, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'MenuStrip
        '
        Me.MenuStrip.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.MnuDatei, Me.DruckenToolStripMenuItem, Me.StammdatenToolStripMenuItem, Me.ToolStripMenuItem1, Me.ToolStripMenuItem2})
        Me.MenuStrip.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip.Name = "MenuStrip"
        Me.MenuStrip.Size = New System.Drawing.Size(898, 24)
        Me.MenuStrip.TabIndex = 7
        Me.MenuStrip.Text = "MenuStrip1"
        '
        'MnuDatei
        '
        Me.MnuDatei.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.Mnu_Buchungen, Me.Mnu_LoadDatabase, Me.Mnu_SaveDatabase, Me.Mnu_LoadLicense, Me.Mnu_AngebotsvorlageLaden, Me.Mnu_RechnungsvorlageLaden, Me.Mnu_Reservierungsvorlage, Me.Mnu_beenden})
        Me.MnuDatei.Name = "MnuDatei"
        Me.MnuDatei.Size = New System.Drawing.Size(46, 20)
        Me.MnuDatei.Text = "Datei"
        '
        'Mnu_Buchungen
        '
        Me.Mnu_Buchungen.Name = "Mnu_Buchungen"
        Me.Mnu_Buchungen.Size = New System.Drawing.Size(218, 22)
        Me.Mnu_Buchungen.Text = "Buchungen"
        '
        'Mnu_LoadDatabase
        '
        Me.Mnu_LoadDatabase.Name = "Mnu_LoadDatabase"
        Me.Mnu_LoadDatabase.Size = New System.Drawing.Size(218, 22)
        Me.Mnu_LoadDatabase.Text = "Datenbank laden"
        '
        'Mnu_SaveDatabase
        '
        Me.Mnu_SaveDatabase.Name = "Mnu_SaveDatabase"
        Me.Mnu_SaveDatabase.Size = New System.Drawing.Size(218, 22)
        Me.Mnu_SaveDatabase.Text = "Datenbank sichern"
        '
        'Mnu_LoadLicense
        '
        Me.Mnu_LoadLicense.Name = "Mnu_LoadLicense"
        Me.Mnu_LoadLicense.Size = New System.Drawing.Size(218, 22)
        Me.Mnu_LoadLicense.Text = "Lizenzdatei laden"
        '
        'Mnu_AngebotsvorlageLaden
        '
        Me.Mnu_AngebotsvorlageLaden.Name = "Mnu_AngebotsvorlageLaden"
        Me.Mnu_AngebotsvorlageLaden.Size = New System.Drawing.Size(218, 22)
        Me.Mnu_AngebotsvorlageLaden.Text = "Angebotsvorlage laden"
        '
        'Mnu_RechnungsvorlageLaden
        '
        Me.Mnu_RechnungsvorlageLaden.Name = "Mnu_RechnungsvorlageLaden"
        Me.Mnu_RechnungsvorlageLaden.Size = New System.Drawing.Size(218, 22)
        Me.Mnu_RechnungsvorlageLaden.Text = "Rechnungsvorlage laden"
        '
        'Mnu_Reservierungsvorlage
        '
        Me.Mnu_Reservierungsvorlage.Name = "Mnu_Reservierungsvorlage"
        Me.Mnu_Reservierungsvorlage.Size = New System.Drawing.Size(218, 22)
        Me.Mnu_Reservierungsvorlage.Text = "Reservierungsvorlage laden"
        '
        'Mnu_beenden
        '
        Me.Mnu_beenden.Name = "Mnu_beenden"
        Me.Mnu_beenden.Size = New System.Drawing.Size(218, 22)
        Me.Mnu_beenden.Text = "beenden"
        '
        'DruckenToolStripMenuItem
        '
        Me.DruckenToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.Mnu_PrintBooking, Me.Mnu_Rechnung, Me.Mnu_BuchungBest, Me.Mnu_Angebot})
        Me.DruckenToolStripMenuItem.Name = "DruckenToolStripMenuItem"
        Me.DruckenToolStripMenuItem.Size = New System.Drawing.Size(63, 20)
        Me.DruckenToolStripMenuItem.Text = "Drucken"
        '
        'Mnu_PrintBooking
        '
        Me.Mnu_PrintBooking.Name = "Mnu_PrintBooking"
        Me.Mnu_PrintBooking.Size = New System.Drawing.Size(190, 22)
        Me.Mnu_PrintBooking.Text = "Buchungen"
        '
        'Mnu_Rechnung
        '
        Me.Mnu_Rechnung.Name = "Mnu_Rechnung"
        Me.Mnu_Rechnung.Size = New System.Drawing.Size(190, 22)
        Me.Mnu_Rechnung.Text = "Rechnung"
        '
        'Mnu_BuchungBest
        '
        Me.Mnu_BuchungBest.Name = "Mnu_BuchungBest"
        Me.Mnu_BuchungBest.Size = New System.Drawing.Size(190, 22)
        Me.Mnu_BuchungBest.Text = "Buchungsbestätigung"
        '
        'Mnu_Angebot
        '
        Me.Mnu_Angebot.Name = "Mnu_Angebot"
        Me.Mnu_Angebot.Size = New System.Drawing.Size(190, 22)
        Me.Mnu_Angebot.Text = "Angebot"
        '
        'StammdatenToolStripMenuItem
        '
        Me.StammdatenToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.Mnu_Gaeste, Me.StammdatenToolStripMenuItem1, Me.WohnungNamenToolStripMenuItem})
        Me.StammdatenToolStripMenuItem.Name = "StammdatenToolStripMenuItem"
        Me.StammdatenToolStripMenuItem.Size = New System.Drawing.Size(87, 20)
        Me.StammdatenToolStripMenuItem.Text = "Stammdaten"
        '
        'Mnu_Gaeste
        '
        Me.Mnu_Gaeste.Name = "Mnu_Gaeste"
        Me.Mnu_Gaeste.Size = New System.Drawing.Size(169, 22)
        Me.Mnu_Gaeste.Text = "Gäste"
        '
        'StammdatenToolStripMenuItem1
        '
        Me.StammdatenToolStripMenuItem1.Name = "StammdatenToolStripMenuItem1"
        Me.StammdatenToolStripMenuItem1.Size = New System.Drawing.Size(169, 22)
        Me.StammdatenToolStripMenuItem1.Text = "Vermieter"
        '
        'WohnungNamenToolStripMenuItem
        '
        Me.WohnungNamenToolStripMenuItem.Name = "WohnungNamenToolStripMenuItem"
        Me.WohnungNamenToolStripMenuItem.Size = New System.Drawing.Size(169, 22)
        Me.WohnungNamenToolStripMenuItem.Text = "Wohnung Namen"
        '
        'ToolStripMenuItem1
        '
        Me.ToolStripMenuItem1.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.InfoToolStripMenuItem, Me.MnuRegister})
        Me.ToolStripMenuItem1.Name = "ToolStripMenuItem1"
        Me.ToolStripMenuItem1.Size = New System.Drawing.Size(24, 20)
        Me.ToolStripMenuItem1.Text = "?"
        '
        'InfoToolStripMenuItem
        '
        Me.InfoToolStripMenuItem.Name = "InfoToolStripMenuItem"
        Me.InfoToolStripMenuItem.Size = New System.Drawing.Size(133, 22)
        Me.InfoToolStripMenuItem.Text = "info"
        '
        'MnuRegister
        '
        Me.MnuRegister.Name = "MnuRegister"
        Me.MnuRegister.Size = New System.Drawing.Size(133, 22)
        Me.MnuRegister.Text = "registrieren"
        '
        'ToolStripMenuItem2
        '
        Me.ToolStripMenuItem2.Name = "ToolStripMenuItem2"
        Me.ToolStripMenuItem2.Size = New System.Drawing.Size(12, 20)
        '
        'ErrorProvider
        '
        Me.ErrorProvider.ContainerControl = Me
        '
        'ToolTip
        '
        Me.ToolTip.AutoPopDelay = 5000
        Me.ToolTip.InitialDelay = 50
        Me.ToolTip.ReshowDelay = 100
        Me.ToolTip.ShowAlways = True
        Me.ToolTip.UseAnimation = False
        '
        'Form_start
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(898, 653)
        Me.Controls.Add(Me.MenuStrip)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MainMenuStrip = Me.MenuStrip
        Me.MaximizeBox = False
        Me.Name = "Form_start"
        Me.Text = "Ferienwohnung Belegung"
        Me.MenuStrip.ResumeLayout(False)
        Me.MenuStrip.PerformLayout()
        CType(Me.ErrorProvider, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents MenuStrip As System.Windows.Forms.MenuStrip
    Friend WithEvents MnuDatei As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents DruckenToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents InfoToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MnuRegister As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Mnu_LoadLicense As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Mnu_beenden As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Mnu_LoadDatabase As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents StammdatenToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Mnu_Gaeste As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents StammdatenToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ErrorProvider As System.Windows.Forms.ErrorProvider
    Friend WithEvents Mnu_SaveDatabase As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Mnu_Rechnung As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Mnu_BuchungBest As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Mnu_RechnungsvorlageLaden As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Mnu_Reservierungsvorlage As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents WohnungNamenToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Mnu_Buchungen As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolTip As System.Windows.Forms.ToolTip
    Friend WithEvents Mnu_PrintBooking As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Mnu_Angebot As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Mnu_AngebotsvorlageLaden As System.Windows.Forms.ToolStripMenuItem
End Class
