Imports System.Net.Sockets

''' <summary>
''' The tests open the main window's menu items on the UI thread. The answer to each modal dialog is
''' queued with Expect before the click, and ShowDialog returns only once that answer has closed the
''' dialog.
''' </summary>
Public Class RegistTests

    <Fact>
    Public Sub InfoShowsNameVersionAndContact()
        StartProgram()
        ' The texts are captured inside the answer, on the UI thread. They are compared after Run
        ' returns, because Run waits until the menu click, and the dialog with it, has finished.
        Dim texts() As String = Nothing
        Expect(Sub(f)
                   Dim info = CType(f, Form_info)
                   texts = {info.Lbl_Name.Text, info.Lbl_Version.Text, info.Lbl_Web.Text, info.Lbl_Mail.Text}
                   info.Btn_ok.PerformClick()
               End Sub)
        Run(Sub() Forms.Form_start.InfoToolStripMenuItem.PerformClick())
        ' My.Application.Info describes the process's entry assembly: here the test runner.
        Dim program = Global.FeWoPlaner.My.MyProject.Application.Info
        ' The expected version string is "Version " followed by the full version number of the
        ' entry assembly.
        Assert.Equal({program.ProductName, "Version " & program.Version.ToString, "www.fewo-planer.example", "mail@vendor.example"}, texts)
        Assert.True(AllAnswered())
    End Sub

    <Fact>
    Public Sub MailButtonSendsTheUserIdToTheVendor()
        StartProgram()
        ' The local receiver at the address and port that the program names; it prints each mail.
        Dim receiver = Process.Start(New ProcessStartInfo("/usr/bin/python3", "-u -m smtpd -n -c DebuggingServer 127.0.0.1:587") With {
            .UseShellExecute = False, .RedirectStandardOutput = True, .RedirectStandardError = True})
        ' mail is assigned only in the Finally block, so the receiver's output is read even when
        ' the click throws.
        Dim mac As String = Nothing, shown As String = Nothing, mail As String
        Try
            ' Without this wait, the click could reach the port before the receiver listens and
            ' take the error path that the last test covers.
            WaitForReceiver()
            Expect(Sub(f)
                       Dim regist = CType(f, Form_Regist)
                       shown = regist.Lbl_MAC.Text
                       regist.Btn_mail.PerformClick()
                   End Sub)
            Run(Sub()
                    ' mac is read on the UI thread just before the click, so it is the same value
                    ' that the form shows and mails.
                    mac = Forms.Form_start.strMacAdr
                    Forms.Form_start.MnuRegister.PerformClick()
                End Sub)
        Finally
            ' Killing the receiver ends its standard output, so ReadToEnd returns. The -u flag
            ' keeps every mail it has already printed from waiting in a buffer.
            receiver.Kill()
            mail = receiver.StandardOutput.ReadToEnd
            receiver.WaitForExit()
        End Try
        Assert.Equal(mac, shown)
        Assert.Contains("To: mail@vendor.example", mail)
        Assert.Contains("Meine MAC-Adresse lautet: " & mac, mail)
        ' The first start's two messages are the only ones. Any message box or unexpected dialog
        ' from the mail button would raise the count.
        Assert.Equal(2, Messages.Count)
        Assert.True(AllAnswered())
    End Sub

    <Fact>
    Public Sub WithoutReceiverTheErrorShowsAndTheFormCloses()
        StartProgram()
        Dim closed As Boolean
        Expect(Sub(f)
                   ' The handler records whether the form closes by itself after the error. The
                   ' Close below keeps a form that stays open from being cancelled as left open
                   ' two seconds later.
                   AddHandler f.FormClosing, Sub() closed = True
                   ExpectMessage()
                   CType(f, Form_Regist).Btn_mail.PerformClick()
                   If Not closed Then f.Close()
               End Sub)
        Run(Sub() Forms.Form_start.MnuRegister.PerformClick())
        ' Index 2 is the first message after the two of the first start.
        Assert.StartsWith("Fehler beim Senden: ", Messages(2))
        Assert.True(closed)
        Assert.True(AllAnswered())
    End Sub

    ''' <summary>
    ''' The loop tries to connect up to 50 times, 100 ms apart, for about five seconds. It returns
    ''' at the first accepted connection. After the last failure it returns without error, and the
    ''' test goes on.
    ''' </summary>
    Private Sub WaitForReceiver()
        For i = 1 To 50
            Try
                Using New TcpClient("127.0.0.1", 587)
                End Using
                Return
            Catch ex As SocketException
                Threading.Thread.Sleep(100)
            End Try
        Next
    End Sub

End Class
