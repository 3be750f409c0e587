''' <summary>
''' Runs one job in a process of its own, for the jobs that end the program with End:
''' FeWoPlaner.Tests.exe job folder [file [answers...]] starts the program on the data folder,
''' chooses the file in the job's file dialog, answers the message boxes in order (DialogResult
''' names) and clicks the menu item named job ("Start" only starts). The messages go to standard
''' output when the process ends; the exit code is 0 after End and 2 when the program goes on.
''' </summary>
Public Module Scenario
    Public Function Main(ByVal args() As String) As Integer
        Console.OutputEncoding = New Text.UTF8Encoding(False)
        AddHandler AppDomain.CurrentDomain.ProcessExit, Sub() Console.Write(String.Join(vbLf, Messages))
        StartProgram(args(1))
        If args.Length > 2 Then ExpectFile(args(2))
        For Each answer As String In args.Skip(3)
            ExpectMessage([Enum].Parse(GetType(DialogResult), answer))
        Next
        If args(0) <> "Start" Then Run(Sub() Forms.Form_start.MnuDatei.DropDownItems(args(0)).PerformClick())
        Return 2
    End Function

    ''' <summary>Runs the job in a child process; returns its output and exit code.</summary>
    Public Function Job(ByVal ParamArray args() As String) As (Output As String, ExitCode As Integer)
        Dim exe As String = GetType(Scenario).Assembly.Location
        Dim info As New System.Diagnostics.ProcessStartInfo("mono", String.Join(" ", {exe}.Concat(args).Select(Function(a) """" & a & """"))) With {.UseShellExecute = False, .RedirectStandardOutput = True}
        Using child As System.Diagnostics.Process = System.Diagnostics.Process.Start(info)
            Dim output As String = child.StandardOutput.ReadToEnd()
            child.WaitForExit()
            Return (output, child.ExitCode)
        End Using
    End Function
End Module
