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

    <Fact>
    Public Sub BookingsOfTheChosenMonthAreColouredWithTheirGuestInTheTooltip()
        StartProgram()
        Query("INSERT INTO FeWo2 (Name, Vorname, Strasse, Plz, Ort, AnzErw, AnzKin, Anreisetag, Abreisetag, Bettzeug) VALUES ('Kurz', 'Eva', 'Weg 2', '11111', 'Kiel', 2, 1, ?, ?, 1)", New Date(2025, 11, 10), New Date(2025, 11, 14))
        ShowMonth(11, 2025)
        Run(Sub()
                Dim start = Forms.Form_start
                Dim days() As TextBox = Field(start, "TB_FeWo_Akt")
                Assert.Equal(Color.YellowGreen, days(31 + 9).BackColor)
                Assert.Equal(Color.White, days(31 + 14).BackColor)
                Assert.Equal("Eva Kurz;Kiel;3 Pers.; benötigt Bettwäsche", start.ToolTip.GetToolTip(days(31 + 9)))
            End Sub)
    End Sub

End Class
