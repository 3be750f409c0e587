Imports System.Drawing

''' <summary>
''' Each test drives the master-data and flat-name forms through the menu and checks the database
''' rows with Query afterwards.
''' </summary>
Public Class StammTests

    <Fact>
    Public Sub SavingMoreThanTwoFlatsInTheDemoStoresTwo()
        StartProgram()
        Expect(Sub(f)
                   Dim stamm = CType(f, Form_Stamm)
                   stamm.TB_Name.Text = "Muster"
                   stamm.TB_Vorname.Text = "Max"
                   stamm.TB_Strasse.Text = "Weg 1"
                   stamm.TB_Plz.Text = "12345"
                   stamm.TB_Ort.Text = "Ort"
                   stamm.TB_AnzahlFeWo.Text = "3"
                   ' The end date lies 30 days after the start, so the season check passes and
                   ' only the flat count can cause the refusal.
                   stamm.DTP_Ende.Value = stamm.DTP_Beginn.Value.AddDays(30)
                   ExpectMessage()
                   stamm.Btn_Save.PerformClick()
               End Sub)
        Run(Sub() Forms.Form_start.StammdatenToolStripMenuItem1.PerformClick())
        ' Index 2 is the first message after the two of the first start.
        Assert.Equal("Die Demo-Version unterstützt nur max. 2 Ferienwohnungen!", Messages(2))
        Assert.True(AllAnswered())
    End Sub

    <Fact>
    Public Sub TheFirstRowIsLoadedAndSavedAndTheMainWindowRebuilt()
        StartProgram()
        ' The date goes in as a ? parameter, so the provider stores the value itself rather than a
        ' formatted string.
        Query("UPDATE Stammdaten SET Name = 'Muster', Vorname = 'Max', Strasse = 'Weg 1', Plz = '24103', Ort = 'Kiel', PreisHE1 = 45.5, HSAnfang = ?", New Date(2026, 6, 15))
        Dim loaded As String = Nothing
        Expect(Sub(f)
                   Dim stamm = CType(f, Form_Stamm)
                   loaded = stamm.TB_Name.Text & ";" & stamm.TB_Ort.Text & ";" & stamm.TB_PEH1.Text & ";" & stamm.DTP_Beginn.Value.ToShortDateString
                   stamm.TB_Ort.Text = "Eckernförde"
                   stamm.TB_AnzahlFeWo.Text = "1"
                   stamm.Btn_Save.PerformClick()
               End Sub)
        Run(Sub() Forms.Form_start.StammdatenToolStripMenuItem1.PerformClick())
        ' The expectation relies on a German culture. The price 45.5 is shown with two decimals
        ' and a comma as "45,50", and the date as dd.MM.yyyy.
        Assert.Equal("Muster;Kiel;45,50;15.06.2026", loaded)
        Dim row As DataRow = Query("SELECT * FROM Stammdaten").Rows(0)
        Assert.Equal("Eckernförde", row("Ort"))
        ' SQLite integers come back as 64-bit values, so the expected count is written 1L for
        ' Assert.Equal to compare like types.
        Assert.Equal(1L, row("AnzFeWo"))
        Assert.Equal(45.5, row("PreisHE1"))
        Assert.Equal(New Date(2026, 6, 15), row("HSAnfang"))
        ' The labels are controls of the main window, so they are read on the UI thread. With one
        ' flat, only the first row of labels stays visible.
        Run(Sub()
                Dim flats() As Label = Field(Forms.Form_start, "Lbl_FeWo_Akt")
                Assert.Equal(1, AnzWohnungen)
                Assert.True(flats(0).Visible)
                Assert.False(flats(1).Visible)
            End Sub)
        Assert.True(AllAnswered())
    End Sub

    <Fact>
    Public Sub EmptyNameTooManyFlatsBadPriceAndEarlySeasonEndAreRefusedWithMarks()
        StartProgram()
        ' A database whose landlord row was never filled in.
        Query("UPDATE Stammdaten SET Name = NULL, Vorname = NULL, AnzFeWo = NULL, HSAnfang = NULL, HSEnde = NULL")
        Dim marks As New List(Of String)
        Expect(Sub(f)
                   Dim stamm = CType(f, Form_Stamm)
                   ' refuse clicks save and records the mark on the given box. The ErrorProvider
                   ' that holds the marks belongs to the main window, not to the form.
                   Dim refuse = Sub(box As Control)
                                    stamm.Btn_Save.PerformClick()
                                    marks.Add(Forms.Form_start.ErrorProvider.GetError(box))
                                End Sub
                   refuse(stamm.TB_Name)
                   stamm.TB_Name.Text = "Muster"
                   stamm.TB_Vorname.Text = "Max"
                   stamm.TB_Strasse.Text = "Weg 1"
                   stamm.TB_Plz.Text = "24103"
                   stamm.TB_Ort.Text = "Kiel"
                   ' 11 lies outside the allowed range of 1 to 10. The count is reset to 2 below,
                   ' so that only the price fails next.
                   stamm.TB_AnzahlFeWo.Text = "11"
                   refuse(stamm.TB_AnzahlFeWo)
                   stamm.TB_AnzahlFeWo.Text = "2"
                   stamm.TB_PEH1.Text = "abc"
                   refuse(stamm.TB_PEH1)
                   stamm.TB_PEH1.Text = "50"
                   ' One day before the start, so only the date check can refuse the save.
                   stamm.DTP_Ende.Value = stamm.DTP_Beginn.Value.AddDays(-1)
                   refuse(stamm.DTP_Ende)
                   ' The form is closed without a successful save. The check below proves that no
                   ' refusal wrote the row.
                   stamm.Close()
               End Sub)
        Run(Sub() Forms.Form_start.StammdatenToolStripMenuItem1.PerformClick())
        Assert.Equal({"Bitte Namen eingeben!", "Bitte Zahl zwischen 1 und 10 eingeben!", "gültiger Währungsbetrag eingeben!", "End-Datum muss größer als Beginn-Datum sein!"}, marks)
        Assert.Equal(DBNull.Value, Query("SELECT Name FROM Stammdaten").Rows(0)(0))
        Assert.True(AllAnswered())
    End Sub

    <Fact>
    Public Sub FlatNamesAndCategoriesAreSavedAndNameTheCalendarRows()
        ' The data folder is kept so the program can be started again on the same database.
        Dim folder As String = StartProgram()
        Query("UPDATE FeWo_Namen SET Name = NULL, Kategorie = 3 WHERE Nummer = 2")
        ' A start on the empty name says nothing but its licence message.
        StartProgram(folder)
        Assert.Single(Messages)
        Dim shown As Decimal
        Expect(Sub(f)
                   ' The text boxes and up-down controls are non-public arrays of the form,
                   ' reached through Field.
                   Dim names() As TextBox = Field(f, "TB_Name")
                   Dim categories() As NumericUpDown = Field(f, "UD")
                   ' The category is read before any edit, so it shows the value 3 loaded from the
                   ' database.
                   shown = categories(1).Value
                   names(0).Text = "Seeblick"
                   names(1).Text = "Dachstube"
                   categories(0).Value = 2
                   CType(f, Form_FeWoNamen).Btn_save.PerformClick()
               End Sub)
        Run(Sub() Forms.Form_start.WohnungNamenToolStripMenuItem.PerformClick())
        Assert.Equal(3D, shown)
        Dim rows As DataRowCollection = Query("SELECT Name, Kategorie FROM FeWo_Namen ORDER BY Nummer").Rows
        ' Kategorie is compared as text, so its column type does not matter. The third row keeps
        ' its stored name, because only two flats are edited.
        Assert.Equal({"Seeblick", "2", "Dachstube", "3", "FeWo_3"}, {rows(0)(0), rows(0)(1).ToString, rows(1)(0), rows(1)(1).ToString, rows(2)(0)})
        Run(Sub()
                ' After saving, the main window's calendar rows carry the new names in both the
                ' current month and the next month.
                Dim akt() As Label = Field(Forms.Form_start, "Lbl_FeWo_Akt")
                Dim nxt() As Label = Field(Forms.Form_start, "Lbl_FeWo_Next")
                Assert.Equal("Seeblick", akt(0).Text)
                Assert.Equal("Dachstube", nxt(1).Text)
            End Sub)
        Assert.True(AllAnswered())
    End Sub

End Class
