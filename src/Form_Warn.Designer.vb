<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Form_Warn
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Form_Warn))
        Me.SplitContainer1 = New System.Windows.Forms.SplitContainer()
        Me.PB_Warn = New System.Windows.Forms.PictureBox()
        Me.Lbl_Message = New System.Windows.Forms.Label()
        Me.Btn_cancel = New System.Windows.Forms.Button()
        Me.Btn_ok = New System.Windows.Forms.Button()
        Me.CB_repeat = New System.Windows.Forms.CheckBox()
        CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer1.Panel1.SuspendLayout()
        Me.SplitContainer1.Panel2.SuspendLayout()
        Me.SplitContainer1.SuspendLayout()
        CType(Me.PB_Warn, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'SplitContainer1
        '
        Me.SplitContainer1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer1.Location = New System.Drawing.Point(0, 0)
        Me.SplitContainer1.Name = "SplitContainer1"
        Me.SplitContainer1.Orientation = System.Windows.Forms.Orientation.Horizontal
        '
        'SplitContainer1.Panel1
        '
        Me.SplitContainer1.Panel1.BackColor = System.Drawing.Color.White
        Me.SplitContainer1.Panel1.Controls.Add(Me.PB_Warn)
        Me.SplitContainer1.Panel1.Controls.Add(Me.Lbl_Message)
        '
        'SplitContainer1.Panel2
        '
        Me.SplitContainer1.Panel2.Controls.Add(Me.Btn_cancel)
        Me.SplitContainer1.Panel2.Controls.Add(Me.Btn_ok)
        Me.SplitContainer1.Panel2.Controls.Add(Me.CB_repeat)
        Me.SplitContainer1.Size = New System.Drawing.Size(431, 179)
        Me.SplitContainer1.SplitterDistance = 126
        Me.SplitContainer1.TabIndex = 0
        '
        'PB_Warn
        '
        Me.PB_Warn.Image = My.Resources.Resources.warnung
        Me.PB_Warn.Location = New System.Drawing.Point(23, 34)
        Me.PB_Warn.Name = "PB_Warn"
        Me.PB_Warn.Size = New System.Drawing.Size(44, 49)
        Me.PB_Warn.TabIndex = 1
        Me.PB_Warn.TabStop = False
        '
        'Lbl_Message
        '
        Me.Lbl_Message.AutoSize = True
        Me.Lbl_Message.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Lbl_Message.Location = New System.Drawing.Point(91, 51)
        Me.Lbl_Message.Name = "Lbl_Message"
        Me.Lbl_Message.Size = New System.Drawing.Size(61, 17)
        Me.Lbl_Message.TabIndex = 0
        Me.Lbl_Message.Text = "Message"
        '
        'Btn_cancel
        '
        Me.Btn_cancel.Location = New System.Drawing.Point(246, 10)
        Me.Btn_cancel.Name = "Btn_cancel"
        Me.Btn_cancel.Size = New System.Drawing.Size(79, 29)
        Me.Btn_cancel.TabIndex = 1
        Me.Btn_cancel.Text = "abbrechen"
        Me.Btn_cancel.UseVisualStyleBackColor = True
        '
        'Btn_ok
        '
        Me.Btn_ok.Location = New System.Drawing.Point(340, 10)
        Me.Btn_ok.Name = "Btn_ok"
        Me.Btn_ok.Size = New System.Drawing.Size(79, 29)
        Me.Btn_ok.TabIndex = 0
        Me.Btn_ok.Text = "ok"
        Me.Btn_ok.UseVisualStyleBackColor = True
        '
        'CB_repeat
        '
        Me.CB_repeat.AutoSize = True
        Me.CB_repeat.Location = New System.Drawing.Point(12, 17)
        Me.CB_repeat.Name = "CB_repeat"
        Me.CB_repeat.Size = New System.Drawing.Size(183, 17)
        Me.CB_repeat.TabIndex = 2
        Me.CB_repeat.Text = "Warnung nicht mehr anzeigen"
        Me.CB_repeat.UseVisualStyleBackColor = True
        '
        'Form_Warn
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(431, 179)
        Me.Controls.Add(Me.SplitContainer1)
        Me.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Form_Warn"
        Me.Text = "Form_Warn"
        Me.SplitContainer1.Panel1.ResumeLayout(False)
        Me.SplitContainer1.Panel1.PerformLayout()
        Me.SplitContainer1.Panel2.ResumeLayout(False)
        Me.SplitContainer1.Panel2.PerformLayout()
        CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer1.ResumeLayout(False)
        CType(Me.PB_Warn, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents SplitContainer1 As SplitContainer
    Friend WithEvents CB_repeat As CheckBox
    Friend WithEvents Lbl_Message As Label
    Friend WithEvents Btn_ok As Button
    Friend WithEvents Btn_cancel As Button
    Friend WithEvents PB_Warn As PictureBox
End Class
