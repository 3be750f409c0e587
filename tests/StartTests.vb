Imports System.Drawing

''' <summary>
''' The tests check the first start, the calendar of the main window and its two ways of closing.
''' </summary>
Public Class StartTests

    <Fact>
    Public Sub FirstStartCreatesDataFolderAndShowsDemoCalendar()
        ' On a first start, Messages(0) is the missing-folder message and Messages(1) the licence
        ' message, answered by StartProgram.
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
        ' The defaults of AddBooking give the tooltip below: Eva Kurz from Kiel, 2 adults plus 1
        ' child is 3 persons, and bedding is wanted.
        AddBooking(2, New Date(2025, 11, 10), New Date(2025, 11, 14))
        ShowMonth(11, 2025)
        Run(Sub()
                Dim start = Forms.Form_start
                Dim days() As TextBox = Field(start, "TB_FeWo_Akt")
                ' The boxes hold 31 days per flat. Index 31+9 is flat 2 on the 10th, and index
                ' 31+14 is the 15th, the day after departure.
                Assert.Equal(Color.YellowGreen, days(31 + 9).BackColor)
                Assert.Equal(Color.White, days(31 + 14).BackColor)
                Assert.Equal("Eva Kurz;Kiel;3 Pers.; benötigt Bettwäsche", start.ToolTip.GetToolTip(days(31 + 9)))
            End Sub)
    End Sub

    <Fact>
    Public Sub CombosMoveTheThreeMonthsAcrossTheYearEnd()
        StartProgram()
        AddBooking(1, New Date(2026, 1, 3), New Date(2026, 1, 6))
        ShowMonth(1, 2026)
        Run(Sub()
                Dim start = Forms.Form_start
                ' January 2026 is shown between December and February, so the combos cross the
                ' year end in both directions.
                Assert.Equal({"Dezember", "Januar", "Februar"}, {start.Controls("Lbl_Monat_Prev").Text, start.Controls("Lbl_Monat_Akt").Text, start.Controls("Lbl_Monat_Next").Text})
                Dim february() As Label = Field(start, "Lbl_Tag_Next")
                ' February 2026 has 28 days. Label 27, the 28th, is shown, and label 28, the 29th,
                ' is hidden.
                Assert.True(february(27).Visible)
                Assert.False(february(28).Visible)
            End Sub)
        ShowMonth(12, 2025)
        Run(Sub()
                ' The 4th of December is free: no guest of the 4th of January is left in its tooltip.
                Dim start = Forms.Form_start
                Dim december() As TextBox = Field(start, "TB_FeWo_Akt")
                Assert.Equal("", start.ToolTip.GetToolTip(december(3)))
            End Sub)
    End Sub

    <Fact>
    Public Sub BeendenClosesTheMainWindowByMenuAndButton()
        StartProgram()
        Run(Sub()
                Dim start = Forms.Form_start
                start.Mnu_beenden.PerformClick()
                ' Close disposes a form shown without ShowDialog, so IsDisposed shows that the
                ' window was closed.
                Assert.True(start.IsDisposed)
            End Sub)
        ' StartProgram clears the forms of the earlier start, so Forms.Form_start is a new window
        ' for the button test.
        StartProgram()
        Run(Sub()
                Dim start = Forms.Form_start
                CType(start.Controls("Btn_beenden"), Button).PerformClick()
                Assert.True(start.IsDisposed)
            End Sub)
    End Sub

End Class
