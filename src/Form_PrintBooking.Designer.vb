<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Form_PrintBooking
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
        Me.Lbl_Jahr = New System.Windows.Forms.Label()
        Me.CB_Jahr = New System.Windows.Forms.ComboBox()
        Me.RB_Jahr = New System.Windows.Forms.RadioButton()
        Me.RB_Halbjahr1 = New System.Windows.Forms.RadioButton()
        Me.RB_Halbjahr2 = New System.Windows.Forms.RadioButton()
        Me.GrBox_Zeitraum = New System.Windows.Forms.GroupBox()
        Me.RB_Grafik = New System.Windows.Forms.RadioButton()
        Me.RB_Tabelle = New System.Windows.Forms.RadioButton()
        Me.CB_Namen = New System.Windows.Forms.CheckBox()
        Me.GrBox_Layout = New System.Windows.Forms.GroupBox()
        Me.Lbl_Header = New System.Windows.Forms.Label()
        Me.TB_Header = New System.Windows.Forms.TextBox()
        Me.CB_Header = New System.Windows.Forms.CheckBox()
        Me.CB_Datum = New System.Windows.Forms.CheckBox()
        Me.CB_Seite = New System.Windows.Forms.CheckBox()
        Me.CB_Fusszeile = New System.Windows.Forms.CheckBox()
        Me.CB_smallMargins = New System.Windows.Forms.CheckBox()
        Me.CB_Landscape = New System.Windows.Forms.CheckBox()
        Me.Btn_Cancel = New System.Windows.Forms.Button()
        Me.Btn_Print = New System.Windows.Forms.Button()
        Me.GrBox_Zeitraum.SuspendLayout()
        Me.GrBox_Layout.SuspendLayout()
        Me.SuspendLayout()
        '
        'Lbl_Jahr
        '
        Me.Lbl_Jahr.AutoSize = True
        Me.Lbl_Jahr.Location = New System.Drawing.Point(12, 19)
        Me.Lbl_Jahr.Name = "Lbl_Jahr"
        Me.Lbl_Jahr.Size = New System.Drawing.Size(27, 13)
        Me.Lbl_Jahr.TabIndex = 0
        Me.Lbl_Jahr.Text = "Jahr"
        '
        'CB_Jahr
        '
        Me.CB_Jahr.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CB_Jahr.FormattingEnabled = True
        Me.CB_Jahr.Location = New System.Drawing.Point(96, 16)
        Me.CB_Jahr.Name = "CB_Jahr"
        Me.CB_Jahr.Size = New System.Drawing.Size(64, 21)
        Me.CB_Jahr.TabIndex = 1
        '
        'RB_Jahr
        '
        Me.RB_Jahr.AutoSize = True
        Me.RB_Jahr.Checked = True
        Me.RB_Jahr.Location = New System.Drawing.Point(12, 20)
        Me.RB_Jahr.Name = "RB_Jahr"
        Me.RB_Jahr.Size = New System.Drawing.Size(83, 17)
        Me.RB_Jahr.TabIndex = 0
        Me.RB_Jahr.TabStop = True
        Me.RB_Jahr.Text = "ganzes Jahr"
        Me.RB_Jahr.UseVisualStyleBackColor = True
        '
        'RB_Halbjahr1
        '
        Me.RB_Halbjahr1.AutoSize = True
        Me.RB_Halbjahr1.Location = New System.Drawing.Point(12, 43)
        Me.RB_Halbjahr1.Name = "RB_Halbjahr1"
        Me.RB_Halbjahr1.Size = New System.Drawing.Size(79, 17)
        Me.RB_Halbjahr1.TabIndex = 1
        Me.RB_Halbjahr1.Text = "1. Halbjahr"
        Me.RB_Halbjahr1.UseVisualStyleBackColor = True
        '
        'RB_Halbjahr2
        '
        Me.RB_Halbjahr2.AutoSize = True
        Me.RB_Halbjahr2.Location = New System.Drawing.Point(12, 66)
        Me.RB_Halbjahr2.Name = "RB_Halbjahr2"
        Me.RB_Halbjahr2.Size = New System.Drawing.Size(79, 17)
        Me.RB_Halbjahr2.TabIndex = 2
        Me.RB_Halbjahr2.Text = "2. Halbjahr"
        Me.RB_Halbjahr2.UseVisualStyleBackColor = True
        '
        'GrBox_Zeitraum
        '
        Me.GrBox_Zeitraum.Controls.Add(Me.RB_Halbjahr2)
        Me.GrBox_Zeitraum.Controls.Add(Me.RB_Halbjahr1)
        Me.GrBox_Zeitraum.Controls.Add(Me.RB_Jahr)
        Me.GrBox_Zeitraum.Location = New System.Drawing.Point(12, 48)
        Me.GrBox_Zeitraum.Name = "GrBox_Zeitraum"
        Me.GrBox_Zeitraum.Size = New System.Drawing.Size(140, 94)
        Me.GrBox_Zeitraum.TabIndex = 2
        Me.GrBox_Zeitraum.TabStop = False
        Me.GrBox_Zeitraum.Text = "Zeitraum"
        '
        'RB_Grafik
        '
        Me.RB_Grafik.AutoSize = True
        Me.RB_Grafik.Checked = True
        Me.RB_Grafik.Location = New System.Drawing.Point(12, 20)
        Me.RB_Grafik.Name = "RB_Grafik"
        Me.RB_Grafik.Size = New System.Drawing.Size(58, 17)
        Me.RB_Grafik.TabIndex = 0
        Me.RB_Grafik.TabStop = True
        Me.RB_Grafik.Text = "Grafik"
        Me.RB_Grafik.UseVisualStyleBackColor = True
        '
        'RB_Tabelle
        '
        Me.RB_Tabelle.AutoSize = True
        Me.RB_Tabelle.Location = New System.Drawing.Point(12, 43)
        Me.RB_Tabelle.Name = "RB_Tabelle"
        Me.RB_Tabelle.Size = New System.Drawing.Size(63, 17)
        Me.RB_Tabelle.TabIndex = 1
        Me.RB_Tabelle.Text = "Tabelle"
        Me.RB_Tabelle.UseVisualStyleBackColor = True
        '
        'CB_Namen
        '
        Me.CB_Namen.AutoSize = True
        Me.CB_Namen.Location = New System.Drawing.Point(12, 66)
        Me.CB_Namen.Name = "CB_Namen"
        Me.CB_Namen.Size = New System.Drawing.Size(110, 17)
        Me.CB_Namen.TabIndex = 2
        Me.CB_Namen.Text = "Namen im Plan"
        Me.CB_Namen.UseVisualStyleBackColor = True
        '
        'GrBox_Layout
        '
        Me.GrBox_Layout.Controls.Add(Me.CB_Namen)
        Me.GrBox_Layout.Controls.Add(Me.RB_Tabelle)
        Me.GrBox_Layout.Controls.Add(Me.RB_Grafik)
        Me.GrBox_Layout.Location = New System.Drawing.Point(164, 48)
        Me.GrBox_Layout.Name = "GrBox_Layout"
        Me.GrBox_Layout.Size = New System.Drawing.Size(140, 94)
        Me.GrBox_Layout.TabIndex = 3
        Me.GrBox_Layout.TabStop = False
        Me.GrBox_Layout.Text = "Darstellung"
        '
        'Lbl_Header
        '
        Me.Lbl_Header.AutoSize = True
        Me.Lbl_Header.Location = New System.Drawing.Point(12, 157)
        Me.Lbl_Header.Name = "Lbl_Header"
        Me.Lbl_Header.Size = New System.Drawing.Size(62, 13)
        Me.Lbl_Header.TabIndex = 4
        Me.Lbl_Header.Text = "Überschrift"
        '
        'TB_Header
        '
        Me.TB_Header.Location = New System.Drawing.Point(96, 154)
        Me.TB_Header.Name = "TB_Header"
        Me.TB_Header.Size = New System.Drawing.Size(208, 20)
        Me.TB_Header.TabIndex = 5
        Me.TB_Header.Text = "Belegungsplan"
        '
        'CB_Header
        '
        Me.CB_Header.AutoSize = True
        Me.CB_Header.Checked = True
        Me.CB_Header.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CB_Header.Location = New System.Drawing.Point(12, 186)
        Me.CB_Header.Name = "CB_Header"
        Me.CB_Header.Size = New System.Drawing.Size(133, 17)
        Me.CB_Header.TabIndex = 6
        Me.CB_Header.Text = "Überschrift drucken"
        Me.CB_Header.UseVisualStyleBackColor = True
        '
        'CB_Datum
        '
        Me.CB_Datum.AutoSize = True
        Me.CB_Datum.Location = New System.Drawing.Point(164, 186)
        Me.CB_Datum.Name = "CB_Datum"
        Me.CB_Datum.Size = New System.Drawing.Size(91, 17)
        Me.CB_Datum.TabIndex = 7
        Me.CB_Datum.Text = "Datum drucken"
        Me.CB_Datum.UseVisualStyleBackColor = True
        '
        'CB_Seite
        '
        Me.CB_Seite.AutoSize = True
        Me.CB_Seite.Location = New System.Drawing.Point(12, 209)
        Me.CB_Seite.Name = "CB_Seite"
        Me.CB_Seite.Size = New System.Drawing.Size(126, 17)
        Me.CB_Seite.TabIndex = 8
        Me.CB_Seite.Text = "Seitenzahl drucken"
        Me.CB_Seite.UseVisualStyleBackColor = True
        '
        'CB_Fusszeile
        '
        Me.CB_Fusszeile.AutoSize = True
        Me.CB_Fusszeile.Location = New System.Drawing.Point(164, 209)
        Me.CB_Fusszeile.Name = "CB_Fusszeile"
        Me.CB_Fusszeile.Size = New System.Drawing.Size(112, 17)
        Me.CB_Fusszeile.TabIndex = 9
        Me.CB_Fusszeile.Text = "Fußzeile drucken"
        Me.CB_Fusszeile.UseVisualStyleBackColor = True
        '
        'CB_smallMargins
        '
        Me.CB_smallMargins.AutoSize = True
        Me.CB_smallMargins.Location = New System.Drawing.Point(12, 232)
        Me.CB_smallMargins.Name = "CB_smallMargins"
        Me.CB_smallMargins.Size = New System.Drawing.Size(98, 17)
        Me.CB_smallMargins.TabIndex = 10
        Me.CB_smallMargins.Text = "schmale Ränder"
        Me.CB_smallMargins.UseVisualStyleBackColor = True
        '
        'CB_Landscape
        '
        Me.CB_Landscape.AutoSize = True
        Me.CB_Landscape.Location = New System.Drawing.Point(164, 232)
        Me.CB_Landscape.Name = "CB_Landscape"
        Me.CB_Landscape.Size = New System.Drawing.Size(70, 17)
        Me.CB_Landscape.TabIndex = 11
        Me.CB_Landscape.Text = "Querformat"
        Me.CB_Landscape.UseVisualStyleBackColor = True
        '
        'Btn_Cancel
        '
        Me.Btn_Cancel.Location = New System.Drawing.Point(140, 265)
        Me.Btn_Cancel.Name = "Btn_Cancel"
        Me.Btn_Cancel.Size = New System.Drawing.Size(79, 29)
        Me.Btn_Cancel.TabIndex = 13
        Me.Btn_Cancel.Text = "schließen"
        Me.Btn_Cancel.UseVisualStyleBackColor = True
        '
        'Btn_Print
        '
        Me.Btn_Print.Location = New System.Drawing.Point(225, 265)
        Me.Btn_Print.Name = "Btn_Print"
        Me.Btn_Print.Size = New System.Drawing.Size(79, 29)
        Me.Btn_Print.TabIndex = 12
        Me.Btn_Print.Text = "Drucken"
        Me.Btn_Print.UseVisualStyleBackColor = True
        '
        'Form_PrintBooking
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(316, 307)
        Me.Controls.Add(Me.Btn_Print)
        Me.Controls.Add(Me.Btn_Cancel)
        Me.Controls.Add(Me.CB_Landscape)
        Me.Controls.Add(Me.CB_smallMargins)
        Me.Controls.Add(Me.CB_Fusszeile)
        Me.Controls.Add(Me.CB_Seite)
        Me.Controls.Add(Me.CB_Datum)
        Me.Controls.Add(Me.CB_Header)
        Me.Controls.Add(Me.TB_Header)
        Me.Controls.Add(Me.Lbl_Header)
        Me.Controls.Add(Me.GrBox_Layout)
        Me.Controls.Add(Me.GrBox_Zeitraum)
        Me.Controls.Add(Me.CB_Jahr)
        Me.Controls.Add(Me.Lbl_Jahr)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Form_PrintBooking"
        Me.Text = "Buchungen drucken"
        Me.GrBox_Zeitraum.ResumeLayout(False)
        Me.GrBox_Zeitraum.PerformLayout()
        Me.GrBox_Layout.ResumeLayout(False)
        Me.GrBox_Layout.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Lbl_Jahr As Label
    Friend WithEvents CB_Jahr As ComboBox
    Friend WithEvents RB_Jahr As RadioButton
    Friend WithEvents RB_Halbjahr1 As RadioButton
    Friend WithEvents RB_Halbjahr2 As RadioButton
    Friend WithEvents GrBox_Zeitraum As GroupBox
    Friend WithEvents RB_Grafik As RadioButton
    Friend WithEvents RB_Tabelle As RadioButton
    Friend WithEvents CB_Namen As CheckBox
    Friend WithEvents GrBox_Layout As GroupBox
    Friend WithEvents Lbl_Header As Label
    Friend WithEvents TB_Header As TextBox
    Friend WithEvents CB_Header As CheckBox
    Friend WithEvents CB_Datum As CheckBox
    Friend WithEvents CB_Seite As CheckBox
    Friend WithEvents CB_Fusszeile As CheckBox
    Friend WithEvents CB_smallMargins As CheckBox
    Friend WithEvents CB_Landscape As CheckBox
    Friend WithEvents Btn_Cancel As Button
    Friend WithEvents Btn_Print As Button
End Class
