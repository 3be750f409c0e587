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
                   stamm.DTP_Ende.Value = stamm.DTP_Beginn.Value.AddDays(30)
                   ExpectMessage()
                   stamm.Btn_Save.PerformClick()
               End Sub)
        Run(Sub() Forms.Form_start.StammdatenToolStripMenuItem1.PerformClick())
        Assert.Equal("Die Demo-Version unterstützt nur max. 2 Ferienwohnungen!", Messages(2))
        Assert.True(AllAnswered())
    End Sub

End Class
