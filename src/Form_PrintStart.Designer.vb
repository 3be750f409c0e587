<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Form_PrintStart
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
        Me.Lbl_Printer = New System.Windows.Forms.Label()
        Me.CB_Printer = New System.Windows.Forms.ComboBox()
        Me.Lbl_Copies = New System.Windows.Forms.Label()
        Me.UD_Copies = New System.Windows.Forms.NumericUpDown()
        Me.CB_Preview = New System.Windows.Forms.CheckBox()
        Me.Btn_cancel = New System.Windows.Forms.Button()
        Me.Btn_ok = New System.Windows.Forms.Button()
        CType(Me.UD_Copies, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Lbl_Printer
        '
        Me.Lbl_Printer.AutoSize = True
        Me.Lbl_Printer.Location = New System.Drawing.Point(12, 19)
        Me.Lbl_Printer.Name = "Lbl_Printer"
        Me.Lbl_Printer.Size = New System.Drawing.Size(43, 13)
        Me.Lbl_Printer.TabIndex = 0
        Me.Lbl_Printer.Text = "Drucker"
        '
        'CB_Printer
        '
        Me.CB_Printer.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CB_Printer.FormattingEnabled = True
        Me.CB_Printer.Location = New System.Drawing.Point(80, 16)
        Me.CB_Printer.Name = "CB_Printer"
        Me.CB_Printer.Size = New System.Drawing.Size(220, 21)
        Me.CB_Printer.TabIndex = 1
        '
        'Lbl_Copies
        '
        Me.Lbl_Copies.AutoSize = True
        Me.Lbl_Copies.Location = New System.Drawing.Point(12, 52)
        Me.Lbl_Copies.Name = "Lbl_Copies"
        Me.Lbl_Copies.Size = New System.Drawing.Size(37, 13)
        Me.Lbl_Copies.TabIndex = 2
        Me.Lbl_Copies.Text = "Kopien"
        '
        'UD_Copies
        '
        Me.UD_Copies.Location = New System.Drawing.Point(80, 50)
        Me.UD_Copies.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.UD_Copies.Name = "UD_Copies"
        Me.UD_Copies.Size = New System.Drawing.Size(50, 20)
        Me.UD_Copies.TabIndex = 3
        Me.UD_Copies.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'CB_Preview
        '
        Me.CB_Preview.AutoSize = True
        Me.CB_Preview.Location = New System.Drawing.Point(80, 82)
        Me.CB_Preview.Name = "CB_Preview"
        Me.CB_Preview.Size = New System.Drawing.Size(118, 17)
        Me.CB_Preview.TabIndex = 4
        Me.CB_Preview.Text = "Seitenvorschau"
        Me.CB_Preview.UseVisualStyleBackColor = True
        '
        'Btn_cancel
        '
        Me.Btn_cancel.Location = New System.Drawing.Point(136, 116)
        Me.Btn_cancel.Name = "Btn_cancel"
        Me.Btn_cancel.Size = New System.Drawing.Size(79, 29)
        Me.Btn_cancel.TabIndex = 6
        Me.Btn_cancel.Text = "abbrechen"
        Me.Btn_cancel.UseVisualStyleBackColor = True
        '
        'Btn_ok
        '
        Me.Btn_ok.Location = New System.Drawing.Point(221, 116)
        Me.Btn_ok.Name = "Btn_ok"
        Me.Btn_ok.Size = New System.Drawing.Size(79, 29)
        Me.Btn_ok.TabIndex = 5
        Me.Btn_ok.Text = "ok"
        Me.Btn_ok.UseVisualStyleBackColor = True
        '
        'Form_PrintStart
        '
        Me.AcceptButton = Me.Btn_ok
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.Btn_cancel
        Me.ClientSize = New System.Drawing.Size(316, 160)
        Me.Controls.Add(Me.Btn_ok)
        Me.Controls.Add(Me.Btn_cancel)
        Me.Controls.Add(Me.CB_Preview)
        Me.Controls.Add(Me.UD_Copies)
        Me.Controls.Add(Me.Lbl_Copies)
        Me.Controls.Add(Me.CB_Printer)
        Me.Controls.Add(Me.Lbl_Printer)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Form_PrintStart"
        Me.Text = "Drucken"
        CType(Me.UD_Copies, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Lbl_Printer As Label
    Friend WithEvents CB_Printer As ComboBox
    Friend WithEvents Lbl_Copies As Label
    Friend WithEvents UD_Copies As NumericUpDown
    Friend WithEvents CB_Preview As CheckBox
    Friend WithEvents Btn_cancel As Button
    Friend WithEvents Btn_ok As Button
End Class
