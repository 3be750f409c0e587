<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Form_info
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
        Me.Lbl_Name = New System.Windows.Forms.Label()
        Me.Lbl_Version = New System.Windows.Forms.Label()
        Me.Lbl_Web = New System.Windows.Forms.Label()
        Me.Lbl_Mail = New System.Windows.Forms.Label()
        Me.Btn_ok = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'Lbl_Name
        '
        Me.Lbl_Name.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Lbl_Name.Location = New System.Drawing.Point(22, 20)
        Me.Lbl_Name.Name = "Lbl_Name"
        Me.Lbl_Name.Size = New System.Drawing.Size(240, 17)
        Me.Lbl_Name.TabIndex = 0
        Me.Lbl_Name.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Lbl_Version
        '
        Me.Lbl_Version.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Lbl_Version.Location = New System.Drawing.Point(22, 45)
        Me.Lbl_Version.Name = "Lbl_Version"
        Me.Lbl_Version.Size = New System.Drawing.Size(240, 15)
        Me.Lbl_Version.TabIndex = 1
        Me.Lbl_Version.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Lbl_Web
        '
        Me.Lbl_Web.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Lbl_Web.Location = New System.Drawing.Point(22, 80)
        Me.Lbl_Web.Name = "Lbl_Web"
        Me.Lbl_Web.Size = New System.Drawing.Size(240, 15)
        Me.Lbl_Web.TabIndex = 2
        Me.Lbl_Web.Text = "www.fewo-planer.example"
        Me.Lbl_Web.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Lbl_Mail
        '
        Me.Lbl_Mail.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Lbl_Mail.Location = New System.Drawing.Point(22, 100)
        Me.Lbl_Mail.Name = "Lbl_Mail"
        Me.Lbl_Mail.Size = New System.Drawing.Size(240, 15)
        Me.Lbl_Mail.TabIndex = 3
        Me.Lbl_Mail.Text = "mail@vendor.example"
        Me.Lbl_Mail.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Btn_ok
        '
        Me.Btn_ok.Location = New System.Drawing.Point(100, 136)
        Me.Btn_ok.Name = "Btn_ok"
        Me.Btn_ok.Size = New System.Drawing.Size(84, 26)
        Me.Btn_ok.TabIndex = 4
        Me.Btn_ok.Text = "ok"
        Me.Btn_ok.UseVisualStyleBackColor = True
        '
        'Form_info
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(284, 176)
        Me.Controls.Add(Me.Btn_ok)
        Me.Controls.Add(Me.Lbl_Mail)
        Me.Controls.Add(Me.Lbl_Web)
        Me.Controls.Add(Me.Lbl_Version)
        Me.Controls.Add(Me.Lbl_Name)
        Me.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Form_info"
        Me.Text = "Info"
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents Lbl_Name As Label
    Friend WithEvents Lbl_Version As Label
    Friend WithEvents Lbl_Web As Label
    Friend WithEvents Lbl_Mail As Label
    Friend WithEvents Btn_ok As Button
End Class
