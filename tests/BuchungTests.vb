Imports System.Drawing

''' <summary>
''' Bookings are made through the new-booking form or put straight into the tables, then checked in
''' the booking list, the messages, the tables and the calendar's day colours.
''' </summary>
Public Class BuchungTests
    ''' <summary>An arrival ahead: the program's checks leave out past bookings.</summary>
    Private ReadOnly Tag As Date = Today.AddDays(70)
    ''' <summary>
    ''' Inserted in tests that book through the form; the clash message expected there names this
    ''' guest.
    ''' </summary>
    Private Const Guest As String = "INSERT INTO Gaeste (Name, Vorname, Strasse, Plz, Ort) VALUES ('Kurz', 'Eva', 'Weg 2', '11111', 'Kiel')"

    ''' <summary>Books three nights through "neue Buchung", answering that many messages.</summary>
    Private Sub Book(ByVal s As Form_SelBuchung, ByVal flat As Integer, ByVal arrival As Date, Optional ByVal messages As Integer = 0)
        ' The handler is registered first and acts on the new-booking form that the click below
        ' opens.
        Expect(Sub(f)
                   Dim n = CType(f, Form_NeueBuchung)
                   n.CB_Wohnung.SelectedIndex = flat
                   n.DTP_Anreisetag.Value = arrival
                   n.DTP_Abreisetag.Value = arrival.AddDays(3)
                   n.TB_Erwachsene.Text = "2"
                   n.TB_Kinder.Text = "0"
                   ' One expected message for each refusal the save is meant to raise.
                   For i As Integer = 1 To messages
                       ExpectMessage()
                   Next
                   n.Btn_Save.PerformClick()
                   ' A refused save leaves the form open, so it is cancelled; an accepted one has
                   ' already closed it.
                   If n.Visible Then n.Btn_Cancel.PerformClick()
               End Sub)
        s.Btn_NewBooking.PerformClick()
    End Sub

    Private Function Listed(ByVal s As Form_SelBuchung) As String
        Return String.Join(";", s.DGV_Buchungen.Rows.Cast(Of DataGridViewRow).Select(Function(r) CDate(r.Cells("Anreisetag").Value).ToShortDateString))
    End Function

    Private Function Marked(ByVal flat As Integer, ByVal day As Date) As Boolean
        Dim days() As TextBox = Field(Forms.Form_start, "TB_FeWo_Akt")
        ' TB_FeWo_Akt holds 31 boxes per flat at index flat × 31 + day − 1, so flat 1 on the 15th
        ' is 31 + 14 = 45. Any colour but white counts as booked.
        Return days(flat * 31 + day.Day - 1).BackColor <> Color.White
    End Function

    <Fact>
    Public Sub BookingsMadeInTwoFlatsShowInTheListAndTheCalendar()
        StartProgram()
        Query(Guest)
        Dim lists As New List(Of String)
        Expect(Sub(f)
                   Dim s = CType(f, Form_SelBuchung)
                   Book(s, 0, Tag)
                   ' Flat 1's stay starts a day earlier but still covers Tag, so both flats are
                   ' coloured on Tag.
                   Book(s, 1, Tag.AddDays(-1))
                   ' The list starts on the first flat and shows only its booking; switching to
                   ' flat 1 shows the other one.
                   lists.Add(Listed(s))
                   s.CB_Wohnung.SelectedIndex = 1
                   lists.Add(Listed(s))
                   s.Btn_Cancel.PerformClick()
               End Sub)
        Run(Sub() Forms.Form_start.Mnu_Buchungen.PerformClick())
        Assert.True(AllAnswered())
        Assert.Equal({Tag.ToShortDateString, Tag.AddDays(-1).ToShortDateString}, lists)
        ShowMonth(Tag.Month, Tag.Year)
        Run(Sub() Assert.True(Marked(0, Tag) And Marked(1, Tag)))
    End Sub

    <Fact>
    Public Sub AnOverlapAndASixthBookingInTheDemoAreRefused()
        StartProgram()
        Query(Guest)
        ' Four 3-night stays in FeWo1, 10 days apart (Tag to Tag+3, Tag+10 to Tag+13, and so on),
        ' leaving room for one more booking before the limit of five.
        For i As Integer = 0 To 3
            AddBooking(1, Tag.AddDays(10 * i), Tag.AddDays(10 * i + 3))
        Next
        ShowMonth(Tag.Month, Tag.Year)
        Expect(Sub(f)
                   Dim s = CType(f, Form_SelBuchung)
                   ' Tag+2 to Tag+5 overlaps the first stay and is refused with the clash message.
                   Book(s, 0, Tag.AddDays(2), 1)
                   ' Tag+3 starts on the first stay's departure day; it is accepted with no
                   ' message and becomes the fifth booking.
                   Book(s, 0, Tag.AddDays(3))
                   ' The second flat is still empty, yet this sixth booking is refused: the limit
                   ' counts the bookings of both tables.
                   Book(s, 1, Tag, 1)
                   s.Btn_Cancel.PerformClick()
               End Sub)
        Run(Sub() Forms.Form_start.Mnu_Buchungen.PerformClick())
        Assert.True(AllAnswered())
        Assert.Equal({"Die Buchung überschneidet sich mit Kurz Eva", "in der Demo-Version sind max. 5 möglich!"}, Messages.Skip(2))
        Assert.Equal(5L, Query("SELECT COUNT(*) FROM FeWo1").Rows(0)(0))
        Assert.Equal(0L, Query("SELECT COUNT(*) FROM FeWo2").Rows(0)(0))
    End Sub

    <Fact>
    Public Sub DeletingWarnsUntilTheWarningIsTurnedOff()
        StartProgram()
        For i As Integer = 0 To 2
            ' Three stays 4 days apart, at Tag, Tag+4 and Tag+8, each for 3 nights.
            AddBooking(1, Tag.AddDays(4 * i), Tag.AddDays(4 * i + 3))
        Next
        ShowMonth(Tag.Month, Tag.Year)
        Dim warnings As New List(Of String)
        Dim unselected As String = Nothing
        Expect(Sub(f)
                   Dim s = CType(f, Form_SelBuchung)
                   ' No row is selected yet, so delete only sets the error mark read next.
                   s.Btn_Delete.PerformClick()
                   unselected = Forms.Form_start.ErrorProvider.GetError(s.DGV_Buchungen)
                   s.DGV_Buchungen.Rows(0).Selected = True
                   ' The first warning is recorded and cancelled, so the booking stays.
                   Expect(Sub(w)
                              warnings.Add(CType(w, Form_Warn).Lbl_Message.Text)
                              CType(w, Form_Warn).Btn_cancel.PerformClick()
                          End Sub)
                   s.Btn_Delete.PerformClick()
                   ' Ticking CB_repeat and confirming deletes the Tag stay and turns the warning
                   ' off.
                   Expect(Sub(w)
                              CType(w, Form_Warn).CB_repeat.Checked = True
                              CType(w, Form_Warn).Btn_ok.PerformClick()
                          End Sub)
                   s.Btn_Delete.PerformClick()
                   s.DGV_Buchungen.Rows(0).Selected = True
                   ' Row 0 is now the Tag+4 stay; it goes without a warning, since no handler is
                   ' registered for one.
                   s.Btn_Delete.PerformClick()
                   s.Btn_Cancel.PerformClick()
               End Sub)
        Run(Sub() Forms.Form_start.Mnu_Buchungen.PerformClick())
        ' WarnDelete is read, then set back to True before any assert can throw, so later tests
        ' start with the warning on.
        Dim off As Boolean = WarnDelete
        WarnDelete = True
        Assert.True(AllAnswered())
        Assert.Equal("Bitte Buchung auswählen!", unselected)
        Assert.Equal({"Buchung von Eva Kurz" & vbCrLf & "vom " & Tag.ToShortDateString & " bis " & Tag.AddDays(3).ToShortDateString & " löschen?"}, warnings)
        Assert.False(off)
        ' Only the Tag+8 stay is left.
        Assert.Equal(Tag.AddDays(8), Query("SELECT Anreisetag FROM FeWo1").Rows.Cast(Of DataRow).Single()(0))
        Run(Sub() Assert.False(Marked(0, Tag)))
    End Sub

    <Fact>
    Public Sub InvoiceAndConfirmationCarryTheBookingAndItsPrices()
        Dim folder As String = StartProgram()
        ' Next year's season, and a stay over the whole season of this year.
        Dim y As Integer = Today.Year + 1
        Prices(folder, True)
        ' Two stays in the second flat: next year's 5 nights across the season start, and last
        ' year's 77 nights from 20 June to 5 September.
        AddBooking(2, New Date(y, 6, 28), New Date(y, 7, 3))
        AddBooking(2, New Date(y - 1, 6, 20), New Date(y - 1, 9, 5))
        Dim start As Date = Now
        Dim wholeSeason As String = Nothing
        Expect(Sub(f)
                   Dim s = CType(f, Form_SelBuchung)
                   s.CB_Wohnung.SelectedIndex = 1
                   ' Row 0 turns out to be last year's long stay, as the whole-season document
                   ' shows.
                   s.DGV_Buchungen.Rows(0).Selected = True
                   ExpectMessage()
                   ' No invoice template yet, so this click gives the message.
                   s.Btn_Rechnung.PerformClick()
                   Prices(folder, True, "Rechnung", "Reservierungsbestaetigung")
                   s.Btn_Rechnung.PerformClick()
                   ' Read at once, because the next invoice writes a newer Rechnung file and
                   ' Document returns only the newest.
                   wholeSeason = Document("Rechnung", start)
                   ' Cleared first so that only row 1 is selected.
                   s.DGV_Buchungen.ClearSelection()
                   s.DGV_Buchungen.Rows(1).Selected = True
                   s.Btn_Rechnung.PerformClick()
                   s.Btn_BuchungBest.PerformClick()
                   s.Btn_Cancel.PerformClick()
               End Sub)
        Run(Sub() Forms.Form_start.Mnu_Rechnung.PerformClick())
        Assert.True(AllAnswered())
        Assert.Equal("Sie müssen zuerst die Rechnungsvorlage laden!", Messages(2))
        ' The invoice date is today's, in dd.MM.yyyy.
        Dim stay As String = "Eva KurzWeg 211111 KielDatum: " & Today.ToString("dd.MM.yyyy")
        Dim dates As String = "FeWo_2Anreise: 28.06." & y & "   Abreise: 03.07." & y & "Übernachtungen: 5   Personen: 3"
        Dim invoice As String = Document("Rechnung", start)
        Assert.Contains(stay, invoice)
        Assert.Contains(dates, invoice)
        ' Same prices as the offer for this stay: 3 × 38 + 2 × 50 = 214, and 214 + 25 + 40 + 30 =
        ' 309.
        Assert.Contains("Wohnung: 214,00 €Kurtaxe: 25,00 €Endreinigung: 40,00 €Bettwäsche: 30,00 €Gesamtpreis: 309,00 €", invoice)
        ' 16 low-season nights at 2 × 15 + 8 and 61 high-season ones at 2 × 20 + 10; Kurtaxe 77 × 5.
        Assert.Contains("Übernachtungen: 77   Personen: 3", wholeSeason)
        Assert.Contains("Wohnung: 3658,00 €Kurtaxe: 385,00 €Endreinigung: 40,00 €Bettwäsche: 30,00 €Gesamtpreis: 4113,00 €", wholeSeason)
        Dim confirmation As String = Document("Reservierungsbestaetigung", start)
        Assert.Contains(stay, confirmation)
        Assert.Contains(dates, confirmation)
    End Sub

End Class
