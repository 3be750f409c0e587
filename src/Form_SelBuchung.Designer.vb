<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Form_SelBuchung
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
        Me.Lbl_Header = New System.Windows.Forms.Label()
        Me.Lbl_Wohnung = New System.Windows.Forms.Label()
        Me.CB_Wohnung = New System.Windows.Forms.ComboBox()
        Me.DGV_Buchungen = New System.Windows.Forms.DataGridView()
        Me.Btn_NewBooking = New System.Windows.Forms.Button()
        Me.Btn_Delete = New System.Windows.Forms.Button()
        Me.Btn_Rechnung = New System.Windows.Forms.Button()
        Me.Btn_BuchungBest = New System.Windows.Forms.Button()
        Me.Btn_Cancel = New System.Windows.Forms.Button()
        CType(Me.DGV_Buchungen, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Lbl_Header
        '
        Me.Lbl_Header.Font = New System.Drawing.Font("Segoe UI Semibold", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Lbl_Header.ForeColor = System.Drawing.SystemColors.HotTrack
        Me.Lbl_Header.Location = New System.Drawing.Point(340, 9)
        Me.Lbl_Header.Name = "Lbl_Header"
        Me.Lbl_Header.Size = New System.Drawing.Size(130, 34)
        Me.Lbl_Header.TabIndex = 7
        Me.Lbl_Header.Text = "Buchungen"
        '
        'Lbl_Wohnung
        '
        Me.Lbl_Wohnung.AutoSize = True
        Me.Lbl_Wohnung.Location = New System.Drawing.Point(29, 61)
        Me.Lbl_Wohnung.Name = "Lbl_Wohnung"
        Me.Lbl_Wohnung.Size = New System.Drawing.Size(60, 13)
        Me.Lbl_Wohnung.TabIndex = 8
        Me.Lbl_Wohnung.Text = "Wohnung"
        '
        'CB_Wohnung
        '
        Me.CB_Wohnung.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CB_Wohnung.FormattingEnabled = True
        Me.CB_Wohnung.Location = New System.Drawing.Point(100, 58)
        Me.CB_Wohnung.Name = "CB_Wohnung"
        Me.CB_Wohnung.Size = New System.Drawing.Size(107, 21)
        Me.CB_Wohnung.TabIndex = 0
        '
        'DGV_Buchungen
        '
        Me.DGV_Buchungen.AllowUserToAddRows = False
        Me.DGV_Buchungen.AllowUserToDeleteRows = False
        Me.DGV_Buchungen.AllowUserToResizeColumns = False
        Me.DGV_Buchungen.AllowUserToResizeRows = False
        Me.DGV_Buchungen.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DGV_Buchungen.Location = New System.Drawing.Point(32, 92)
        Me.DGV_Buchungen.MultiSelect = False
        Me.DGV_Buchungen.Name = "DGV_Buchungen"
        Me.DGV_Buchungen.ReadOnly = True
        Me.DGV_Buchungen.RowHeadersVisible = False
        Me.DGV_Buchungen.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.DGV_Buchungen.Size = New System.Drawing.Size(758, 242)
        Me.DGV_Buchungen.TabIndex = 1
        '
        'Btn_NewBooking
        '
        Me.Btn_NewBooking.Location = New System.Drawing.Point(32, 350)
        Me.Btn_NewBooking.Name = "Btn_NewBooking"
        Me.Btn_NewBooking.Size = New System.Drawing.Size(100, 28)
        Me.Btn_NewBooking.TabIndex = 2
        Me.Btn_NewBooking.Text = "neue Buchung"
        Me.Btn_NewBooking.UseVisualStyleBackColor = True
        '
        'Btn_Delete
        '
        Me.Btn_Delete.Location = New System.Drawing.Point(142, 350)
        Me.Btn_Delete.Name = "Btn_Delete"
        Me.Btn_Delete.Size = New System.Drawing.Size(100, 28)
        Me.Btn_Delete.TabIndex = 3
        Me.Btn_Delete.Text = "löschen"
        Me.Btn_Delete.UseVisualStyleBackColor = True
        '
        'Btn_Rechnung
        '
        Me.Btn_Rechnung.Location = New System.Drawing.Point(252, 350)
        Me.Btn_Rechnung.Name = "Btn_Rechnung"
        Me.Btn_Rechnung.Size = New System.Drawing.Size(100, 28)
        Me.Btn_Rechnung.TabIndex = 4
        Me.Btn_Rechnung.Text = "Rechnung"
        Me.Btn_Rechnung.UseVisualStyleBackColor = True
        '
        'Btn_BuchungBest
        '
        Me.Btn_BuchungBest.Location = New System.Drawing.Point(362, 350)
        Me.Btn_BuchungBest.Name = "Btn_BuchungBest"
        Me.Btn_BuchungBest.Size = New System.Drawing.Size(130, 28)
        Me.Btn_BuchungBest.TabIndex = 5
        Me.Btn_BuchungBest.Text = "Buchungsbestätigung"
        Me.Btn_BuchungBest.UseVisualStyleBackColor = True
        '
        'Btn_Cancel
        '
        Me.Btn_Cancel.Location = New System.Drawing.Point(690, 350)
        Me.Btn_Cancel.Name = "Btn_Cancel"
        Me.Btn_Cancel.Size = New System.Drawing.Size(100, 28)
        Me.Btn_Cancel.TabIndex = 6
        Me.Btn_Cancel.Text = "schließen"
        Me.Btn_Cancel.UseVisualStyleBackColor = True
        '
        'Form_SelBuchung
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(822, 392)
        Me.Controls.Add(Me.Btn_Cancel)
        Me.Controls.Add(Me.Btn_BuchungBest)
        Me.Controls.Add(Me.Btn_Rechnung)
        Me.Controls.Add(Me.Btn_Delete)
        Me.Controls.Add(Me.Btn_NewBooking)
        Me.Controls.Add(Me.DGV_Buchungen)
        Me.Controls.Add(Me.CB_Wohnung)
        Me.Controls.Add(Me.Lbl_Wohnung)
        Me.Controls.Add(Me.Lbl_Header)
        Me.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Form_SelBuchung"
        Me.Text = "Ferienwohnungplaner"
        CType(Me.DGV_Buchungen, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents Lbl_Header As Label
    Friend WithEvents Lbl_Wohnung As Label
    Friend WithEvents CB_Wohnung As ComboBox
    Friend WithEvents DGV_Buchungen As DataGridView
    Friend WithEvents Btn_NewBooking As Button
    Friend WithEvents Btn_Delete As Button
    Friend WithEvents Btn_Rechnung As Button
    Friend WithEvents Btn_BuchungBest As Button
    Friend WithEvents Btn_Cancel As Button
End Class
