<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Form_NeueBuchung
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Form_NeueBuchung))
        Me.DTP_Anreisetag = New System.Windows.Forms.DateTimePicker()
        Me.DTP_Abreisetag = New System.Windows.Forms.DateTimePicker()
        Me.DGV_Gaeste = New System.Windows.Forms.DataGridView()
        Me.Lbl_Header = New System.Windows.Forms.Label()
        Me.Lbl_Hdr_DGV = New System.Windows.Forms.Label()
        Me.Lbl_Anreisetag = New System.Windows.Forms.Label()
        Me.Lbl_Abreisetag = New System.Windows.Forms.Label()
        Me.Lbl_Wohnung = New System.Windows.Forms.Label()
        Me.CB_Wohnung = New System.Windows.Forms.ComboBox()
        Me.CB_Bettzeug = New System.Windows.Forms.CheckBox()
        Me.TB_Erwachsene = New System.Windows.Forms.TextBox()
        Me.TB_Kinder = New System.Windows.Forms.TextBox()
        Me.Btn_Cancel = New System.Windows.Forms.Button()
        Me.Btn_Save = New System.Windows.Forms.Button()
        Me.Lbl_Kinder = New System.Windows.Forms.Label()
        Me.Lbl_Erwachsene = New System.Windows.Forms.Label()
        Me.Btn_NewGast = New System.Windows.Forms.Button()
        CType(Me.DGV_Gaeste, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'DTP_Anreisetag
        '
        Me.DTP_Anreisetag.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.DTP_Anreisetag.Location = New System.Drawing.Point(120, 337)
        Me.DTP_Anreisetag.Name = "DTP_Anreisetag"
        Me.DTP_Anreisetag.Size = New System.Drawing.Size(107, 22)
        Me.DTP_Anreisetag.TabIndex = 0
        '
        'DTP_Abreisetag
        '
        Me.DTP_Abreisetag.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.DTP_Abreisetag.Location = New System.Drawing.Point(120, 374)
        Me.DTP_Abreisetag.Name = "DTP_Abreisetag"
        Me.DTP_Abreisetag.Size = New System.Drawing.Size(107, 22)
        Me.DTP_Abreisetag.TabIndex = 1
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
        Me.DGV_Gaeste.Location = New System.Drawing.Point(32, 74)
        Me.DGV_Gaeste.MultiSelect = False
        Me.DGV_Gaeste.Name = "DGV_Gaeste"
        Me.DGV_Gaeste.ReadOnly = True
        Me.DGV_Gaeste.RowHeadersVisible = False
        Me.DGV_Gaeste.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.DGV_Gaeste.Size = New System.Drawing.Size(436, 241)
        Me.DGV_Gaeste.TabIndex = 9
        '
        'Lbl_Header
        '
        Me.Lbl_Header.Font = New System.Drawing.Font("Segoe UI Semibold", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Lbl_Header.ForeColor = System.Drawing.SystemColors.HotTrack
        Me.Lbl_Header.Location = New System.Drawing.Point(166, 9)
        Me.Lbl_Header.Name = "Lbl_Header"
        Me.Lbl_Header.Size = New System.Drawing.Size(182, 34)
        Me.Lbl_Header.TabIndex = 11
        Me.Lbl_Header.Text = "Neue Buchung"
        '
        'Lbl_Hdr_DGV
        '
        Me.Lbl_Hdr_DGV.AutoSize = True
        Me.Lbl_Hdr_DGV.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Lbl_Hdr_DGV.ForeColor = System.Drawing.SystemColors.HotTrack
        Me.Lbl_Hdr_DGV.Location = New System.Drawing.Point(29, 58)
        Me.Lbl_Hdr_DGV.Name = "Lbl_Hdr_DGV"
        Me.Lbl_Hdr_DGV.Size = New System.Drawing.Size(89, 13)
        Me.Lbl_Hdr_DGV.TabIndex = 10
        Me.Lbl_Hdr_DGV.Text = "Gast auswählen"
        '
        'Lbl_Anreisetag
        '
        Me.Lbl_Anreisetag.AutoSize = True
        Me.Lbl_Anreisetag.Location = New System.Drawing.Point(29, 337)
        Me.Lbl_Anreisetag.Name = "Lbl_Anreisetag"
        Me.Lbl_Anreisetag.Size = New System.Drawing.Size(62, 13)
        Me.Lbl_Anreisetag.TabIndex = 12
        Me.Lbl_Anreisetag.Text = "Anreisetag"
        Me.Lbl_Anreisetag.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Lbl_Abreisetag
        '
        Me.Lbl_Abreisetag.AutoSize = True
        Me.Lbl_Abreisetag.Location = New System.Drawing.Point(29, 374)
        Me.Lbl_Abreisetag.Name = "Lbl_Abreisetag"
        Me.Lbl_Abreisetag.Size = New System.Drawing.Size(62, 13)
        Me.Lbl_Abreisetag.TabIndex = 13
        Me.Lbl_Abreisetag.Text = "Abreisetag"
        '
        'Lbl_Wohnung
        '
        Me.Lbl_Wohnung.AutoSize = True
        Me.Lbl_Wohnung.Location = New System.Drawing.Point(29, 414)
        Me.Lbl_Wohnung.Name = "Lbl_Wohnung"
        Me.Lbl_Wohnung.Size = New System.Drawing.Size(60, 13)
        Me.Lbl_Wohnung.TabIndex = 14
        Me.Lbl_Wohnung.Text = "Wohnung"
        '
        'CB_Wohnung
        '
        Me.CB_Wohnung.FormattingEnabled = True
        Me.CB_Wohnung.Location = New System.Drawing.Point(120, 411)
        Me.CB_Wohnung.Name = "CB_Wohnung"
        Me.CB_Wohnung.Size = New System.Drawing.Size(107, 21)
        Me.CB_Wohnung.TabIndex = 2
        '
        'CB_Bettzeug
        '
        Me.CB_Bettzeug.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.CB_Bettzeug.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.CB_Bettzeug.Location = New System.Drawing.Point(29, 518)
        Me.CB_Bettzeug.Margin = New System.Windows.Forms.Padding(0, 3, 3, 3)
        Me.CB_Bettzeug.Name = "CB_Bettzeug"
        Me.CB_Bettzeug.Size = New System.Drawing.Size(87, 26)
        Me.CB_Bettzeug.TabIndex = 5
        Me.CB_Bettzeug.Text = "Bettwäsche"
        Me.CB_Bettzeug.UseVisualStyleBackColor = True
        '
        'TB_Erwachsene
        '
        Me.TB_Erwachsene.Location = New System.Drawing.Point(120, 446)
        Me.TB_Erwachsene.Name = "TB_Erwachsene"
        Me.TB_Erwachsene.Size = New System.Drawing.Size(32, 22)
        Me.TB_Erwachsene.TabIndex = 3
        '
        'TB_Kinder
        '
        Me.TB_Kinder.Location = New System.Drawing.Point(120, 484)
        Me.TB_Kinder.Name = "TB_Kinder"
        Me.TB_Kinder.Size = New System.Drawing.Size(32, 22)
        Me.TB_Kinder.TabIndex = 4
        '
        'Btn_Cancel
        '
        Me.Btn_Cancel.Location = New System.Drawing.Point(285, 512)
        Me.Btn_Cancel.Name = "Btn_Cancel"
        Me.Btn_Cancel.Size = New System.Drawing.Size(77, 28)
        Me.Btn_Cancel.TabIndex = 7
        Me.Btn_Cancel.Text = "abbrechen"
        Me.Btn_Cancel.UseVisualStyleBackColor = True
        '
        'Btn_Save
        '
        Me.Btn_Save.Location = New System.Drawing.Point(391, 512)
        Me.Btn_Save.Name = "Btn_Save"
        Me.Btn_Save.Size = New System.Drawing.Size(77, 28)
        Me.Btn_Save.TabIndex = 6
        Me.Btn_Save.Text = "speichern"
        Me.Btn_Save.UseVisualStyleBackColor = True
        '
        'Lbl_Kinder
        '
        Me.Lbl_Kinder.AutoSize = True
        Me.Lbl_Kinder.Location = New System.Drawing.Point(29, 484)
        Me.Lbl_Kinder.Name = "Lbl_Kinder"
        Me.Lbl_Kinder.Size = New System.Drawing.Size(40, 13)
        Me.Lbl_Kinder.TabIndex = 16
        Me.Lbl_Kinder.Text = "Kinder"
        Me.Lbl_Kinder.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Lbl_Erwachsene
        '
        Me.Lbl_Erwachsene.AutoSize = True
        Me.Lbl_Erwachsene.Location = New System.Drawing.Point(29, 449)
        Me.Lbl_Erwachsene.Name = "Lbl_Erwachsene"
        Me.Lbl_Erwachsene.Size = New System.Drawing.Size(68, 13)
        Me.Lbl_Erwachsene.TabIndex = 15
        Me.Lbl_Erwachsene.Text = "Erwachsene"
        Me.Lbl_Erwachsene.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Btn_NewGast
        '
        Me.Btn_NewGast.Location = New System.Drawing.Point(391, 337)
        Me.Btn_NewGast.Name = "Btn_NewGast"
        Me.Btn_NewGast.Size = New System.Drawing.Size(77, 28)
        Me.Btn_NewGast.TabIndex = 8
        Me.Btn_NewGast.Text = "neuer Gast"
        Me.Btn_NewGast.UseVisualStyleBackColor = True
        '
        'Form_NeueBuchung
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(489, 552)
        Me.Controls.Add(Me.Btn_NewGast)
        Me.Controls.Add(Me.Lbl_Erwachsene)
        Me.Controls.Add(Me.Lbl_Kinder)
        Me.Controls.Add(Me.Btn_Save)
        Me.Controls.Add(Me.Btn_Cancel)
        Me.Controls.Add(Me.TB_Kinder)
        Me.Controls.Add(Me.TB_Erwachsene)
        Me.Controls.Add(Me.CB_Bettzeug)
        Me.Controls.Add(Me.CB_Wohnung)
        Me.Controls.Add(Me.Lbl_Wohnung)
        Me.Controls.Add(Me.Lbl_Abreisetag)
        Me.Controls.Add(Me.Lbl_Anreisetag)
        Me.Controls.Add(Me.Lbl_Hdr_DGV)
        Me.Controls.Add(Me.Lbl_Header)
        Me.Controls.Add(Me.DGV_Gaeste)
        Me.Controls.Add(Me.DTP_Abreisetag)
        Me.Controls.Add(Me.DTP_Anreisetag)
        Me.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Form_NeueBuchung"
        Me.Text = "Ferienwohnungplaner"
        CType(Me.DGV_Gaeste, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents DTP_Anreisetag As DateTimePicker
    Friend WithEvents DTP_Abreisetag As DateTimePicker
    Friend WithEvents DGV_Gaeste As DataGridView
    Friend WithEvents Lbl_Header As Label
    Friend WithEvents Lbl_Hdr_DGV As Label
    Friend WithEvents Lbl_Anreisetag As Label
    Friend WithEvents Lbl_Abreisetag As Label
    Friend WithEvents Lbl_Wohnung As Label
    Friend WithEvents CB_Wohnung As ComboBox
    Friend WithEvents CB_Bettzeug As CheckBox
    Friend WithEvents TB_Erwachsene As TextBox
    Friend WithEvents TB_Kinder As TextBox
    Friend WithEvents Btn_Cancel As Button
    Friend WithEvents Btn_Save As Button
    Friend WithEvents Lbl_Kinder As Label
    Friend WithEvents Lbl_Erwachsene As Label
    Friend WithEvents Btn_NewGast As Button
End Class
