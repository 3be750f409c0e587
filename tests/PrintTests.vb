Imports System.Drawing
Imports System.Drawing.Printing
Imports System.Text.RegularExpressions

Public Class PrintTests

    ''' <summary>
    ''' Two flats with bookings in July, August and December 2025, one stay crossing the end of July;
    ''' the owner has no first name.
    ''' </summary>
    Private Shared Sub Seed()
        StartProgram()
        Query("UPDATE Stammdaten SET Vorname = NULL")
        Query("UPDATE FeWo_Namen SET Name = 'Seeblick' WHERE Nummer = 1")
        Query("UPDATE FeWo_Namen SET Name = 'Waldrand' WHERE Nummer = 2")
        AddBooking(1, New Date(2025, 7, 10), New Date(2025, 7, 14), "Lang", "Max", 2, 0, False)
        AddBooking(1, New Date(2025, 7, 28), New Date(2025, 8, 3), "Kurz", "Eva", 2, 1, False)
        AddBooking(2, New Date(2025, 8, 5), New Date(2025, 8, 12), "Berg", "Anna", 1, 2, False)
        AddBooking(2, New Date(2025, 12, 27), New Date(2025, 12, 30), "Nord", "Udo", 2, 2, False)
    End Sub

    ''' <summary>Runs a program and returns what it writes.</summary>
    Private Shared Function Output(file As String, args As String) As String
        Using p As Process = Process.Start(New ProcessStartInfo(file, args) With {.UseShellExecute = False, .RedirectStandardOutput = True})
            Output = p.StandardOutput.ReadToEnd()
            p.WaitForExit()
        End Using
    End Function

    <Fact>
    Public Sub BookingsPrintAsTableOnThePdfPrinterAndCancelPrintsNothing()
        Seed()
        ' The demo watermark turns the top of a PDF page into a picture: bookings from January to
        ' June push the table of July below it on page 1, and August onto page 2, where the text of
        ' both can be read.
        For m = 1 To 6
            AddBooking(2, New Date(2025, m, 10), New Date(2025, m, 12), "Ost", "Ida", 1, 0, False)
        Next
        Dim pdfFolder As String = Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.UserProfile), "PDF")
        Dim before As String() = Directory.CreateDirectory(pdfFolder).GetFiles.Select(Function(f) f.FullName).ToArray
        Expect(Sub(f)
                   Dim booking = CType(f, Form_PrintBooking)
                   booking.CB_Jahr.SelectedItem = 2025
                   booking.RB_Tabelle.Checked = True
                   Expect(Sub(start) CType(start, Form_PrintStart).Btn_cancel.PerformClick())
                   booking.Btn_Print.PerformClick()
                   Expect(Sub(start) CType(start, Form_PrintStart).Btn_ok.PerformClick())
                   booking.Btn_Print.PerformClick()
               End Sub)
        Run(Sub() Forms.Form_start.Mnu_PrintBooking.PerformClick())
        Assert.True(AllAnswered())
        Assert.Empty(Messages.Skip(2))

        ' cups-pdf writes each job as a file into ~/PDF once the job has left the queue.
        Dim printed As String() = {}
        For i = 1 To 150
            Threading.Thread.Sleep(200)
            printed = Directory.GetFiles(pdfFolder).Except(before).ToArray
            If printed.Length > 0 AndAlso Output("lpstat", "-o").Trim = "" Then Exit For
        Next
        ' pdftotext ends each page with a form feed.
        Dim texts = printed.Select(Function(pdf) Output("pdftotext", "-raw " & pdf & " -").Split(ChrW(12)).Select(Function(page) Regex.Replace(page, "\s+", " ")).ToArray).ToList
        For Each pdf In printed
            File.Delete(pdf)
        Next
        Dim pages As String() = Assert.Single(texts.Where(Function(t) t(0).Contains("Seeblick")))
        ' Nights per month: the stay from 28.07. to 03.08. counts 4 nights in July and 2 in August.
        Assert.Contains("Kurz Eva 28.07.2025 31.07.2025 4 3 Seeblick", pages(0))
        ' Page 2 names the flats too.
        Assert.Contains("Kurz Eva 01.08.2025 03.08.2025 2 3 Seeblick", pages(1))
        Assert.Contains("Berg Anna 05.08.2025 12.08.2025 7 3 Waldrand", pages(1))
    End Sub

    ''' <summary>
    ''' How many bookings the page shows, or with a day, how many cross the middle of that day's
    ''' column: the plan draws the bars of a job in ten colours, one after the other, and day d
    ''' from 40 + 5 d to 45 + 5 d mm; the preview draws its pages at 96 dots an inch.
    ''' </summary>
    Private Shared Function Bars(page As Bitmap, Optional day As Integer = 0) As Integer
        Dim colours As New HashSet(Of Integer)({Color.YellowGreen, Color.BlueViolet, Color.Coral, Color.Gold, Color.MediumBlue,
                                                Color.GreenYellow, Color.Magenta, Color.SlateGray, Color.Orange, Color.SandyBrown}.Select(Function(c) c.ToArgb))
        Dim found As New HashSet(Of Integer)
        Dim mm As Single = 96 / 25.4
        For x = If(day = 0, 0, CInt((41.5 + 5 * day) * mm)) To If(day = 0, page.Width - 1, CInt((43.5 + 5 * day) * mm)) Step 2
            For y = 0 To page.Height - 1
                If colours.Contains(page.GetPixel(x, y).ToArgb) Then found.Add(page.GetPixel(x, y).ToArgb)
            Next
        Next
        Return found.Count
    End Function

    ''' <summary>
    ''' Previews the plan of 2025 and returns its pages; given a list, prints the previewed document
    ''' again into it, as the preview's print button does.
    ''' </summary>
    Private Shared Function PreviewPages(halbjahr As Integer, Optional again As List(Of Bitmap) = Nothing) As Bitmap()
        Dim pages As New List(Of Bitmap)
        Expect(Sub(start)
                   CType(start, Form_PrintStart).CB_Preview.Checked = True
                   Expect(Sub(preview)
                              Dim control = CType(preview, PrintPreviewDialog).PrintPreviewControl
                              control.Refresh()
                              For Each page As PreviewPageInfo In Field(control, "page_infos")
                                  pages.Add(New Bitmap(page.Image))
                              Next
                              If again IsNot Nothing Then
                                  Dim printer As New PreviewPrintController
                                  control.Document.PrintController = printer
                                  control.Document.Print()
                                  again.AddRange(printer.GetPreviewPageInfo.Select(Function(page) New Bitmap(page.Image)))
                              End If
                              preview.Close()
                          End Sub)
                   CType(start, Form_PrintStart).Btn_ok.PerformClick()
               End Sub)
        Run(Sub() Forms.Form_start.Drucken("Belegungsplan", False, False, False, False, "Buchungen_Grafik", False, 2025, halbjahr, False, True, "", False, False))
        Assert.True(AllAnswered())
        Return pages.ToArray
    End Function

    <Fact>
    Public Sub HalfYearsPrintTheirSixMonthsOnOnePage()
        Seed()
        Query("UPDATE FeWo_Namen SET Name = NULL WHERE Nummer = 2")
        ' Five bars: two in July, two in August (one stay crossing the month end), one in December.
        Assert.Equal({0, 5}, PreviewPages(0).Select(Function(p) Bars(p)))
        Assert.Equal({0}, PreviewPages(1).Select(Function(p) Bars(p)))
        Assert.Equal({5}, PreviewPages(2).Select(Function(p) Bars(p)))
        Assert.Empty(Messages.Skip(2))
    End Sub

    <Fact>
    Public Sub StaysOverNewYearAndChangeoversAreDrawnOnTheirOwnDates()
        StartProgram()
        ' Stays over New Year, each drawn only in the months of 2025.
        AddBooking(1, New Date(2024, 12, 29), New Date(2025, 1, 2))
        AddBooking(2, New Date(2025, 12, 28), New Date(2026, 1, 3))
        ' Two stays leaving and arriving on the 25th of different months, then a changeover on 30.05.
        AddBooking(2, New Date(2025, 1, 20), New Date(2025, 1, 25))
        AddBooking(2, New Date(2025, 5, 25), New Date(2025, 5, 30))
        AddBooking(2, New Date(2025, 5, 30), New Date(2025, 6, 2))
        Dim pages As Bitmap() = PreviewPages(0)
        ' January to June: the stay from 2024 in January, the stays of flat 2 (the last one in May
        ' and June); July to December: the stay into 2026, in December.
        Assert.Equal({5, 1}, pages.Select(Function(p) Bars(p)))
        ' Both bars reach the 25th; on the changeover day neither bar is drawn, only its mark.
        Assert.Equal(2, Bars(pages(0), 25))
        Assert.Equal(0, Bars(pages(0), 30))
        Assert.Empty(Messages.Skip(2))
    End Sub

    <Fact>
    Public Sub AStayOverThreeMonthsFillsTheMiddleOne()
        StartProgram()
        AddBooking(1, New Date(2025, 3, 20), New Date(2025, 5, 5))
        Dim pages As Bitmap() = PreviewPages(1)
        ' A bar in March, April and May; only April's crosses the 15th.
        Assert.Equal(3, Bars(pages(0)))
        Assert.Equal(1, Bars(pages(0), 15))
    End Sub

    <Fact>
    Public Sub APlanPrintedAgainKeepsItsHeader()
        StartProgram()
        Dim again As New List(Of Bitmap)
        Dim first As Bitmap() = PreviewPages(1, again)
        ' The same page, header included: the black in its top third is the header's and the day numbers'.
        Dim ink = Function(page As Bitmap) Enumerable.Range(0, page.Height \ 3).Sum(Function(y) Enumerable.Range(0, page.Width).Count(Function(x) page.GetPixel(x, y).ToArgb = Color.Black.ToArgb))
        Assert.NotEqual(0, ink(first(0)))
        Assert.Equal(ink(first(0)), ink(again(0)))
    End Sub

    <Fact>
    Public Sub AMissingFlatTableEndsThePlanWithItsMessage()
        StartProgram()
        Query("DROP TABLE FeWo2")
        Expect(Sub(start) CType(start, Form_PrintStart).Btn_ok.PerformClick())
        ExpectMessage()
        Run(Sub() Forms.Form_start.Drucken("Belegungsplan", False, False, False, False, "Buchungen_Grafik", False, 2025, 0, False, True, "", False, False))
        Assert.True(AllAnswered())
        Assert.Contains("FeWo2", Assert.Single(Messages.Skip(2)))
    End Sub

End Class
