Imports System.Collections.Concurrent
Imports System.Data
Imports System.Reflection
Imports System.Threading

''' <summary>
''' Runs the program's forms on one thread, as the program does, and answers its modal dialogs in
''' the order that a test expects them, as a person would. A dialog that no test expects is noted
''' in Messages and closed, so that a wrong turn fails the test instead of hanging it.
''' </summary>
Friend Module UI
    Private ReadOnly Work As New BlockingCollection(Of Action)
    Private ReadOnly Answers As New Queue(Of Action(Of Form))
    Private ReadOnly Answered As New HashSet(Of Form)
    ''' <summary>The ticks since the answer of a dialog that is still open returned.</summary>
    Private ReadOnly LeftOpen As New Dictionary(Of Form, Integer)
    Private ReadOnly Seen As New List(Of Form)
    ''' <summary>The texts of the message boxes answered, and of the dialogs that no test expected.</summary>
    Public ReadOnly Messages As New List(Of String)
    Private UiThread As Thread
    Private Stopping As Boolean
    ''' <summary>The program's forms, as the program itself reaches them.</summary>
    Public ReadOnly Property Forms As Global.FeWoPlaner.My.MyProject.MyForms
        Get
            Return Global.FeWoPlaner.My.MyProject.Forms
        End Get
    End Property
    Private WithEvents Ticker As System.Windows.Forms.Timer

    ''' <summary>
    ''' Runs the action on the UI thread and waits for it; its exception comes back to the test.
    ''' </summary>
    Public Sub Run(ByVal action As Action)
        If UiThread Is Nothing Then
            UiThread = New Thread(AddressOf Pump)
            UiThread.IsBackground = True
            UiThread.SetApartmentState(ApartmentState.STA)
            UiThread.Start()
        End If
        Dim failure As Exception = Nothing
        Dim done As New ManualResetEventSlim
        Work.Add(Sub()
                     Try
                         action()
                     Catch ex As Exception
                         failure = ex
                     End Try
                     done.Set()
                 End Sub)
        done.Wait()
        If failure IsNot Nothing Then Throw New Exception(failure.ToString, failure)
    End Sub

    Private Sub Pump()
        Ticker = New System.Windows.Forms.Timer With {.Interval = 100, .Enabled = True}
        ' Mono finalizes the dialogs left undisposed when the process ends, after the fonts of
        ' their owners, and then fails in the owners' layout: their finalizers are not needed.
        ' The loop ends first: Mono aborted it inside X11 at times, and the process then hung.
        AddHandler AppDomain.CurrentDomain.ProcessExit, Sub()
                                                            Stopping = True
                                                            If Thread.CurrentThread IsNot UiThread Then UiThread.Join(5000)
                                                            Seen.ForEach(AddressOf GC.SuppressFinalize)
                                                        End Sub
        Dim action As Action = Nothing
        Do
            If Work.TryTake(action, 20) Then action() Else Application.DoEvents()
        Loop Until Stopping
    End Sub

    Private Sub Ticker_Tick(sender As Object, e As EventArgs) Handles Ticker.Tick
        Dim dialog As Form = Application.OpenForms.Cast(Of Form).LastOrDefault(Function(f) f.Modal AndAlso f.Visible)
        Answered.RemoveWhere(Function(f) Not f.Visible)
        For Each f As Form In LeftOpen.Keys.Where(Function(d) Not d.Visible).ToArray
            LeftOpen.Remove(f)
        Next
        ' A dialog still open two seconds after its answer waits for nothing: it is noted and closed.
        If dialog IsNot Nothing AndAlso LeftOpen.ContainsKey(dialog) Then
            LeftOpen(dialog) += 1
            If LeftOpen(dialog) = 20 Then
                Messages.Add("offen: " & dialog.GetType.Name)
                dialog.DialogResult = DialogResult.Cancel
            End If
        End If
        If dialog Is Nothing OrElse Answered.Contains(dialog) Then Return
        Answered.Add(dialog)
        Seen.Add(dialog)
        If Answers.Count = 0 Then
            Messages.Add("unerwartet: " & dialog.GetType.Name & " " & MessageText(dialog))
            dialog.DialogResult = DialogResult.Cancel
        Else
            ' Answered after this tick, so that a dialog the answer opens gets its own tick.
            Dim answer As Action(Of Form) = Answers.Dequeue()
            dialog.BeginInvoke(Sub()
                                   Try
                                       answer(dialog)
                                   Finally
                                       If dialog.Visible Then LeftOpen(dialog) = 0
                                   End Try
                               End Sub)
        End If
    End Sub

    ''' <summary>The next modal dialog is handed to the answer.</summary>
    Public Sub Expect(ByVal answer As Action(Of Form))
        Answers.Enqueue(answer)
    End Sub

    ''' <summary>The next modal dialog is a message box: its text is noted, and the button pressed.</summary>
    Public Sub ExpectMessage(Optional ByVal button As DialogResult = DialogResult.OK)
        Expect(Sub(f)
                   Messages.Add(MessageText(f))
                   f.DialogResult = button
               End Sub)
    End Sub

    ''' <summary>The next modal dialog is a file dialog: the file name is typed in and confirmed.</summary>
    Public Sub ExpectFile(ByVal fileName As String)
        Expect(Sub(f)
                   Dim owner As Object = Field(f, "owner")
                   CType(Field(owner, "fileNameComboBox"), ComboBox).Text = fileName
                   CType(Field(owner, "openSaveButton"), Button).PerformClick()
               End Sub)
    End Sub

    ''' <summary>True when every expected dialog came; the rest are dropped for the next test.</summary>
    Public Function AllAnswered() As Boolean
        AllAnswered = Answers.Count = 0
        Answers.Clear()
    End Function

    Private Function MessageText(ByVal f As Form) As String
        If f.GetType.Name = "MessageBoxForm" Then Return CStr(Field(f, "msgbox_text"))
        Return f.Text
    End Function

    Public Function Field(ByVal target As Object, ByVal name As String) As Object
        Dim t As Type = target.GetType
        Do Until t.GetField(name, BindingFlags.Instance Or BindingFlags.NonPublic) IsNot Nothing
            t = t.BaseType
        Loop
        Return t.GetField(name, BindingFlags.Instance Or BindingFlags.NonPublic).GetValue(target)
    End Function

    ''' <summary>Chooses month and year in the main window's combos, as a user does.</summary>
    Public Sub ShowMonth(ByVal month As Integer, ByVal year As Integer)
        Run(Sub()
                CType(Forms.Form_start.Controls("CB_Year"), ComboBox).SelectedItem = year
                CType(Forms.Form_start.Controls("CB_Month"), ComboBox).SelectedIndex = month - 1
            End Sub)
    End Sub

    ''' <summary>
    ''' Runs SQL on the database of the running test directly, the ? marks taking the values in
    ''' order, and returns the rows it selects.
    ''' </summary>
    Public Function Query(ByVal sql As String, ByVal ParamArray values() As Object) As DataTable
        Dim table As New DataTable
        Using connection As New Mono.Data.Sqlite.SqliteConnection("Data Source=" & dbpath)
            connection.Open()
            Using command As New Mono.Data.Sqlite.SqliteCommand(sql, connection)
                For Each value As Object In values
                    command.Parameters.Add(New Mono.Data.Sqlite.SqliteParameter With {.Value = value})
                Next
                table.Load(command.ExecuteReader)
            End Using
        End Using
        Return table
    End Function

    ''' <summary>A booking of a guest from Kiel put straight into table FeWo&lt;flat&gt;.</summary>
    Public Sub AddBooking(ByVal flat As Integer, ByVal arrival As Date, ByVal departure As Date, Optional ByVal name As String = "Kurz",
                          Optional ByVal vorname As String = "Eva", Optional ByVal erw As Integer = 2, Optional ByVal kin As Integer = 1, Optional ByVal bettzeug As Boolean = True)
        Query("INSERT INTO FeWo" & flat & " (Name, Vorname, Strasse, Plz, Ort, AnzErw, AnzKin, Anreisetag, Abreisetag, Bettzeug) VALUES (?, ?, 'Weg 2', '11111', 'Kiel', ?, ?, ?, ?, ?)",
              name, vorname, erw, kin, arrival, departure, bettzeug)
    End Sub

    ''' <summary>
    ''' Starts the program as a user does on a first start, with its data folder under a new
    ''' temporary folder: the program says that the folder is missing, creates it from the files
    ''' beside it and shows the demo message. Returns the data folder. Given an existing data
    ''' folder, starts the program again on it: only its licence message is answered.
    ''' </summary>
    Public Function StartProgram(Optional ByVal folder As String = Nothing) As String
        Dim firstStart As Boolean = folder Is Nothing
        If firstStart Then folder = Path.Combine(Path.GetTempPath, "FeWoPlaner-Tests", Guid.NewGuid.ToString("N"), "FeWoPlaner")
        Run(Sub()
                ' The forms of an earlier start go, so that none keeps its connection to an old folder.
                For Each form As Reflection.PropertyInfo In Forms.GetType.GetProperties
                    form.SetValue(Forms, Nothing)
                Next
                Messages.Clear()
                appData = folder
                dbpath = Path.Combine(folder, "db.fre")
                conn.ConnectionString = "Provider=Microsoft.Jet.OLEDB.4.0; Data Source=" & dbpath & ";"
                If firstStart Then ExpectMessage()
                ExpectMessage()
                Forms.Form_start.Show()
            End Sub)
        Return folder
    End Function
End Module
