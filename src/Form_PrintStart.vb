' Asks the user for a printer, a number of copies and whether to preview before printing. The
' caller sets the properties, shows the form, then reads Cancel and the properties back. Load
' lists the installed printers and preselects PrinterName, or the default printer when PrinterName
' is empty. Only the OK button copies the controls back into the properties and clears Cancel.
Imports System.Drawing.Printing

Public Class Form_PrintStart
    ''' <summary>
    ''' Starts as True, so closing the window any way other than OK counts as cancelling.
    ''' </summary>
    Private m_Cancel As Boolean = True

    ''' <summary>Shown as the title of the window.</summary>
    Public Property FormularName As String
    ''' <summary>The printer chosen; when none is given, the default printer is offered.</summary>
    Public Property PrinterName As String
    Public Property Copies As Integer
    Public Property Preview As Boolean

    Public ReadOnly Property Cancel As Boolean
        Get
            Return m_Cancel
        End Get
    End Property

    Private Sub Form_PrintStart_Load(sender As Object, e As EventArgs) Handles Me.Load
        Me.StartPosition = FormStartPosition.CenterScreen
        Me.Location = New System.Drawing.Point((My.Computer.Screen.WorkingArea.Width - Me.Width) / 2, (My.Computer.Screen.WorkingArea.Height - Me.Height) / 2)

        Me.Text = FormularName
        For Each Drucker As String In PrinterSettings.InstalledPrinters
            CB_Printer.Items.Add(Drucker)
        Next
        If String.IsNullOrEmpty(PrinterName) Then
            PrinterName = New PrinterSettings().PrinterName
        End If
        CB_Printer.SelectedItem = PrinterName
        ' The NumericUpDown throws if Copies lies outside its Minimum and Maximum, so the caller
        ' must set a value in that range.
        UD_Copies.Value = Copies
        CB_Preview.Checked = Preview
    End Sub

    Private Sub Btn_cancel_Click(sender As Object, e As EventArgs) Handles Btn_cancel.Click
        m_Cancel = True
        Me.Close()
    End Sub

    Private Sub Btn_ok_Click(sender As Object, e As EventArgs) Handles Btn_ok.Click
        PrinterName = CB_Printer.Text
        Copies = UD_Copies.Value
        Preview = CB_Preview.Checked
        m_Cancel = False
        Me.Close()
    End Sub
End Class
