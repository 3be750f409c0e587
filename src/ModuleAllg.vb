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
        Return Registry.ClassesRoot.OpenSubKey(m_appName) IsNot Nothing
    End Function

End Module
