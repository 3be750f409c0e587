''' <summary>
''' Shows the program's product name and version, read from the assembly information, in a window
''' centred on the working area; OK closes it.
''' </summary>
Public Class Form_info

    Private Sub Btn_ok_Click(sender As Object, e As EventArgs) Handles Btn_ok.Click
        Me.Close()
    End Sub

    Private Sub Form_info_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Me.StartPosition = FormStartPosition.CenterScreen
        Me.Location = New Point((My.Computer.Screen.WorkingArea.Width - Me.Width) / 2, (My.Computer.Screen.WorkingArea.Height - Me.Height) / 2)
        Me.Lbl_Name.Text = My.Application.Info.ProductName
        Me.Lbl_Version.Text = "Version " & My.Application.Info.Version.ToString
    End Sub
End Class
