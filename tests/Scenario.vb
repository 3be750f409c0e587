''' <summary>
''' Runs one job in a process of its own, for the jobs that end the program with End.
''' </summary>
Public Module Scenario
    Public Sub Main(ByVal args() As String)
    End Sub
End Module
