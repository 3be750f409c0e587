Imports System.IO.Compression
Imports System.Text.RegularExpressions

''' <summary>
''' Each test copies the offer template only where its case needs it, takes the time before the form
''' opens, and reads back the .docx that WordApplication wrote since then.
''' </summary>
Public Class AngebotTests

    ''' <summary>Asks for 28.6. to 3.7. of next year in the second flat, 2 adults and 1 child with bed linen.</summary>
    Private Sub AskAcrossTheSeasonStart(ByVal a As Form_Anfrage)
        ' Index 1 is the flat that Prices puts into Kategorie 2, so the season prices set there
        ' apply.
        a.CB_Wohnung.SelectedIndex = 1
        ' The pickers carry a time of day, as they do for a user.
        a.DTP_Anreisetag.Value = New Date(Today.Year + 1, 6, 28, 18, 0, 0)
        a.DTP_Abreisetag.Value = New Date(Today.Year + 1, 7, 3, 18, 0, 0)
        a.TB_Erwachsene.Text = "2"
        a.TB_Kinder.Text = "1"
        a.CB_Bettzeug.Checked = True
        a.Btn_Print.PerformClick()
        a.Btn_Cancel.PerformClick()
    End Sub

    <Fact>
    Public Sub OfferForANewGuestIsPricedPerPersonAcrossTheSeasonStart()
        ' Per-person prices and the offer template are in place before the form opens, so the
        ' first print already finds the template.
        Prices(StartProgram(), True, "Angebot")
        ' Taken before any document is written; Document ignores files older than this, such as
        ' those from earlier tests.
        Dim start As Date = Now
        ' Starts True so that the later assert fails if the handler never ran.
        Dim keyShown As Boolean = True
        Expect(Sub(f)
                   Dim a = CType(f, Form_Anfrage)
                   a.TB_NewName.Text = "Kurz"
                   a.TB_NewVorname.Text = "Eva"
                   a.TB_NewStrasse.Text = "Weg 2"
                   a.TB_NewPlz.Text = "11111"
                   a.TB_NewOrt.Text = "Kiel"
                   a.Btn_SaveAs.PerformClick()
                   keyShown = a.DGV_Gaeste.Columns(0).Visible
                   AskAcrossTheSeasonStart(a)
               End Sub)
        Run(Sub() Forms.Form_start.Mnu_Angebot.PerformClick())
        Assert.True(AllAnswered())
        ' Exactly one row: the typed guest was saved once.
        Assert.Equal(1, Query("SELECT * FROM Gaeste WHERE Name = 'Kurz' AND Ort = 'Kiel'").Rows.Count)
        Assert.False(keyShown)
        Dim offer As String = Document("Angebot", start)
        Assert.Contains("Eva KurzWeg 211111 Kiel", offer)
        ' The 18:00 times in the pickers still give 5 nights, 28 June to 3 July.
        Assert.Contains("FeWo_2Anreise: 28.06." & Today.Year + 1 & "   Abreise: 03.07." & Today.Year + 1 & "Übernachtungen: 5   Personen: 3", offer)
        ' Next year's season: 3 low-season nights at 2 × 15 + 8, 2 high-season ones at 2 × 20 + 10; Kurtaxe 5 × 5.
        Assert.Contains("Wohnung: 214,00 €Kurtaxe: 25,00 €Endreinigung: 40,00 €Bettwäsche: 30,00 €Gesamtpreis: 309,00 €", offer)
    End Sub

    <Fact>
    Public Sub OfferForAChosenGuestIsPricedPerFlat()
        ' PP is False this time, so each night costs the flat's price alone.
        Prices(StartProgram(), False, "Angebot")
        ' Inserted before the form opens, so this guest is row 0 of the form's guest grid.
        Query("INSERT INTO Gaeste (Name, Vorname, Strasse, Plz, Ort) VALUES ('Lang', 'Max', 'Ring 5', '22222', 'Ulm')")
        Dim start As Date = Now
        Expect(Sub(f)
                   Dim a = CType(f, Form_Anfrage)
                   a.DGV_Gaeste.Rows(0).Selected = True
                   ' Selecting the row raises no Click, so the grid's protected OnClick is invoked
                   ' by reflection to make the form react as to a user's click on the guest.
                   GetType(Control).GetMethod("OnClick", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).Invoke(a.DGV_Gaeste, {EventArgs.Empty})
                   AskAcrossTheSeasonStart(a)
               End Sub)
        Run(Sub() Forms.Form_start.Mnu_Angebot.PerformClick())
        Assert.True(AllAnswered())
        Dim offer As String = Document("Angebot", start)
        Assert.Contains("Max LangRing 522222 Ulm", offer)
        ' 3 × 15 + 2 × 20, whatever the number of guests.
        Assert.Contains("Wohnung: 85,00 €Kurtaxe: 25,00 €Endreinigung: 40,00 €Bettwäsche: 30,00 €Gesamtpreis: 180,00 €", offer)
    End Sub

    <Fact>
    Public Sub MissingTemplateDuplicateOrInvalidGuestEmptyAdultsAndAClashAreRefused()
        ' The folder is kept because the template is copied only later, while the form is open.
        Dim folder As String = StartProgram()
        ' Stored with street Weg 2; the same guest typed with another street is still refused as a
        ' duplicate.
        Query("INSERT INTO Gaeste (Name, Vorname, Strasse, Plz, Ort) VALUES ('Kurz', 'Eva', 'Weg 2', '11111', 'Kiel')")
        ' A stay 30 to 35 days ahead; the request 32 to 34 days ahead lies inside it and must
        ' raise the clash message naming Lang Max.
        Query("INSERT INTO FeWo1 (Name, Vorname, AnzErw, AnzKin, Anreisetag, Abreisetag, Bettzeug) VALUES ('Lang', 'Max', 2, 0, ?, ?, 0)", Today.AddDays(30), Today.AddDays(35))
        Dim start As Date = Now
        Dim adults As String = Nothing
        Dim listed As Integer
        Expect(Sub(f)
                   Dim a = CType(f, Form_Anfrage)
                   ExpectMessage()
                   ' No template has been copied yet, so this print raises the first expected
                   ' message.
                   a.Btn_Print.PerformClick()
                   ' Copying the template now lets the later prints get past the template check.
                   Prices(folder, True, "Angebot")
                   a.TB_NewName.Text = "Kurz"
                   a.TB_NewVorname.Text = "Eva"
                   a.TB_NewStrasse.Text = "Neuer Weg 1"
                   a.TB_NewPlz.Text = "11111"
                   a.TB_NewOrt.Text = "Kiel"
                   ExpectMessage()
                   a.Btn_SaveAs.PerformClick()
                   listed = a.DGV_Gaeste.RowCount
                   ' A new guest with a postcode that is not a number is marked and not saved.
                   a.TB_NewName.Text = "Lang"
                   a.TB_NewPlz.Text = "1111a"
                   a.Btn_SaveAs.PerformClick()
                   a.TB_Kinder.Text = "0"
                   a.DTP_Anreisetag.Value = Today.AddDays(32)
                   a.DTP_Abreisetag.Value = Today.AddDays(34)
                   ' The adults field was never filled, so this print only sets an error mark and
                   ' raises no message.
                   a.Btn_Print.PerformClick()
                   adults = Forms.Form_start.ErrorProvider.GetError(a.TB_Erwachsene)
                   a.TB_Erwachsene.Text = "2"
                   ' With adults given, the print reaches the clash check; that message is the
                   ' last one expected, and no offer file may appear.
                   ExpectMessage()
                   a.Btn_Print.PerformClick()
                   a.Btn_Cancel.PerformClick()
               End Sub)
        Run(Sub() Forms.Form_start.Mnu_Angebot.PerformClick())
        Assert.True(AllAnswered())
        Assert.Equal("Bitte Anzahl Erwachsene eingeben!", adults)
        ' The list keeps its guest after the duplicate message.
        Assert.Equal(1, listed)
        ' The first two entries are left out; the rest must be exactly these three, in the order
        ' of the clicks.
        Assert.Equal({"Sie müssen zuerst die Angebotsvorlage laden!", "Der Gast ist bereits vorhanden!", "Die Buchung überschneidet sich mit Lang Max"}, Messages.Skip(2))
        ' Only the stored guest: neither the duplicate nor the guest with the bad postcode was
        ' saved.
        Assert.Equal(1, Query("SELECT * FROM Gaeste").Rows.Count)
        Assert.Null(Document("Angebot", start))
    End Sub

End Class

''' <summary>Prices and templates for the documents, and the documents that the Word stand-in writes.</summary>
Friend Module Documents
    ''' <summary>
    ''' Three folders up from the test output, where the sample .dotx templates lie.
    ''' </summary>
    Public ReadOnly Vorlagen As String = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "..", "..", "..", "Vorlagen")

    ''' <summary>
    ''' Prices for Kategorie 2, which the second flat gets, a high season from 1.7. (of another
    ''' year: only day and month count) and the sample templates named.
    ''' </summary>
    Public Sub Prices(ByVal folder As String, ByVal perPerson As Boolean, ByVal ParamArray templates() As String)
        ' Worked rates, per person, for 2 adults and 1 child: a low-season night costs 2 × 15 + 8
        ' = 38, a high-season one 2 × 20 + 10 = 50, Kurtaxe 2 × 2 + 1 = 5 a night, bed linen 3 ×
        ' 10 = 30.
        Query("UPDATE Stammdaten SET PP = ?, PreisHE2 = 20, PreisHK2 = 10, PreisNE2 = 15, PreisNK2 = 8, KurE = 2, KurK = 1, EndRein = 40, PreisBettzeug = 10, HSAnfang = ?, HSEnde = ?", perPerson, New Date(2000, 7, 1), New Date(2000, 8, 31))
        Query("UPDATE FeWo_Namen SET Kategorie = 2 WHERE Nummer = 2")
        For Each name As String In templates
            ' File.Copy without overwrite throws when the template is already in the folder, so
            ' each template can be named only once per test.
            File.Copy(Path.Combine(Vorlagen, name & ".dotx"), Path.Combine(folder, name & ".dotx"))
        Next
    End Sub

    ''' <summary>The text of the newest document made from the template since the given time, or Nothing.</summary>
    Public Function Document(ByVal template As String, ByVal since As Date) As String
        ' WordApplication names each file with the template, an underscore and a timestamp to the
        ' millisecond, so ordering by name is ordering by creation and the last file is the
        ' newest.
        Dim docs = New DirectoryInfo(Environment.GetFolderPath(Environment.SpecialFolder.MyDocuments)).GetFiles(template & "_*.docx").
            Where(Function(f) f.LastWriteTime >= since).OrderBy(Function(f) f.Name).ToList()
        ' Nothing tells a test that no document was written since the given time.
        If docs.Count = 0 Then Return Nothing
        Using zip As ZipArchive = ZipFile.OpenRead(docs.Last.FullName)
            ' A .docx is a zip archive; the Like pattern picks its main part, word/document.xml.
            Using reader As New StreamReader(zip.Entries.First(Function(e) e.FullName Like "word/document*.xml").Open())
                ' Every tag is removed, so text from separate runs and paragraphs joins with no
                ' space or break, as in "Eva KurzWeg 2".
                Return Regex.Replace(reader.ReadToEnd(), "<[^>]+>", "")
            End Using
        End Using
    End Function
End Module
