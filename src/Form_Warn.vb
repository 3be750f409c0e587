''' <summary>
''' Confirmation dialog that shows a message and, optionally, a checkbox whose ticked state is the
''' inverse of the shared WarnDelete flag. OK writes that choice back to WarnDelete and clears
''' Cancel, which the caller reads once the dialog closes.
''' </summary>
Public Class Form_Warn
    ''' <summary>
    ''' Starts True, so closing the window other than through OK still reports a cancel.
    ''' </summary>
    Private m_Cancel As Boolean = True

    Sub New()
        ' Dieser Aufruf ist für den Designer erforderlich.
        InitializeComponent()

        ' Fügen Sie Initialisierungen nach dem InitializeComponent()-Aufruf hinzu.

    End Sub
    Sub New(ByVal message As String, ByVal with_checkbox As Boolean)
        ' Dieser Aufruf ist für den Designer erforderlich.
        InitializeComponent()

        ' Fügen Sie Initialisierungen nach dem InitializeComponent()-Aufruf hinzu.
        Lbl_Message.Text = message


        If with_checkbox Then
            CB_repeat.Visible = True
        Else
            CB_repeat.Visible = False
        End If

    End Sub
    Public ReadOnly Property Cancel As Boolean
        Get
            Return m_Cancel
        End Get
    End Property
    Private Sub Form_Warn_Load(sender As Object, e As EventArgs) Handles Me.Load
        Me.StartPosition = FormStartPosition.CenterScreen
        Me.Location = New System.Drawing.Point((My.Computer.Screen.WorkingArea.Width - Me.Width) / 2, (My.Computer.Screen.WorkingArea.Height - Me.Height) / 2)

        ' A ticked box means no further warnings, so it is set to the opposite of WarnDelete.
        If WarnDelete Then
            Me.CB_repeat.Checked = False
        Else
            Me.CB_repeat.Checked = True
        End If
    End Sub


    Private Sub Btn_cancel_Click(sender As Object, e As EventArgs) Handles Btn_cancel.Click
        m_Cancel = True
        Me.Close()
        Me.Dispose()

    End Sub

    Private Sub Btn_ok_Click(sender As Object, e As EventArgs) Handles Btn_ok.Click
        If Me.CB_repeat.Checked Then
            WarnDelete = False
        Else
            WarnDelete = True
        End If


        ' Only this path reports that the user confirmed.
        m_Cancel = False
        Me.Close()

    End Sub
End Class
