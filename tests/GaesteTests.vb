''' <summary>
''' Drives the guest list form, and the new-booking form that opens it, through handlers for each
''' form shown, then checks the Gaeste and FeWo1 tables, the marks on Form_start's ErrorProvider and
''' the messages. Guests are seeded with SQL or typed in with Fill, and Guests renders the table in
''' name order for comparison. Deleting goes through Form_Warn, whose repeat box turns the warning
''' off until WarnDelete is set back to True.
''' </summary>
Public Class GaesteTests

    ''' <summary>Types Name, Vorname, Strasse, Plz and Ort into the guest list's fields.</summary>
    Private Sub Fill(ByVal g As Form_Gaeste, ByVal ParamArray values() As String)
        ' values must hold at least five entries, in this order.
        g.TB_Name.Text = values(0)
        g.TB_Vorname.Text = values(1)
        g.TB_Strasse.Text = values(2)
        g.TB_Plz.Text = values(3)
        g.TB_Ort.Text = values(4)
    End Sub

    Private Function Guests() As String
        ' One row per guest, ordered by Name, with fields joined by spaces and rows by ';', for
        ' example "Muster Max Weg 1 12345 Kiel".
        Return String.Join(";", Query("SELECT Name, Vorname, Strasse, Plz, Ort FROM Gaeste ORDER BY Name").Rows.Cast(Of DataRow).Select(Function(r) String.Join(" ", r.ItemArray)))
    End Function

    <Fact>
    Public Sub GuestsAreAddedChangedAndDeletedInTheGuestList()
        StartProgram()
        Expect(Sub(f)
                   Dim g = CType(f, Form_Gaeste)
                   Fill(g, "Muster", "Max", "Weg 1", "12345", "Kiel")
                   g.Btn_New.PerformClick()
                   Fill(g, "Adam", "Eva", "Hof 2", "54321", "Ulm")
                   g.Btn_New.PerformClick()
                   ' The last row is Muster and row 0 is Adam, as the result shows; setting
                   ' CurrentCell selects the guest that Change and Delete act on.
                   g.DGV_Gaeste.CurrentCell = g.DGV_Gaeste.Rows(g.DGV_Gaeste.RowCount - 1).Cells(1)
                   g.TB_Ort.Text = "Lübeck"
                   g.Btn_Change.PerformClick()
                   g.DGV_Gaeste.CurrentCell = g.DGV_Gaeste.Rows(0).Cells(1)
                   ' Confirms the delete warning for Adam.
                   Expect(Sub(w) CType(w, Form_Warn).Btn_ok.PerformClick())
                   g.Btn_Delete.PerformClick()
                   g.Btn_Close.PerformClick()
               End Sub)
        Run(Sub() Forms.Form_start.Mnu_Gaeste.PerformClick())
        Assert.Equal("Muster Max Weg 1 12345 Lübeck", Guests())
        Assert.True(AllAnswered())
    End Sub

    <Fact>
    Public Sub AGuestAddedFromANewBookingIsBookedThereAtOnce()
        StartProgram()
        Query("INSERT INTO Gaeste (Name, Vorname, Strasse, Plz, Ort) VALUES ('Adam', 'Eva', 'Hof 2', '54321', 'Ulm')")
        Expect(Sub(f)
                   Dim b = CType(f, Form_NeueBuchung)
                   ' Nested handler: the guest list opened by Btn_NewGast gets a new guest and is
                   ' closed, returning to the booking form.
                   Expect(Sub(g)
                              Fill(g, "Muster", "Max", "Weg 1", "12345", "Kiel")
                              CType(g, Form_Gaeste).Btn_New.PerformClick()
                              CType(g, Form_Gaeste).Btn_Close.PerformClick()
                          End Sub)
                   b.Btn_NewGast.PerformClick()
                   ' The new guest is the grid's last row, so the booking is made for Muster, not
                   ' Adam.
                   b.DGV_Gaeste.CurrentCell = b.DGV_Gaeste.Rows(b.DGV_Gaeste.RowCount - 1).Cells(1)
                   b.TB_Erwachsene.Text = "2"
                   b.TB_Kinder.Text = "0"
                   b.DTP_Anreisetag.Value = Today.AddDays(10)
                   b.DTP_Abreisetag.Value = Today.AddDays(14)
                   b.Btn_Save.PerformClick()
               End Sub)
        ' The booking form is shown directly, not through a menu.
        Run(Sub() Forms.Form_NeueBuchung.ShowDialog())
        Assert.Equal("Muster Max 2", String.Join(" ", Query("SELECT Name, Vorname, AnzErw FROM FeWo1").Rows(0).ItemArray))
        Assert.True(AllAnswered())
    End Sub

    <Fact>
    Public Sub DuplicatesEmptyFieldsAndAMissingChoiceAreRefusedWithMarks()
        StartProgram()
        Query("INSERT INTO Gaeste (Name, Vorname, Strasse, Plz, Ort) VALUES ('Muster', 'Max', 'Weg 1', '12345', 'Kiel')")
        Dim marks As New List(Of String)
        Expect(Sub(f)
                   Dim g = CType(f, Form_Gaeste)
                   Dim mark = Function(c As Control) Forms.Form_start.ErrorProvider.GetError(c)
                   ' Change and Delete are clicked with no guest selected; the mark is read after
                   ' both.
                   g.Btn_Change.PerformClick()
                   g.Btn_Delete.PerformClick()
                   marks.Add(mark(g.DGV_Gaeste))
                   ' Same name and first name as the stored guest but another address: refused as
                   ' a duplicate, with a message.
                   Fill(g, "Muster", "Max", "Hof 9", "99999", "Kiel")
                   ExpectMessage()
                   g.Btn_New.PerformClick()
                   ' A name of one space counts as empty and "12a45" gets the postcode mark; the
                   ' first name is fine, so its mark is empty.
                   Fill(g, " ", "Eva", "Hof 9", "12a45", "Kiel")
                   g.Btn_New.PerformClick()
                   marks.AddRange({mark(g.TB_Name), mark(g.TB_Vorname), mark(g.TB_Plz)})
                   ' Selecting a guest clears the grid's mark.
                   g.DGV_Gaeste.CurrentCell = g.DGV_Gaeste.Rows(0).Cells(1)
                   marks.Add(mark(g.DGV_Gaeste))
                   ' Change with an empty town is marked and saves nothing.
                   g.TB_Ort.Text = ""
                   g.Btn_Change.PerformClick()
                   marks.Add(mark(g.TB_Ort))
                   g.Btn_Close.PerformClick()
               End Sub)
        Run(Sub() Forms.Form_start.Mnu_Gaeste.PerformClick())
        Assert.Equal({"Bitte Gast auswählen!", "Bitte Namen eingeben!", "", "Bitte Postleitzahl eingeben!", "", "Bitte Ort eingeben!"}, marks)
        Assert.Equal({"Der Gast ist bereits vorhanden!"}, Messages.Skip(2))
        ' The stored guest is untouched.
        Assert.Equal("Muster Max Weg 1 12345 Kiel", Guests())
        Assert.True(AllAnswered())
    End Sub

    <Fact>
    Public Sub DeletingAsksUntilTheWarningIsTurnedOff()
        StartProgram()
        ' Row 0 is Adam, and after his deletion it is Berg.
        For Each name In {"Adam", "Berg", "Cron"}
            Query("INSERT INTO Gaeste (Name, Vorname, Strasse, Plz, Ort) VALUES (?, 'Eva', 'Hof 2', '54321', 'Ulm')", name)
        Next
        Dim title As String = Nothing
        Expect(Sub(f)
                   Dim g = CType(f, Form_Gaeste)
                   g.DGV_Gaeste.CurrentCell = g.DGV_Gaeste.Rows(0).Cells(1)
                   Expect(Sub(w)
                              ' The warning's title is read before cancelling.
                              title = w.Text
                              CType(w, Form_Warn).Btn_cancel.PerformClick()
                          End Sub)
                   g.Btn_Delete.PerformClick()
                   Expect(Sub(w)
                              CType(w, Form_Warn).CB_repeat.Checked = True
                              CType(w, Form_Warn).Btn_ok.PerformClick()
                          End Sub)
                   ' The repeat box is ticked and OK given, so Adam is deleted and the warning is
                   ' off from now on.
                   g.Btn_Delete.PerformClick()
                   g.DGV_Gaeste.CurrentCell = g.DGV_Gaeste.Rows(0).Cells(1)
                   ' Berg is deleted without a warning.
                   g.Btn_Delete.PerformClick()
                   g.Btn_Close.PerformClick()
               End Sub)
        Run(Sub() Forms.Form_start.Mnu_Gaeste.PerformClick())
        ' Set back before asserting, so later tests see the warning again.
        WarnDelete = True
        Assert.Equal("Gast löschen", title)
        Assert.Equal("Cron Eva Hof 2 54321 Ulm", Guests())
        Assert.Equal(2, Messages.Count)
        Assert.True(AllAnswered())
    End Sub

End Class
