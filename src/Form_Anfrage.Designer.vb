<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class Form_Anfrage
    Inherits System.Windows.Forms.Form

    'Das Formular überschreibt den Löschvorgang, um die Komponentenliste zu bereinigen.
    <System.Diagnostics.DebuggerNonUserCode()>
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
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Form_Anfrage))
        Me.DTP_Anreisetag = New System.Windows.Forms.DateTimePicker()
        Me.DTP_Abreisetag = New System.Windows.Forms.DateTimePicker()
        Me.Lbl_Header = New System.Windows.Forms.Label()
        Me.Lbl_Anreisetag = New System.Windows.Forms.Label()
        Me.Lbl_Abreisetag = New System.Windows.Forms.Label()
        Me.Lbl_Wohnung = New System.Windows.Forms.Label()
        Me.CB_Wohnung = New System.Windows.Forms.ComboBox()
        Me.CB_Bettzeug = New System.Windows.Forms.CheckBox()
        Me.TB_Erwachsene = New System.Windows.Forms.TextBox()
        Me.TB_Kinder = New System.Windows.Forms.TextBox()
        Me.Btn_Cancel = New System.Windows.Forms.Button()
        Me.Btn_Print = New System.Windows.Forms.Button()
        Me.Lbl_Kinder = New System.Windows.Forms.Label()
        Me.Lbl_Erwachsene = New System.Windows.Forms.Label()
        Me.TB_NewOrt = New System.Windows.Forms.TextBox()
        Me.Lbl_Ort = New System.Windows.Forms.Label()
        Me.TB_NewPlz = New System.Windows.Forms.TextBox()
        Me.Lbl_plz = New System.Windows.Forms.Label()
        Me.TB_NewStrasse = New System.Windows.Forms.TextBox()
        Me.Lbl_Strasse = New System.Windows.Forms.Label()
        Me.TB_NewVorname = New System.Windows.Forms.TextBox()
        Me.Lbl_Vorname = New System.Windows.Forms.Label()
        Me.TB_NewName = New System.Windows.Forms.TextBox()
        Me.Btn_SaveAs = New System.Windows.Forms.Button()
        Me.DGV_Gaeste = New System.Windows.Forms.DataGridView()
        Me.Lbl_Name = New System.Windows.Forms.Label()
        Me.Lbl_Hdr_DGV = New System.Windows.Forms.Label()
        CType(Me.DGV_Gaeste, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'DTP_Anreisetag
        '
        Me.DTP_Anreisetag.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.DTP_Anreisetag.Location = New System.Drawing.Point(92, 376)
        Me.DTP_Anreisetag.Name = "DTP_Anreisetag"
        Me.DTP_Anreisetag.Size = New System.Drawing.Size(107, 22)
        Me.DTP_Anreisetag.TabIndex = 9
        '
        'DTP_Abreisetag
        '
        Me.DTP_Abreisetag.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.DTP_Abreisetag.Location = New System.Drawing.Point(92, 407)
        Me.DTP_Abreisetag.Name = "DTP_Abreisetag"
        Me.DTP_Abreisetag.Size = New System.Drawing.Size(107, 22)
        Me.DTP_Abreisetag.TabIndex = 10
        '
        'Lbl_Header
        '
        Me.Lbl_Header.Font = New System.Drawing.Font("Segoe UI Semibold", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Lbl_Header.ForeColor = System.Drawing.SystemColors.HotTrack
        Me.Lbl_Header.Location = New System.Drawing.Point(137, 9)
        Me.Lbl_Header.Name = "Lbl_Header"
        Me.Lbl_Header.Size = New System.Drawing.Size(228, 34)
        Me.Lbl_Header.TabIndex = 15
        Me.Lbl_Header.Text = "Angebot erstellen"
        '
        'Lbl_Anreisetag
        '
        Me.Lbl_Anreisetag.AutoSize = True
        Me.Lbl_Anreisetag.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Lbl_Anreisetag.Location = New System.Drawing.Point(24, 381)
        Me.Lbl_Anreisetag.Name = "Lbl_Anreisetag"
        Me.Lbl_Anreisetag.Size = New System.Drawing.Size(62, 13)
        Me.Lbl_Anreisetag.TabIndex = 22
        Me.Lbl_Anreisetag.Text = "Anreisetag"
        Me.Lbl_Anreisetag.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Lbl_Abreisetag
        '
        Me.Lbl_Abreisetag.AutoSize = True
        Me.Lbl_Abreisetag.ForeColor = System.Drawing.Color.Black
        Me.Lbl_Abreisetag.Location = New System.Drawing.Point(24, 410)
        Me.Lbl_Abreisetag.Name = "Lbl_Abreisetag"
        Me.Lbl_Abreisetag.Size = New System.Drawing.Size(62, 13)
        Me.Lbl_Abreisetag.TabIndex = 23
        Me.Lbl_Abreisetag.Text = "Abreisetag"
        Me.Lbl_Abreisetag.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Lbl_Wohnung
        '
        Me.Lbl_Wohnung.AutoSize = True
        Me.Lbl_Wohnung.Location = New System.Drawing.Point(26, 441)
        Me.Lbl_Wohnung.Name = "Lbl_Wohnung"
        Me.Lbl_Wohnung.Size = New System.Drawing.Size(60, 13)
        Me.Lbl_Wohnung.TabIndex = 24
        Me.Lbl_Wohnung.Text = "Wohnung"
        Me.Lbl_Wohnung.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'CB_Wohnung
        '
        Me.CB_Wohnung.FormattingEnabled = True
        Me.CB_Wohnung.Location = New System.Drawing.Point(92, 438)
        Me.CB_Wohnung.Name = "CB_Wohnung"
        Me.CB_Wohnung.Size = New System.Drawing.Size(107, 21)
        Me.CB_Wohnung.TabIndex = 11
        '
        'CB_Bettzeug
        '
        Me.CB_Bettzeug.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.CB_Bettzeug.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.CB_Bettzeug.Location = New System.Drawing.Point(11, 530)
        Me.CB_Bettzeug.Margin = New System.Windows.Forms.Padding(0, 3, 3, 3)
        Me.CB_Bettzeug.Name = "CB_Bettzeug"
        Me.CB_Bettzeug.Size = New System.Drawing.Size(95, 26)
        Me.CB_Bettzeug.TabIndex = 14
        Me.CB_Bettzeug.Text = "Bettwäsche"
        Me.CB_Bettzeug.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.CB_Bettzeug.UseVisualStyleBackColor = True
        '
        'TB_Erwachsene
        '
        Me.TB_Erwachsene.Location = New System.Drawing.Point(92, 468)
        Me.TB_Erwachsene.Name = "TB_Erwachsene"
        Me.TB_Erwachsene.Size = New System.Drawing.Size(32, 22)
        Me.TB_Erwachsene.TabIndex = 12
        '
        'TB_Kinder
        '
        Me.TB_Kinder.Location = New System.Drawing.Point(92, 499)
        Me.TB_Kinder.Name = "TB_Kinder"
        Me.TB_Kinder.Size = New System.Drawing.Size(32, 22)
        Me.TB_Kinder.TabIndex = 13
        '
        'Btn_Cancel
        '
        Me.Btn_Cancel.Location = New System.Drawing.Point(371, 524)
        Me.Btn_Cancel.Name = "Btn_Cancel"
        Me.Btn_Cancel.Size = New System.Drawing.Size(96, 28)
        Me.Btn_Cancel.TabIndex = 0
        Me.Btn_Cancel.Text = "abbrechen"
        Me.Btn_Cancel.UseVisualStyleBackColor = True
        '
        'Btn_Print
        '
        Me.Btn_Print.Location = New System.Drawing.Point(371, 480)
        Me.Btn_Print.Name = "Btn_Print"
        Me.Btn_Print.Size = New System.Drawing.Size(96, 28)
        Me.Btn_Print.TabIndex = 1
        Me.Btn_Print.Text = "drucken"
        Me.Btn_Print.UseVisualStyleBackColor = True
        '
        'Lbl_Kinder
        '
        Me.Lbl_Kinder.AutoSize = True
        Me.Lbl_Kinder.Location = New System.Drawing.Point(46, 502)
        Me.Lbl_Kinder.Name = "Lbl_Kinder"
        Me.Lbl_Kinder.Size = New System.Drawing.Size(40, 13)
        Me.Lbl_Kinder.TabIndex = 26
        Me.Lbl_Kinder.Text = "Kinder"
        Me.Lbl_Kinder.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Lbl_Erwachsene
        '
        Me.Lbl_Erwachsene.AutoSize = True
        Me.Lbl_Erwachsene.Location = New System.Drawing.Point(18, 471)
        Me.Lbl_Erwachsene.Name = "Lbl_Erwachsene"
        Me.Lbl_Erwachsene.Size = New System.Drawing.Size(68, 13)
        Me.Lbl_Erwachsene.TabIndex = 25
        Me.Lbl_Erwachsene.Text = "Erwachsene"
        Me.Lbl_Erwachsene.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'TB_NewOrt
        '
        Me.TB_NewOrt.Location = New System.Drawing.Point(92, 321)
        Me.TB_NewOrt.MaxLength = 25
        Me.TB_NewOrt.Name = "TB_NewOrt"
        Me.TB_NewOrt.Size = New System.Drawing.Size(184, 22)
        Me.TB_NewOrt.TabIndex = 8
        '
        'Lbl_Ort
        '
        Me.Lbl_Ort.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Lbl_Ort.Location = New System.Drawing.Point(28, 323)
        Me.Lbl_Ort.Name = "Lbl_Ort"
        Me.Lbl_Ort.Size = New System.Drawing.Size(58, 14)
        Me.Lbl_Ort.TabIndex = 21
        Me.Lbl_Ort.Text = "Ort"
        Me.Lbl_Ort.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'TB_NewPlz
        '
        Me.TB_NewPlz.Location = New System.Drawing.Point(92, 289)
        Me.TB_NewPlz.MaxLength = 7
        Me.TB_NewPlz.Name = "TB_NewPlz"
        Me.TB_NewPlz.Size = New System.Drawing.Size(74, 22)
        Me.TB_NewPlz.TabIndex = 7
        '
        'Lbl_plz
        '
        Me.Lbl_plz.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Lbl_plz.Location = New System.Drawing.Point(28, 291)
        Me.Lbl_plz.Name = "Lbl_plz"
        Me.Lbl_plz.Size = New System.Drawing.Size(58, 14)
        Me.Lbl_plz.TabIndex = 20
        Me.Lbl_plz.Text = "Plz"
        Me.Lbl_plz.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'TB_NewStrasse
        '
        Me.TB_NewStrasse.Location = New System.Drawing.Point(92, 257)
        Me.TB_NewStrasse.MaxLength = 25
        Me.TB_NewStrasse.Name = "TB_NewStrasse"
        Me.TB_NewStrasse.Size = New System.Drawing.Size(184, 22)
        Me.TB_NewStrasse.TabIndex = 6
        '
        'Lbl_Strasse
        '
        Me.Lbl_Strasse.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Lbl_Strasse.Location = New System.Drawing.Point(28, 259)
        Me.Lbl_Strasse.Name = "Lbl_Strasse"
        Me.Lbl_Strasse.Size = New System.Drawing.Size(58, 14)
        Me.Lbl_Strasse.TabIndex = 19
        Me.Lbl_Strasse.Text = "Straße"
        Me.Lbl_Strasse.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'TB_NewVorname
        '
        Me.TB_NewVorname.Location = New System.Drawing.Point(92, 225)
        Me.TB_NewVorname.MaxLength = 25
        Me.TB_NewVorname.Name = "TB_NewVorname"
        Me.TB_NewVorname.Size = New System.Drawing.Size(184, 22)
        Me.TB_NewVorname.TabIndex = 5
        '
        'Lbl_Vorname
        '
        Me.Lbl_Vorname.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Lbl_Vorname.Location = New System.Drawing.Point(28, 227)
        Me.Lbl_Vorname.Name = "Lbl_Vorname"
        Me.Lbl_Vorname.Size = New System.Drawing.Size(58, 14)
        Me.Lbl_Vorname.TabIndex = 18
        Me.Lbl_Vorname.Text = "Vorname"
        Me.Lbl_Vorname.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'TB_NewName
        '
        Me.TB_NewName.Location = New System.Drawing.Point(92, 193)
        Me.TB_NewName.MaxLength = 25
        Me.TB_NewName.Name = "TB_NewName"
        Me.TB_NewName.Size = New System.Drawing.Size(184, 22)
        Me.TB_NewName.TabIndex = 4
        '
        'Btn_SaveAs
        '
        Me.Btn_SaveAs.Location = New System.Drawing.Point(371, 308)
        Me.Btn_SaveAs.Name = "Btn_SaveAs"
        Me.Btn_SaveAs.Size = New System.Drawing.Size(96, 35)
        Me.Btn_SaveAs.TabIndex = 2
        Me.Btn_SaveAs.Text = "als neuer Gast speichern"
        Me.Btn_SaveAs.UseVisualStyleBackColor = True
        '
        'DGV_Gaeste
        '
        Me.DGV_Gaeste.AllowUserToAddRows = False
        Me.DGV_Gaeste.AllowUserToDeleteRows = False
        Me.DGV_Gaeste.AllowUserToResizeColumns = False
        Me.DGV_Gaeste.AllowUserToResizeRows = False
        Me.DGV_Gaeste.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.Fill
        Me.DGV_Gaeste.AutoSizeRowsMode = System.Windows.Forms.DataGridViewAutoSizeRowsMode.DisplayedCells
        Me.DGV_Gaeste.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DGV_Gaeste.Location = New System.Drawing.Point(31, 75)
        Me.DGV_Gaeste.MultiSelect = False
        Me.DGV_Gaeste.Name = "DGV_Gaeste"
        Me.DGV_Gaeste.ReadOnly = True
        Me.DGV_Gaeste.RowHeadersVisible = False
        Me.DGV_Gaeste.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.DGV_Gaeste.Size = New System.Drawing.Size(436, 101)
        Me.DGV_Gaeste.TabIndex = 3
        '
        'Lbl_Name
        '
        Me.Lbl_Name.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Lbl_Name.Location = New System.Drawing.Point(28, 195)
        Me.Lbl_Name.Name = "Lbl_Name"
        Me.Lbl_Name.Size = New System.Drawing.Size(58, 14)
        Me.Lbl_Name.TabIndex = 17
        Me.Lbl_Name.Text = "Name"
        Me.Lbl_Name.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Lbl_Hdr_DGV
        '
        Me.Lbl_Hdr_DGV.Font = New System.Drawing.Font("Segoe UI Semibold", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Lbl_Hdr_DGV.ForeColor = System.Drawing.SystemColors.HotTrack
        Me.Lbl_Hdr_DGV.Location = New System.Drawing.Point(28, 55)
        Me.Lbl_Hdr_DGV.Name = "Lbl_Hdr_DGV"
        Me.Lbl_Hdr_DGV.Size = New System.Drawing.Size(58, 17)
        Me.Lbl_Hdr_DGV.TabIndex = 16
        Me.Lbl_Hdr_DGV.Text = "Gäste"
        Me.Lbl_Hdr_DGV.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Form_Anfrage
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(501, 566)
        Me.Controls.Add(Me.DGV_Gaeste)
        Me.Controls.Add(Me.TB_NewOrt)
        Me.Controls.Add(Me.Lbl_Ort)
        Me.Controls.Add(Me.TB_NewPlz)
        Me.Controls.Add(Me.Lbl_plz)
        Me.Controls.Add(Me.TB_NewStrasse)
        Me.Controls.Add(Me.Lbl_Strasse)
        Me.Controls.Add(Me.TB_NewVorname)
        Me.Controls.Add(Me.Lbl_Hdr_DGV)
        Me.Controls.Add(Me.Lbl_Name)
        Me.Controls.Add(Me.Lbl_Vorname)
        Me.Controls.Add(Me.TB_NewName)
        Me.Controls.Add(Me.Lbl_Erwachsene)
        Me.Controls.Add(Me.Lbl_Kinder)
        Me.Controls.Add(Me.Btn_SaveAs)
        Me.Controls.Add(Me.Btn_Print)
        Me.Controls.Add(Me.Btn_Cancel)
        Me.Controls.Add(Me.TB_Kinder)
        Me.Controls.Add(Me.TB_Erwachsene)
        Me.Controls.Add(Me.CB_Bettzeug)
        Me.Controls.Add(Me.CB_Wohnung)
        Me.Controls.Add(Me.Lbl_Wohnung)
        Me.Controls.Add(Me.Lbl_Abreisetag)
        Me.Controls.Add(Me.Lbl_Anreisetag)
        Me.Controls.Add(Me.Lbl_Header)
        Me.Controls.Add(Me.DTP_Abreisetag)
        Me.Controls.Add(Me.DTP_Anreisetag)
        Me.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Form_Anfrage"
        Me.Text = "Ferienwohnungplaner"
        CType(Me.DGV_Gaeste, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents DTP_Anreisetag As System.Windows.Forms.DateTimePicker
    Friend WithEvents DTP_Abreisetag As System.Windows.Forms.DateTimePicker
    Friend WithEvents Lbl_Header As System.Windows.Forms.Label
    Friend WithEvents Lbl_Anreisetag As System.Windows.Forms.Label
    Friend WithEvents Lbl_Abreisetag As System.Windows.Forms.Label
    Friend WithEvents Lbl_Wohnung As System.Windows.Forms.Label
    Friend WithEvents CB_Wohnung As System.Windows.Forms.ComboBox
    Friend WithEvents CB_Bettzeug As System.Windows.Forms.CheckBox
    Friend WithEvents TB_Erwachsene As System.Windows.Forms.TextBox
    Friend WithEvents TB_Kinder As System.Windows.Forms.TextBox
    Friend WithEvents Btn_Cancel As System.Windows.Forms.Button
    Friend WithEvents Btn_Print As System.Windows.Forms.Button
    Friend WithEvents Lbl_Kinder As System.Windows.Forms.Label
    Friend WithEvents Lbl_Erwachsene As System.Windows.Forms.Label
    Friend WithEvents TB_NewOrt As System.Windows.Forms.TextBox
    Friend WithEvents Lbl_Ort As System.Windows.Forms.Label
    Friend WithEvents TB_NewPlz As System.Windows.Forms.TextBox
    Friend WithEvents Lbl_plz As System.Windows.Forms.Label
    Friend WithEvents TB_NewStrasse As System.Windows.Forms.TextBox
    Friend WithEvents Lbl_Strasse As System.Windows.Forms.Label
    Friend WithEvents TB_NewVorname As System.Windows.Forms.TextBox
    Friend WithEvents Lbl_Vorname As System.Windows.Forms.Label
    Friend WithEvents TB_NewName As System.Windows.Forms.TextBox
    Friend WithEvents Btn_SaveAs As System.Windows.Forms.Button
    Friend WithEvents DGV_Gaeste As System.Windows.Forms.DataGridView
    Friend WithEvents Lbl_Name As System.Windows.Forms.Label
    Friend WithEvents Lbl_Hdr_DGV As System.Windows.Forms.Label
End Class
