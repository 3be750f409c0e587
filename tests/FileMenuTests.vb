Imports System.Drawing

Public Class FileMenuTests

    <Fact>
    Public Sub SavingTheDatabaseWritesItToTheChosenFile()
        Dim folder As String = StartProgram()
        ' The backup lies beside the data folder, not in it.
        Dim backup As String = Path.Combine(Path.GetDirectoryName(folder), "Sicherung.fre")
        ExpectFile(backup)
        Run(Sub() Forms.Form_start.Mnu_SaveDatabase.PerformClick())
        ' The saved file must equal db.fre byte for byte.
        Assert.Equal(File.ReadAllBytes(Path.Combine(folder, "db.fre")), File.ReadAllBytes(backup))
        Assert.True(AllAnswered())
    End Sub

    <Fact>
    Public Sub LoadingADatabaseEndsTheProgramAndTheNextStartShowsItsBookings()
        ' A first program's database, given a 10–14 November 2025 stay, is the file to load; the
        ' second start gets a fresh folder.
        Dim source As String = Path.Combine(StartProgram(), "db.fre")
        AddBooking(1, New Date(2025, 11, 10), New Date(2025, 11, 14))
        Dim folder As String = StartProgram()
        ' Job is called with the menu item, the data folder, the chosen file and the answers Yes
        ' and OK, and gives back the output and exit code.
        Dim result = Job("Mnu_LoadDatabase", folder, source, "Yes", "OK")
        ' The output ends with the overwrite question and the restart notice, joined by a line
        ' feed.
        Assert.EndsWith("überschrieben werden?" & vbLf & "Programm muss neu gestartet werden!", result.Output)
        Assert.Equal(0, result.ExitCode)
        ' Started again on the same folder, the program now reads the loaded database.
        StartProgram(folder)
        ShowMonth(11, 2025)
        ' Index 9 is 10 November in the first flat.
        Run(Sub() Assert.Equal(Color.YellowGreen, CType(Field(Forms.Form_start, "TB_FeWo_Akt"), TextBox())(9).BackColor))
    End Sub

    <Fact>
    Public Sub AnsweringNoToTheQuestionKeepsTheDatabase()
        Dim folder As String = StartProgram()
        Dim database As String = Path.Combine(folder, "db.fre")
        Dim before() As Byte = File.ReadAllBytes(database)
        Dim other As String = Path.Combine(Path.GetDirectoryName(folder), "Andere.fre")
        File.WriteAllText(other, "andere Datenbank")
        ExpectFile(other)
        ' The overwrite question is answered No.
        ExpectMessage(DialogResult.No)
        Run(Sub() Forms.Form_start.Mnu_LoadDatabase.PerformClick())
        ' The database is unchanged byte for byte.
        Assert.Equal(before, File.ReadAllBytes(database))
        Assert.Equal(3, Messages.Count)
        Assert.True(AllAnswered())
    End Sub

    <Fact>
    Public Sub LoadingALicenceEndsTheProgramAndAnInvalidOneKeepsTheDemo()
        Dim folder As String = StartProgram()
        Dim licence As String = Path.Combine(Path.GetDirectoryName(folder), "Lizenz.dat")
        ' license.dat from the test output is loaded; the next start still shows Demo-Version and
        ' only the invalid-licence message.
        File.Copy(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "license.dat"), licence)
        Dim result = Job("Mnu_LoadLicense", folder, licence, "OK")
        Assert.EndsWith(vbLf & "Programm muss neu gestartet werden!", result.Output)
        Assert.Equal(0, result.ExitCode)
        StartProgram(folder)
        Run(Sub() Assert.Contains("Demo-Version", Forms.Form_start.Text))
        Assert.Equal({"Sie besitzen keine gültige Lizenz !"}, Messages)
    End Sub

    <Fact>
    Public Sub AFileThatIsNoLicenceEndsTheNextStartWithTheError()
        Dim folder As String = StartProgram()
        Dim text As String = Path.Combine(Path.GetDirectoryName(folder), "Text.dat")
        File.WriteAllText(text, "Das ist keine Lizenz.")
        Assert.Equal(0, Job("Mnu_LoadLicense", folder, text, "OK").ExitCode)
        ' The chosen file is copied into the data folder as license.dat, word for word.
        Assert.Equal("Das ist keine Lizenz.", File.ReadAllText(Path.Combine(folder, "license.dat")))
        ' Only the next start reads it: the output begins with the licensing error, and the exit
        ' code is still 0.
        Dim result = Job("Start", folder)
        Assert.StartsWith("Fehler beim Lizenzieren ", result.Output)
        Assert.Equal(0, result.ExitCode)
    End Sub

    <Fact>
    Public Sub EachTemplateIsCopiedIntoTheDataFolderUnderItsName()
        Dim folder As String = StartProgram()
        Dim templates As String = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "..", "..", "..", "Vorlagen")
        For Each name As String In {"Angebot", "Rechnung", "Reservierungsbestaetigung"}
            ' One file for each menu item, in the order the items are clicked.
            ExpectFile(Path.Combine(templates, name & ".dotx"))
        Next
        Run(Sub()
                Assert.True(Forms.Form_start.Mnu_AngebotsvorlageLaden.Available)
                Forms.Form_start.Mnu_AngebotsvorlageLaden.PerformClick()
                Forms.Form_start.Mnu_RechnungsvorlageLaden.PerformClick()
                Forms.Form_start.Mnu_Reservierungsvorlage.PerformClick()
            End Sub)
        For Each name As String In {"Angebot", "Rechnung", "Reservierungsbestaetigung"}
            ' Each template must land in the data folder under its own name, byte for byte.
            Assert.Equal(File.ReadAllBytes(Path.Combine(templates, name & ".dotx")), File.ReadAllBytes(Path.Combine(folder, name & ".dotx")))
        Next
        Assert.True(AllAnswered())
    End Sub

End Class
