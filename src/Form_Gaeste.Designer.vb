<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class Form_Gaeste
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
        Me.Lbl_Header = New System.Windows.Forms.Label()
        Me.DGV_Gaeste = New System.Windows.Forms.DataGridView()
        Me.TB_Name = New System.Windows.Forms.TextBox()
        Me.Lbl_Name = New System.Windows.Forms.Label()
        Me.TB_Vorname = New System.Windows.Forms.TextBox()
        Me.Lbl_Vorname = New System.Windows.Forms.Label()
        Me.TB_Strasse = New System.Windows.Forms.TextBox()
        Me.Lbl_Strasse = New System.Windows.Forms.Label()
        Me.TB_Plz = New System.Windows.Forms.TextBox()
        Me.Lbl_Plz = New System.Windows.Forms.Label()
        Me.TB_Ort = New System.Windows.Forms.TextBox()
        Me.Lbl_Ort = New System.Windows.Forms.Label()
        Me.Btn_New = New System.Windows.Forms.Button()
        Me.Btn_Change = New System.Windows.Forms.Button()
        Me.Btn_Delete = New System.Windows.Forms.Button()
        Me.Btn_Close = New System.Windows.Forms.Button()
        CType(Me.DGV_Gaeste, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Lbl_Header
        '
        Me.Lbl_Header.Font = New System.Drawing.Font("Segoe UI Semibold", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Lbl_Header.ForeColor = System.Drawing.SystemColors.HotTrack
        Me.Lbl_Header.Location = New System.Drawing.Point(137, 9)
        Me.Lbl_Header.Name = "Lbl_Header"
        Me.Lbl_Header.Size = New System.Drawing.Size(228, 34)
        Me.Lbl_Header.TabIndex = 14
        Me.Lbl_Header.Text = "Gäste"
        Me.Lbl_Header.TextAlign = System.Drawing.ContentAlignment.TopCenter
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
        Me.DGV_Gaeste.Location = New System.Drawing.Point(31, 55)
        Me.DGV_Gaeste.MultiSelect = False
        Me.DGV_Gaeste.Name = "DGV_Gaeste"
        Me.DGV_Gaeste.ReadOnly = True
        Me.DGV_Gaeste.RowHeadersVisible = False
        Me.DGV_Gaeste.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.DGV_Gaeste.Size = New System.Drawing.Size(436, 242)
        Me.DGV_Gaeste.TabIndex = 0
        '
        'TB_Name
        '
        Me.TB_Name.Location = New System.Drawing.Point(92, 315)
        Me.TB_Name.MaxLength = 25
        Me.TB_Name.Name = "TB_Name"
        Me.TB_Name.Size = New System.Drawing.Size(184, 22)
        Me.TB_Name.TabIndex = 1
        '
        'Lbl_Name
        '
        Me.Lbl_Name.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Lbl_Name.Location = New System.Drawing.Point(28, 317)
        Me.Lbl_Name.Name = "Lbl_Name"
        Me.Lbl_Name.Size = New System.Drawing.Size(58, 14)
        Me.Lbl_Name.TabIndex = 15
        Me.Lbl_Name.Text = "Name"
        Me.Lbl_Name.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'TB_Vorname
        '
        Me.TB_Vorname.Location = New System.Drawing.Point(92, 347)
        Me.TB_Vorname.MaxLength = 25
        Me.TB_Vorname.Name = "TB_Vorname"
        Me.TB_Vorname.Size = New System.Drawing.Size(184, 22)
        Me.TB_Vorname.TabIndex = 2
        '
        'Lbl_Vorname
        '
        Me.Lbl_Vorname.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Lbl_Vorname.Location = New System.Drawing.Point(28, 349)
        Me.Lbl_Vorname.Name = "Lbl_Vorname"
        Me.Lbl_Vorname.Size = New System.Drawing.Size(58, 14)
        Me.Lbl_Vorname.TabIndex = 16
        Me.Lbl_Vorname.Text = "Vorname"
        Me.Lbl_Vorname.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'TB_Strasse
        '
        Me.TB_Strasse.Location = New System.Drawing.Point(92, 379)
        Me.TB_Strasse.MaxLength = 25
        Me.TB_Strasse.Name = "TB_Strasse"
        Me.TB_Strasse.Size = New System.Drawing.Size(184, 22)
        Me.TB_Strasse.TabIndex = 3
        '
        'Lbl_Strasse
        '
        Me.Lbl_Strasse.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Lbl_Strasse.Location = New System.Drawing.Point(28, 381)
        Me.Lbl_Strasse.Name = "Lbl_Strasse"
        Me.Lbl_Strasse.Size = New System.Drawing.Size(58, 14)
        Me.Lbl_Strasse.TabIndex = 17
        Me.Lbl_Strasse.Text = "Straße"
        Me.Lbl_Strasse.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'TB_Plz
        '
        Me.TB_Plz.Location = New System.Drawing.Point(92, 411)
        Me.TB_Plz.MaxLength = 7
        Me.TB_Plz.Name = "TB_Plz"
        Me.TB_Plz.Size = New System.Drawing.Size(74, 22)
        Me.TB_Plz.TabIndex = 4
        '
        'Lbl_Plz
        '
        Me.Lbl_Plz.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Lbl_Plz.Location = New System.Drawing.Point(28, 413)
        Me.Lbl_Plz.Name = "Lbl_Plz"
        Me.Lbl_Plz.Size = New System.Drawing.Size(58, 14)
        Me.Lbl_Plz.TabIndex = 18
        Me.Lbl_Plz.Text = "Plz"
        Me.Lbl_Plz.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'TB_Ort
        '
        Me.TB_Ort.Location = New System.Drawing.Point(92, 443)
        Me.TB_Ort.MaxLength = 25
        Me.TB_Ort.Name = "TB_Ort"
        Me.TB_Ort.Size = New System.Drawing.Size(184, 22)
        Me.TB_Ort.TabIndex = 5
        '
        'Lbl_Ort
        '
        Me.Lbl_Ort.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Lbl_Ort.Location = New System.Drawing.Point(28, 445)
        Me.Lbl_Ort.Name = "Lbl_Ort"
        Me.Lbl_Ort.Size = New System.Drawing.Size(58, 14)
        Me.Lbl_Ort.TabIndex = 19
        Me.Lbl_Ort.Text = "Ort"
        Me.Lbl_Ort.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Btn_New
        '
        Me.Btn_New.Location = New System.Drawing.Point(371, 315)
        Me.Btn_New.Name = "Btn_New"
        Me.Btn_New.Size = New System.Drawing.Size(96, 28)
        Me.Btn_New.TabIndex = 6
        Me.Btn_New.Text = "neuer Gast"
        Me.Btn_New.UseVisualStyleBackColor = True
        '
        'Btn_Change
        '
        Me.Btn_Change.Location = New System.Drawing.Point(371, 350)
        Me.Btn_Change.Name = "Btn_Change"
        Me.Btn_Change.Size = New System.Drawing.Size(96, 28)
        Me.Btn_Change.TabIndex = 7
        Me.Btn_Change.Text = "ändern"
        Me.Btn_Change.UseVisualStyleBackColor = True
        '
        'Btn_Delete
        '
        Me.Btn_Delete.Location = New System.Drawing.Point(371, 385)
        Me.Btn_Delete.Name = "Btn_Delete"
        Me.Btn_Delete.Size = New System.Drawing.Size(96, 28)
        Me.Btn_Delete.TabIndex = 8
        Me.Btn_Delete.Text = "löschen"
        Me.Btn_Delete.UseVisualStyleBackColor = True
        '
        'Btn_Close
        '
        Me.Btn_Close.Location = New System.Drawing.Point(371, 439)
        Me.Btn_Close.Name = "Btn_Close"
        Me.Btn_Close.Size = New System.Drawing.Size(96, 28)
        Me.Btn_Close.TabIndex = 9
        Me.Btn_Close.Text = "schließen"
        Me.Btn_Close.UseVisualStyleBackColor = True
        '
        'Form_Gaeste
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(501, 485)
        Me.Controls.Add(Me.Btn_Close)
        Me.Controls.Add(Me.Btn_Delete)
        Me.Controls.Add(Me.Btn_Change)
        Me.Controls.Add(Me.Btn_New)
        Me.Controls.Add(Me.Lbl_Ort)
        Me.Controls.Add(Me.TB_Ort)
        Me.Controls.Add(Me.Lbl_Plz)
        Me.Controls.Add(Me.TB_Plz)
        Me.Controls.Add(Me.Lbl_Strasse)
        Me.Controls.Add(Me.TB_Strasse)
        Me.Controls.Add(Me.Lbl_Vorname)
        Me.Controls.Add(Me.TB_Vorname)
        Me.Controls.Add(Me.Lbl_Name)
        Me.Controls.Add(Me.TB_Name)
        Me.Controls.Add(Me.DGV_Gaeste)
        Me.Controls.Add(Me.Lbl_Header)
        Me.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Form_Gaeste"
        Me.Text = "Ferienwohnungplaner"
        CType(Me.DGV_Gaeste, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Lbl_Header As System.Windows.Forms.Label
    Friend WithEvents DGV_Gaeste As System.Windows.Forms.DataGridView
    Friend WithEvents TB_Name As System.Windows.Forms.TextBox
    Friend WithEvents Lbl_Name As System.Windows.Forms.Label
    Friend WithEvents TB_Vorname As System.Windows.Forms.TextBox
    Friend WithEvents Lbl_Vorname As System.Windows.Forms.Label
    Friend WithEvents TB_Strasse As System.Windows.Forms.TextBox
    Friend WithEvents Lbl_Strasse As System.Windows.Forms.Label
    Friend WithEvents TB_Plz As System.Windows.Forms.TextBox
    Friend WithEvents Lbl_Plz As System.Windows.Forms.Label
    Friend WithEvents TB_Ort As System.Windows.Forms.TextBox
    Friend WithEvents Lbl_Ort As System.Windows.Forms.Label
    Friend WithEvents Btn_New As System.Windows.Forms.Button
    Friend WithEvents Btn_Change As System.Windows.Forms.Button
    Friend WithEvents Btn_Delete As System.Windows.Forms.Button
    Friend WithEvents Btn_Close As System.Windows.Forms.Button
End Class
