''' <summary>
''' Works out the date of Easter Sunday for one year, given to the constructor or taken from the
''' current year, and gives the other movable feast days as fixed day offsets from it. Easter is
''' computed on first access and cached in _Ostern, and every derived property reads Ostersonntag,
''' so the calculation runs at most once per instance.
''' </summary>
Public Class CFeiertage
    Private _Year As Integer
    Private _Ostern As Date

    Public Sub New()
        _Year = Now.Year
    End Sub

    Public Sub New(Year As Integer)
        _Year = Year
    End Sub

    Public ReadOnly Property Ostersonntag As Date
        Get
            ' A default Date has zero ticks, so this means Easter has not been computed yet; a
            ' computed March or April date never has zero ticks.
            If _Ostern.Ticks = 0 Then
                'Jahr modulo 19
                Dim m1 As Integer = _Year Mod 19
                'Jahr modulo 4 
                Dim m2 As Integer = _Year Mod 4
                'Jahr modulo 7 
                Dim m3 As Integer = _Year Mod 7
                Dim d As Integer = Int(((8 * Int((_Year) / 100) + 13) / 25 - 2))
                ' Int floors the floating division, so 2024 gives M = 20 - 5 - 2 = 13.
                Dim M As Integer = Int(_Year / 100) - Int(_Year / 400) - 2
                d = (15 + M - d) Mod 30
                'Nächster Sonntag ab 21.03  
                Dim e As Integer = (6 + M) Mod 7
                'Tage bis zur Vollmondnacht im Jahr 
                Dim n As Integer = (d + 19 * m1) Mod 30
                'Alle Ausnahmefälle erledigen:
                If n = 29 Then
                    n = 28
                ElseIf n = 28 AndAlso _Year Mod 19 > 10 Then
                    n = 27
                End If
                Dim K As Integer = (2 * m2 + 4 * m3 + 6 * n + e) Mod 7
                ' Example 2024: m1=10, m2=0, m3=1, d=24, e=5, n=4, K=5, so March 21 plus 10 days
                ' gives March 31.
                _Ostern = New Date(_Year, 3, 21).AddDays(n + K + 1)
            End If
            Return _Ostern
        End Get
    End Property

    Public ReadOnly Property Ostermontag As Date
        Get
            Return Ostersonntag.AddDays(1)
        End Get
    End Property
    Public ReadOnly Property Karfreitag As Date
        Get
            Return Ostersonntag.AddDays(-2)
        End Get
    End Property
    Public ReadOnly Property Pfingstsonntag As Date
        Get
            Return Ostersonntag.AddDays(49)
        End Get
    End Property

    Public ReadOnly Property Pfingstmontag As Date
        Get
            Return Ostersonntag.AddDays(50)
        End Get
    End Property
    Public ReadOnly Property Himmelfahrt As Date
        Get
            Return Ostersonntag.AddDays(39)
        End Get
    End Property
    Public ReadOnly Property Fronleichnam As Date
        Get
            Return Ostersonntag.AddDays(60)
        End Get
    End Property
    Public ReadOnly Property Aschermittwoch As Date
        Get
            ' Ash Wednesday lies 46 days before Easter: forty fasting days plus six Sundays.
            Return Ostersonntag.AddDays(-46)
        End Get
    End Property
End Class
