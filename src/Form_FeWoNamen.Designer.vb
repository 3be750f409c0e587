<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Form_FeWoNamen
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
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

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Form_FeWoNamen))
        Me.Lbl_Header = New System.Windows.Forms.Label()
        Me.Btn_save = New System.Windows.Forms.Button()
        Me.Btn_cancel = New System.Windows.Forms.Button()
        Me.Lbl_NrHeader = New System.Windows.Forms.Label()
        Me.Lbl_BezHeader = New System.Windows.Forms.Label()
        Me.Lbl_Kategorie = New System.Windows.Forms.Label()
        Me.SuspendLayout()
        '
        'Lbl_Header
        '
        Me.Lbl_Header.AutoSize = True
        Me.Lbl_Header.Font = New System.Drawing.Font("Segoe UI Semibold", 16.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Lbl_Header.ForeColor = System.Drawing.SystemColors.HotTrack
        Me.Lbl_Header.Location = New System.Drawing.Point(29, 25)
        Me.Lbl_Header.Name = "Lbl_Header"
        Me.Lbl_Header.Size = New System.Drawing.Size(189, 30)
        Me.Lbl_Header.TabIndex = 0
        Me.Lbl_Header.Text = "Wohnungsnamen"
        '
        'Btn_save
        '
        Me.Btn_save.Location = New System.Drawing.Point(173, 414)
        Me.Btn_save.Name = "Btn_save"
        Me.Btn_save.Size = New System.Drawing.Size(77, 27)
        Me.Btn_save.TabIndex = 0
        Me.Btn_save.Text = "speichern"
        Me.Btn_save.UseVisualStyleBackColor = True
        '
        'Btn_cancel
        '
        Me.Btn_cancel.Location = New System.Drawing.Point(34, 414)
        Me.Btn_cancel.Name = "Btn_cancel"
        Me.Btn_cancel.Size = New System.Drawing.Size(77, 27)
        Me.Btn_cancel.TabIndex = 1
        Me.Btn_cancel.Text = "abbrechen"
        Me.Btn_cancel.UseVisualStyleBackColor = True
        '
        'Lbl_NrHeader
        '
        Me.Lbl_NrHeader.AutoSize = True
        Me.Lbl_NrHeader.Location = New System.Drawing.Point(37, 77)
        Me.Lbl_NrHeader.Name = "Lbl_NrHeader"
        Me.Lbl_NrHeader.Size = New System.Drawing.Size(19, 13)
        Me.Lbl_NrHeader.TabIndex = 9
        Me.Lbl_NrHeader.Text = "Nr"
        '
        'Lbl_BezHeader
        '
        Me.Lbl_BezHeader.AutoSize = True
        Me.Lbl_BezHeader.Location = New System.Drawing.Point(88, 77)
        Me.Lbl_BezHeader.Name = "Lbl_BezHeader"
        Me.Lbl_BezHeader.Size = New System.Drawing.Size(74, 13)
        Me.Lbl_BezHeader.TabIndex = 10
        Me.Lbl_BezHeader.Text = "Bezeichnung"
        '
        'Lbl_Kategorie
        '
        Me.Lbl_Kategorie.AutoSize = True
        Me.Lbl_Kategorie.Location = New System.Drawing.Point(194, 77)
        Me.Lbl_Kategorie.Name = "Lbl_Kategorie"
        Me.Lbl_Kategorie.Size = New System.Drawing.Size(56, 13)
        Me.Lbl_Kategorie.TabIndex = 32
        Me.Lbl_Kategorie.Text = "Kategorie"
        '
        'Form_FeWoNamen
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(262, 459)
        Me.Controls.Add(Me.Lbl_Kategorie)
        Me.Controls.Add(Me.Btn_cancel)
        Me.Controls.Add(Me.Lbl_BezHeader)
        Me.Controls.Add(Me.Lbl_NrHeader)
        Me.Controls.Add(Me.Btn_save)
        Me.Controls.Add(Me.Lbl_Header)
        Me.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Form_FeWoNamen"
        Me.Text = "Ferienwohnungsplaner"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents Lbl_Header As Label
    Friend WithEvents Btn_save As Button
    Friend WithEvents Btn_cancel As Button
    Friend WithEvents Lbl_NrHeader As Label
    Friend WithEvents Lbl_BezHeader As Label
    Friend WithEvents Lbl_Kategorie As Label
End Class
