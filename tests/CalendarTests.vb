Imports System.Drawing

Public Class CalendarTests

    Private Function Days(ByVal name As String) As TextBox()
        Return Field(Forms.Form_start, name)
    End Function

    Private Function DayLabels(ByVal name As String) As Label()
        Return Field(Forms.Form_start, name)
    End Function

    <Fact>
    Public Sub StaysAcrossMonthAndYearEndAreColouredInEachMonthAndChangeoverDaysRed()
        StartProgram()
        AddBooking(1, New Date(2025, 12, 29), New Date(2026, 1, 2))
        AddBooking(1, New Date(2026, 1, 2), New Date(2026, 1, 5))
        AddBooking(2, New Date(2026, 1, 30), New Date(2026, 2, 2))
        ShowMonth(1, 2026)
        Run(Sub()
                Assert.Equal(Color.YellowGreen, Days("TB_FeWo_Prev")(28).BackColor)
                Assert.Equal(Color.YellowGreen, Days("TB_FeWo_Akt")(0).BackColor)
                ' 2 January ends one stay and starts the next, so it is red.
                Assert.Equal(Color.Red, Days("TB_FeWo_Akt")(1).BackColor)
                ' 5 January, the second stay's departure day, has that stay's own colour.
                Assert.Equal(Color.BlueViolet, Days("TB_FeWo_Akt")(4).BackColor)
                Assert.Equal(Color.Coral, Days("TB_FeWo_Akt")(31 + 29).BackColor)
                ' The departure day 2 February keeps the stay's colour; 3 February is free.
                Assert.Equal(Color.Coral, Days("TB_FeWo_Next")(31 + 1).BackColor)
                Assert.Equal(Color.White, Days("TB_FeWo_Next")(31 + 2).BackColor)
            End Sub)
        ShowMonth(12, 2025)
        Run(Sub()
                ' The same stay seen from December: the 29th is in the shown month, and 1 and 2
                ' January are in the next.
                Assert.Equal(Color.YellowGreen, Days("TB_FeWo_Akt")(28).BackColor)
                Assert.Equal(Color.YellowGreen, Days("TB_FeWo_Next")(0).BackColor)
                Assert.Equal(Color.Red, Days("TB_FeWo_Next")(1).BackColor)
            End Sub)
    End Sub

    <Fact>
    Public Sub EasterWhitsunGermanUnityDayAndChristmasAreRed()
        StartProgram()
        ' Easter Sunday 2025 is 20 April: Good Friday 18 and Easter Monday 21 April, Whit Monday 9 June.
        ShowMonth(5, 2025)
        Run(Sub()
                Assert.Equal(Color.Red, DayLabels("Lbl_Tag_Prev")(17).ForeColor)
                Assert.Equal(Color.Red, DayLabels("Lbl_Tag_Prev")(20).ForeColor)
                ' 14 April, a plain Monday, stays black.
                Assert.Equal(Color.Black, DayLabels("Lbl_Tag_Prev")(13).ForeColor)
                Assert.Equal(Color.Red, DayLabels("Lbl_Tag_Next")(8).ForeColor)
            End Sub)
        ShowMonth(11, 2025)
        Run(Sub()
                ' 3 October is red, 2 October black.
                Assert.Equal(Color.Red, DayLabels("Lbl_Tag_Prev")(2).ForeColor)
                Assert.Equal(Color.Black, DayLabels("Lbl_Tag_Prev")(1).ForeColor)
                ' 25 and 26 December are red, 24 December black.
                Assert.Equal(Color.Red, DayLabels("Lbl_Tag_Next")(24).ForeColor)
                Assert.Equal(Color.Red, DayLabels("Lbl_Tag_Next")(25).ForeColor)
                Assert.Equal(Color.Black, DayLabels("Lbl_Tag_Next")(23).ForeColor)
            End Sub)
        ShowMonth(1, 2026)
        ' Christmas is found again when December is the previous month.
        Run(Sub() Assert.Equal(Color.Red, DayLabels("Lbl_Tag_Prev")(24).ForeColor))
    End Sub

End Class
