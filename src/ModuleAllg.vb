Imports Microsoft.Win32
Imports System.IO

Module ModuleAllg

    ' Allgemeine Variable
    Public pwddb As String = "DB_PASSWORD"
    Public appData As String = System.Environment.GetFolderPath(Environment.SpecialFolder.CommonApplicationData) & "\FeWoPlaner"
    Public dbpath As String = System.IO.Path.Combine(appData, "db.fre")

    Public Demo As Boolean
    Public Ablaufdatum As Date
    Public AnzWohnungen As Integer
    Public Max_AnzWohnungen As Integer = 10
    Public AnzBuchungen As Integer
    Public Max_Buchungen_Demo = 5
    Public Enum MSOfficeComponent
        MSAccess
        MSExcel
        MSOutlook
        MSPowerPoint
        MSWord
    End Enum
    ' MS Office Installed
    Public OfficeInstalled As Boolean
    ''' <summary>
    ''' True means delete warnings are shown; Form_Warn sets it from its checkbox on OK.
    ''' </summary>
    Public WarnDelete As Boolean = True

    ' Databanck Connection
    Public conn As New System.Data.OleDb.OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0; Data Source=" & dbpath & ";Jet OLEDB:Database Password= '" & pwddb & "' ;")


    Public Function OfficeAppInstalled(ByVal nComponent As MSOfficeComponent)
        Dim m_appName As String
        ' Choose is one-based, hence the +1. The list order must match MSOfficeComponent, e.g.
        ' MSExcel (1) selects the second entry.
        m_appName = Choose(nComponent + 1, "Access.Application", "Excel.Application", "Outlook.Application", "PowerPoint.Application", "Word.Application")
        ' The application counts as installed when its ProgID key exists under HKEY_CLASSES_ROOT.
        Using key As RegistryKey = Registry.ClassesRoot.OpenSubKey(m_appName)
            Return key IsNot Nothing
        End Using
    End Function

    ''' <summary>
    ''' Prices of a stay from the first row of table dsStamm in ds (Stammdaten), as the offer
    ''' (Form_Anfrage) and the invoice (Form_SelBuchung) show them. The dates are whole days.
    ''' </summary>
    Public Sub PreiseBerechnen(ByVal ds As DataSet, ByVal Kategorie As Byte, ByVal Anreisetag As Date, ByVal Abreisetag As Date,
                               ByVal AnzEntgelttage As Long, ByVal Erwachsene As Integer, ByVal Kinder As Integer, ByVal mitBettzeug As Boolean,
                               ByRef Preis As Single, ByRef Kurtaxe As Single, ByRef Bettzeug As Single, ByRef PreisGesamt As Single)
        Dim AnzHaupttage As Long
        Dim AnzNebentage As Long

        ' Only the day and month of the stored season bounds are used, and the year is that of
        ' the arrival, so a stay is priced against the season of its own year. The string is
        ' built as day.month.year and parsed with the current culture's date format.
        Dim HSAnfang As Date = Convert.ToDateTime(ds.Tables("dsStamm").Rows(0).Item("HSAnfang").day & "." & ds.Tables("dsStamm").Rows(0).Item("HSAnfang").month & "." & Year(Anreisetag))
        Dim HSEnde As Date = Convert.ToDateTime(ds.Tables("dsStamm").Rows(0).Item("HSEnde").day & "." & ds.Tables("dsStamm").Rows(0).Item("HSEnde").month & "." & Year(Anreisetag))

        ' Splits the nights into high-season days (AnzHaupttage) and low-season days
        ' (AnzNebentage). DateDiff(Day, a, b) is positive when b is later than a. The first
        ' branch covers a stay lying wholly between HSAnfang and HSEnde. The second covers a
        ' stay that ends on or before HSAnfang, or starts on or after HSEnde, so every night
        ' is low season.
        If DateDiff(DateInterval.Day, Anreisetag, HSAnfang) <= 0 And DateDiff(DateInterval.Day, Abreisetag, HSEnde) >= 0 Then
            AnzHaupttage = AnzEntgelttage
        ElseIf DateDiff(DateInterval.Day, Anreisetag, HSAnfang) > 0 And DateDiff(DateInterval.Day, Abreisetag, HSAnfang) >= 0 Or _
        DateDiff(DateInterval.Day, Anreisetag, HSEnde) <= 0 And DateDiff(DateInterval.Day, Abreisetag, HSEnde) < 0 Then
            AnzNebentage = AnzEntgelttage
        Else
            ' The stay starts before the season and departs before HSEnde, so nights before
            ' HSAnfang are low season and the rest are high. With the season 1.7 to 31.8 and a
            ' stay from 28.6 to 3.7 (dates at midnight), that gives 3 low and 2 high days.
            If DateDiff(DateInterval.Day, Anreisetag, HSAnfang) > 0 And DateDiff(DateInterval.Day, Abreisetag, HSEnde) > 0 Then
                AnzNebentage = (HSAnfang).Subtract(Anreisetag).TotalDays
                AnzHaupttage = AnzEntgelttage - AnzNebentage
            End If
            ' The stay starts before HSEnde and departs after it, so nights from the later of
            ' arrival and HSAnfang up to HSEnde are high season and the rest are low. A stay from
            ' 29.8 to 2.9 gives 2 high and 2 low days, one from 20.6 to 5.9 61 high and 16 low.
            If DateDiff(DateInterval.Day, Anreisetag, HSEnde) > 0 And DateDiff(DateInterval.Day, Abreisetag, HSEnde) < 0 Then
                AnzHaupttage = (HSEnde).Subtract(If(Anreisetag < HSAnfang, HSAnfang, Anreisetag)).TotalDays
                AnzNebentage = AnzEntgelttage - AnzHaupttage
            End If
        End If

        ' PP switches between per-person and per-flat pricing. The flat's Kategorie is
        ' appended to the column names, so Stammdaten needs PreisHE, PreisHK, PreisNE and
        ' PreisNK columns for every Kategorie value in FeWo_Namen. Example: 3 high and 2 low
        ' days, 2 adults, 1 child, PreisHE 20, PreisHK 10, PreisNE 15, PreisNK 8 gives 120 +
        ' 30 + 60 + 16 = 226.
        If ds.Tables("dsStamm").Rows(0).Item("PP") = True Then
            Preis = (AnzHaupttage * ds.Tables("dsStamm").Rows(0).Item("PreisHE" & Kategorie) * Erwachsene) + (AnzHaupttage * ds.Tables("dsStamm").Rows(0).Item("PreisHK" & Kategorie) * Kinder) + (AnzNebentage * ds.Tables("dsStamm").Rows(0).Item("PreisNE" & Kategorie) * Erwachsene) + (AnzNebentage * ds.Tables("dsStamm").Rows(0).Item("PreisNK" & Kategorie) * Kinder)
        Else
            ' Per-flat pricing uses only PreisHE and PreisNE per day, whatever the number of
            ' guests: 3 × 20 + 2 × 15 = 90.
            Preis = (AnzHaupttage * ds.Tables("dsStamm").Rows(0).Item("PreisHE" & Kategorie)) + (AnzNebentage * ds.Tables("dsStamm").Rows(0).Item("PreisNE" & Kategorie))
        End If
        ' Kurtaxe counts all nights regardless of season. For 5 nights, KurE 2, KurK 1, 2
        ' adults and 1 child: 20 + 5 = 25.
        Kurtaxe = (AnzEntgelttage * ds.Tables("dsStamm").Rows(0).Item("KurE") * Erwachsene) + (AnzEntgelttage * ds.Tables("dsStamm").Rows(0).Item("KurK") * Kinder)

        If mitBettzeug = True Then
            ' Bed linen is charged once per person for the whole stay, not per night.
            Bettzeug = ds.Tables("dsStamm").Rows(0).Item("PreisBettzeug") * (Erwachsene + Kinder)
        Else
            Bettzeug = 0
        End If

        ' EndRein is a flat amount added once. Continuing the examples with EndRein 40 and
        ' PreisBettzeug 10: 226 + 25 + 40 + 3 × 10 = 321.
        PreisGesamt = Preis + Kurtaxe + ds.Tables("dsStamm").Rows(0).Item("EndRein") + Bettzeug
    End Sub

End Module
