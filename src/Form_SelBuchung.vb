Imports System.Data.OleDb
Imports System.IO

Public Class Form_SelBuchung
    Dim dbpath As String = Path.Combine(appData, "db.fre")
    Dim conn As New OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0; Data Source=" & dbpath & ";Jet OLEDB:Database Password= '" & pwddb & "' ;")
    ''' <summary>
    ''' The grid stays bound to this one table, which LOAD_Table refills, so the column layout set
    ''' in Load is kept.
    ''' </summary>
    Dim dt As New DataTable
    Dim DGV_Width As Integer
    Dim DGV_MaxHeight As Integer = 242
    Dim SaveKategorien(Max_AnzWohnungen) As Byte

    Private Sub Form_SelBuchung_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Dim dsNamen As New DataSet

        Me.StartPosition = FormStartPosition.CenterScreen
        Me.Location = New Point((My.Computer.Screen.WorkingArea.Width - Me.Width) / 2, (My.Computer.Screen.WorkingArea.Height - Me.Height) / 2)

        Btn_Rechnung.Visible = OfficeInstalled
        Btn_BuchungBest.Visible = OfficeInstalled

        Try
            conn.Open()
            Dim da As New OleDbDataAdapter("SELECT * FROM FeWo_Namen", conn)
            da.Fill(dsNamen, "dsNamen")
            ' Row x of FeWo_Namen becomes combo entry x, which shows table FeWo<x+1>.
            For x As Integer = 0 To AnzWohnungen - 1
                CB_Wohnung.Items.Add(dsNamen.Tables("dsNamen").Rows(x).Item("Name"))
                SaveKategorien(x) = CByte(dsNamen.Tables("dsNamen").Rows(x).Item("Kategorie"))
            Next
        Catch ex As OleDbException
            MessageBox.Show(ex.Message, "Fehler", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        Finally
            conn.Close()
        End Try

        ' Loads the first flat's bookings through CB_Wohnung_SelectedIndexChanged.
        CB_Wohnung.SelectedIndex = 0

        DGV_Buchungen.Columns("ID").Visible = False
        DGV_Buchungen.Columns("AnzErw").HeaderText = "Erwachsene"
        DGV_Buchungen.Columns("AnzKin").HeaderText = "Kinder"
        DGV_Buchungen.Columns("Bettzeug").HeaderText = "Bettwäsche"
        DGV_Buchungen.Columns("Anreisetag").DefaultCellStyle.Format = "d"
        DGV_Buchungen.Columns("Abreisetag").DefaultCellStyle.Format = "d"
        ' Widths of the columns after the hidden ID; together they give DGV_Width.
        Dim Breiten() As Integer = {0, 80, 80, 105, 41, 95, 80, 45, 75, 75, 65}
        For i As Integer = 1 To Breiten.Length - 1
            DGV_Buchungen.Columns(i).Width = Breiten(i)
            DGV_Width += Breiten(i)
        Next
        resizeDGV()
    End Sub

    ''' <summary>
    ''' Reloads the bookings of the flat chosen in CB_Wohnung, by arrival; with FormInit the grid
    ''' is sized to the rows.
    ''' </summary>
    Public Sub LOAD_Table(ByVal FormInit As Boolean)
        Try
            conn.Open()
            Dim da As New OleDbDataAdapter("SELECT * FROM FeWo" & CB_Wohnung.SelectedIndex + 1 & " ORDER BY Anreisetag", conn)
            dt.Clear()
            da.Fill(dt)
            DGV_Buchungen.DataSource = dt
        Catch ex As OleDbException
            MessageBox.Show(ex.Message, "Fehler", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        Finally
            conn.Close()
        End Try
        If FormInit Then
            resizeDGV()
        End If

        DGV_Buchungen.ClearSelection()
    End Sub

    ''' <summary>
    ''' The grid shrinks to its rows plus header plus 2 pixels while that stays under
    ''' DGV_MaxHeight; above that it keeps DGV_MaxHeight and gets 17 pixels for the scroll bar.
    ''' </summary>
    Private Sub resizeDGV()
        Dim RowCount As Integer = DGV_Buchungen.RowCount

        DGV_Buchungen.Width = DGV_Width
        If RowCount > 0 AndAlso (RowCount * DGV_Buchungen.Rows(0).Height) + DGV_Buchungen.ColumnHeadersHeight < DGV_MaxHeight Then
            DGV_Buchungen.Height = (RowCount * DGV_Buchungen.Rows(0).Height) + DGV_Buchungen.ColumnHeadersHeight + 2
        Else
            DGV_Buchungen.Height = DGV_MaxHeight
            If RowCount > 0 Then DGV_Buchungen.Width = DGV_Width + 17
        End If
    End Sub

    Private Function checkAuswahl() As Integer
        If DGV_Buchungen.SelectedRows.Count = 0 Then
            Form_start.ErrorProvider.SetError(DGV_Buchungen, "Bitte Buchung auswählen!")
            Return 1
        End If
        Form_start.ErrorProvider.SetError(DGV_Buchungen, "")
        Return 0
    End Function

    Private Sub CB_Wohnung_SelectedIndexChanged(sender As Object, e As EventArgs) Handles CB_Wohnung.SelectedIndexChanged
        LOAD_Table(True)
    End Sub

    Private Sub DGV_Buchungen_SelectionChanged(sender As Object, e As EventArgs) Handles DGV_Buchungen.SelectionChanged
        Form_start.ErrorProvider.SetError(DGV_Buchungen, "")
    End Sub

    Private Sub Btn_NewBooking_Click(sender As Object, e As EventArgs) Handles Btn_NewBooking.Click
        ' A new form each time: Form_NeueBuchung's Load adds the flats to its combo again when the
        ' same form is shown a second time.
        Using NeueBuchung As New Form_NeueBuchung
            NeueBuchung.ShowDialog()
        End Using
    End Sub

    Private Sub Btn_Delete_Click(sender As Object, e As EventArgs) Handles Btn_Delete.Click
        If checkAuswahl() > 0 Then Return

        Dim row As DataRowView = DGV_Buchungen.SelectedRows(0).DataBoundItem
        If WarnDelete Then
            Dim warn As New Form_Warn("Buchung von " & row("Vorname") & " " & row("Name") & vbCrLf & "vom " &
                                      CDate(row("Anreisetag")).ToShortDateString & " bis " & CDate(row("Abreisetag")).ToShortDateString & " löschen?", True)
            warn.Text = "Buchung löschen"
            warn.ShowDialog()
            If warn.Cancel Then Return
        End If

        Try
            conn.Open()
            Dim cmd As New OleDbCommand("DELETE FROM FeWo" & CB_Wohnung.SelectedIndex + 1 & " WHERE ID = ?", conn)
            cmd.Parameters.AddWithValue("@ID", row("ID"))
            cmd.ExecuteNonQuery()
        Catch ex As OleDbException
            MessageBox.Show(ex.Message, "Fehler", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        Finally
            conn.Close()
        End Try

        LOAD_Table(True)
        Form_start.updateForm()
    End Sub

    Private Sub Btn_Rechnung_Click(sender As Object, e As EventArgs) Handles Btn_Rechnung.Click
        WordDokument("Rechnung", "Rechnungsvorlage")
    End Sub

    Private Sub Btn_BuchungBest_Click(sender As Object, e As EventArgs) Handles Btn_BuchungBest.Click
        WordDokument("Reservierungsbestaetigung", "Reservierungsvorlage")
    End Sub

    ''' <summary>
    ''' Makes a new Word document from the template Vorlage.dotx in appData and fills its
    ''' bookmarks with the selected booking, as Form_Anfrage does for the offer. The invoice also
    ''' gets the prices, computed by PreiseBerechnen as for the offer.
    ''' </summary>
    Private Sub WordDokument(ByVal Vorlage As String, ByVal VorlageName As String)
        Dim dsStamm As New DataSet
        Dim Preis As Single
        Dim Kurtaxe As Single
        Dim Bettzeug As Single
        Dim PreisGesamt As Single
        Dim appWord As Object

        If File.Exists(appData & "\" & Vorlage & ".dotx") = False Then
            MessageBox.Show("Sie müssen zuerst die " & VorlageName & " laden!", "Fehler", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Return
        End If

        If checkAuswahl() > 0 Then Return

        Dim row As DataRowView = DGV_Buchungen.SelectedRows(0).DataBoundItem
        Dim AnzEntgelttage As Long = CDate(row("Abreisetag")).Subtract(CDate(row("Anreisetag"))).TotalDays
        Dim Felder As New Dictionary(Of String, String) From {
            {"Name", row("Name")}, {"Vorname", row("Vorname")}, {"Strasse", row("Strasse")}, {"Plz", row("Plz")},
            {"Ort", row("Ort")}, {"Datum", Today.ToString("dd.MM.yyyy")},
            {"Anreisetag", CDate(row("Anreisetag")).ToShortDateString}, {"Abreisetag", CDate(row("Abreisetag")).ToShortDateString},
            {"Personen", row("AnzErw") + row("AnzKin")}, {"Wohnung", CB_Wohnung.Text}, {"Tage", AnzEntgelttage}}

        Try
            conn.Open()
            Dim da As New OleDbDataAdapter("SELECT * FROM Stammdaten", conn)
            da.Fill(dsStamm, "dsStamm")
        Catch ex As OleDbException
            MessageBox.Show(ex.Message, "Fehler", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        Finally
            conn.Close()
        End Try

        Try
            If Vorlage = "Rechnung" Then
                PreiseBerechnen(dsStamm, SaveKategorien(CB_Wohnung.SelectedIndex), CDate(row("Anreisetag")).Date, CDate(row("Abreisetag")).Date, AnzEntgelttage,
                                row("AnzErw"), row("AnzKin"), row("Bettzeug"), Preis, Kurtaxe, Bettzeug, PreisGesamt)
                Felder.Add("PreisWohnung", Format(Preis, "0.00") & " €")
                Felder.Add("Kurtaxe", Format(Kurtaxe, "0.00") & " €")
                Felder.Add("Endreinigung", Format(dsStamm.Tables("dsStamm").Rows(0).Item("EndRein"), "0.00") & " €")
                Felder.Add("Bettzeug", Format(Bettzeug, "0.00") & " €")
                Felder.Add("Preis", Format(PreisGesamt, "0.00") & " €")
            End If

            ' Word is late-bound, and the document is left open for the user, as for the offer.
            appWord = CreateObject("Word.Application")
            appWord.Documents.Add(appData & "\" & Vorlage & ".dotx")
            appWord.visible = True
            ' Every bookmark is optional; a template without one of them simply skips that field.
            For Each Feld As KeyValuePair(Of String, String) In Felder
                If appWord.ActiveDocument.Bookmarks.Exists(Feld.Key) = True Then
                    appWord.ActiveDocument.Bookmarks(Feld.Key).Range.Text = Feld.Value
                End If
            Next
        Catch ex As Exception
            MessageBox.Show(ex.ToString)
        Finally
            appWord = Nothing
        End Try
    End Sub

    Private Sub Btn_Cancel_Click(sender As Object, e As EventArgs) Handles Btn_Cancel.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Form_start shows the default form; disposed, it is made anew for the next call, so Load
    ''' does not add the flats to the combo a second time.
    ''' </summary>
    Private Sub Form_SelBuchung_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        Me.Dispose()
    End Sub
End Class
