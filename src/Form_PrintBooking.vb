''' <summary>
''' Lets the user print the bookings of one year as a graphic or as a table. The year list spans ten
''' years before and after the current one, and Load preselects the year shown in the main window.
''' On printing, the radio buttons give Halbjahr 0, 1 or 2 and the document name, and all options go
''' to Form_start.Drucken; the window closes only when that returns True.
''' </summary>
Public Class Form_PrintBooking

    Sub New()
        ' Dieser Aufruf ist für den Designer erforderlich.
        InitializeComponent()

        For i As Integer = Year(Today) - 10 To Year(Today) + 10
            CB_Jahr.Items.Add(i)
        Next
    End Sub

    Private Sub Form_PrintBooking_Load(sender As Object, e As EventArgs) Handles Me.Load
        Me.StartPosition = FormStartPosition.CenterScreen
        Me.Location = New System.Drawing.Point((My.Computer.Screen.WorkingArea.Width - Me.Width) / 2, (My.Computer.Screen.WorkingArea.Height - Me.Height) / 2)

        ' The year shown in the main window.
        CB_Jahr.SelectedItem = Form_start.aktyear
    End Sub

    Private Sub Btn_Print_Click(sender As Object, e As EventArgs) Handles Btn_Print.Click
        Dim Halbjahr As Integer = 0
        Dim DokumentName As String = "Buchungen_Grafik"

        If RB_Halbjahr1.Checked Then Halbjahr = 1
        If RB_Halbjahr2.Checked Then Halbjahr = 2
        If RB_Tabelle.Checked Then DokumentName = "Buchungen_Tabelle"

        If Form_start.Drucken(TB_Header.Text & " " & CB_Jahr.Text, CB_Datum.Checked, False, False, CB_Fusszeile.Checked, DokumentName, CB_Namen.Checked, CB_Jahr.SelectedItem, Halbjahr, CB_Seite.Checked, CB_Header.Checked, String.Empty, CB_smallMargins.Checked, CB_Landscape.Checked) Then
            Me.Close()
        End If
    End Sub

    Private Sub Btn_Cancel_Click(sender As Object, e As EventArgs) Handles Btn_Cancel.Click
        Me.Close()
    End Sub
End Class
