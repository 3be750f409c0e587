<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Form_Regist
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Form_Regist))
        Me.Lbl_MAC_Header = New System.Windows.Forms.Label()
        Me.Lbl_MAC = New System.Windows.Forms.Label()
        Me.Lbl_1 = New System.Windows.Forms.Label()
        Me.Lbl_3 = New System.Windows.Forms.Label()
        Me.Lbl_4 = New System.Windows.Forms.Label()
        Me.Lbl_5 = New System.Windows.Forms.Label()
        Me.Lbl_6 = New System.Windows.Forms.Label()
        Me.Lbl_7 = New System.Windows.Forms.Label()
        Me.Btn_cancel = New System.Windows.Forms.Button()
        Me.Lbl_2 = New System.Windows.Forms.Label()
        Me.Btn_mail = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'Lbl_MAC_Header
        '
        Me.Lbl_MAC_Header.AutoSize = True
        Me.Lbl_MAC_Header.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Lbl_MAC_Header.Location = New System.Drawing.Point(26, 23)
        Me.Lbl_MAC_Header.Name = "Lbl_MAC_Header"
        Me.Lbl_MAC_Header.Size = New System.Drawing.Size(85, 15)
        Me.Lbl_MAC_Header.TabIndex = 0
        Me.Lbl_MAC_Header.Text = "User-ID:"
        '
        'Lbl_MAC
        '
        Me.Lbl_MAC.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Lbl_MAC.Location = New System.Drawing.Point(128, 23)
        Me.Lbl_MAC.Name = "Lbl_MAC"
        Me.Lbl_MAC.Size = New System.Drawing.Size(129, 15)
        Me.Lbl_MAC.TabIndex = 1
        '
        'Lbl_1
        '
        Me.Lbl_1.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Lbl_1.Location = New System.Drawing.Point(22, 60)
        Me.Lbl_1.Name = "Lbl_1"
        Me.Lbl_1.Size = New System.Drawing.Size(235, 39)
        Me.Lbl_1.TabIndex = 2
        Me.Lbl_1.Text = "Zum Registrieren der Software senden Sie die User-ID an:"
        '
        'Lbl_3
        '
        Me.Lbl_3.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Lbl_3.Location = New System.Drawing.Point(22, 132)
        Me.Lbl_3.Name = "Lbl_3"
        Me.Lbl_3.Size = New System.Drawing.Size(235, 73)
        Me.Lbl_3.TabIndex = 3
        Me.Lbl_3.Text = "Sie können die User-ID auch telefonisch oder per Post übermitteln. Die Telefonnum" &
    "mer, bzw. Anschrift finden Sie im Menü"
        '
        'Lbl_4
        '
        Me.Lbl_4.AutoSize = True
        Me.Lbl_4.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Lbl_4.Location = New System.Drawing.Point(85, 177)
        Me.Lbl_4.Name = "Lbl_4"
        Me.Lbl_4.Size = New System.Drawing.Size(53, 15)
        Me.Lbl_4.TabIndex = 4
        Me.Lbl_4.Text = "? -> info"
        '
        'Lbl_5
        '
        Me.Lbl_5.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Lbl_5.Location = New System.Drawing.Point(22, 205)
        Me.Lbl_5.Name = "Lbl_5"
        Me.Lbl_5.Size = New System.Drawing.Size(235, 71)
        Me.Lbl_5.TabIndex = 5
        Me.Lbl_5.Text = "Nach Eingang der Zahlung erhalten Sie eine gültige Lizensierungsdatei, die im Men" &
    "ü"
        '
        'Lbl_6
        '
        Me.Lbl_6.AutoSize = True
        Me.Lbl_6.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Lbl_6.Location = New System.Drawing.Point(60, 235)
        Me.Lbl_6.Name = "Lbl_6"
        Me.Lbl_6.Size = New System.Drawing.Size(140, 180)
        Me.Lbl_6.TabIndex = 6
        Me.Lbl_6.Text = "Datei -> Lizenzdatei laden"
        '
        'Lbl_7
        '
        Me.Lbl_7.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Lbl_7.Location = New System.Drawing.Point(22, 250)
        Me.Lbl_7.Name = "Lbl_7"
        Me.Lbl_7.Size = New System.Drawing.Size(150, 71)
        Me.Lbl_7.TabIndex = 7
        Me.Lbl_7.Text = "ausgewählt werden muss."
        '
        'Btn_cancel
        '
        Me.Btn_cancel.Location = New System.Drawing.Point(146, 296)
        Me.Btn_cancel.Name = "Btn_cancel"
        Me.Btn_cancel.Size = New System.Drawing.Size(84, 26)
        Me.Btn_cancel.TabIndex = 6
        Me.Btn_cancel.Text = "abbrechen"
        Me.Btn_cancel.UseVisualStyleBackColor = True
        '
        'Lbl_2
        '
        Me.Lbl_2.AutoSize = True
        Me.Lbl_2.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Lbl_2.Location = New System.Drawing.Point(68, 99)
        Me.Lbl_2.Name = "Lbl_2"
        Me.Lbl_2.Size = New System.Drawing.Size(128, 17)
        Me.Lbl_2.TabIndex = 8
        Me.Lbl_2.Text = "mail@vendor.example"
        '
        'Btn_mail
        '
        Me.Btn_mail.Location = New System.Drawing.Point(54, 296)
        Me.Btn_mail.Name = "Btn_mail"
        Me.Btn_mail.Size = New System.Drawing.Size(84, 26)
        Me.Btn_mail.TabIndex = 9
        Me.Btn_mail.Text = "per Mail senden"
        Me.Btn_mail.UseVisualStyleBackColor = True
        '
        'Form_Regist
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(284, 334)
        Me.Controls.Add(Me.Btn_mail)
        Me.Controls.Add(Me.Lbl_2)
        Me.Controls.Add(Me.Btn_cancel)
        Me.Controls.Add(Me.Lbl_7)
        Me.Controls.Add(Me.Lbl_6)
        Me.Controls.Add(Me.Lbl_5)
        Me.Controls.Add(Me.Lbl_4)
        Me.Controls.Add(Me.Lbl_3)
        Me.Controls.Add(Me.Lbl_1)
        Me.Controls.Add(Me.Lbl_MAC)
        Me.Controls.Add(Me.Lbl_MAC_Header)
        Me.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Form_Regist"
        Me.Text = "Registrierung"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents Lbl_MAC_Header As Label
    Friend WithEvents Lbl_MAC As Label
    Friend WithEvents Lbl_1 As Label
    Friend WithEvents Lbl_3 As Label
    Friend WithEvents Lbl_4 As Label
    Friend WithEvents Lbl_5 As Label
    Friend WithEvents Lbl_6 As Label
    Friend WithEvents Lbl_7 As Label
    Friend WithEvents Btn_cancel As Button
    Friend WithEvents Lbl_2 As Label
    Friend WithEvents Btn_mail As Button
End Class
