Imports System.Drawing

Public Class StartTests

    <Fact>
    Public Sub FirstStartCreatesDataFolderAndShowsDemoCalendar()
        Dim folder As String = StartProgram()
        Run(Sub()
                Dim start = Forms.Form_start
                Assert.Contains("existiert nicht", Messages(0))
                Assert.Equal("Sie besitzen keine gültige Lizenz !", Messages(1))
                Assert.True(File.Exists(Path.Combine(folder, "db.fre")))
                Assert.True(File.Exists(Path.Combine(folder, "license.dat")))
                Assert.Contains("Demo-Version", start.Text)
                Assert.Equal(2, AnzWohnungen)
            End Sub)
        Assert.True(AllAnswered())
    End Sub

End Class
