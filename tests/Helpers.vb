Imports System.Reflection

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' What the tests share: the launcher's own Form1, fresh folders, the stand-ins, the launcher's
''' programs run in processes of their own, and the message boxes the launcher shows.
''' </summary>
Module Helpers

    ''' <summary>The default Form1 that the launcher's classes read, as Form1's buttons join them.</summary>
    ReadOnly Property Launcher As vbobse.Form1
        Get
            Return vbobse.My.MyProject.Forms.Form1
        End Get
    End Property

    Function NewFolder() As String
        Dim folder As String = Path.Combine(Path.GetTempPath(), Path.GetRandomFileName())
        Directory.CreateDirectory(folder)
        Return folder
    End Function

    ''' <summary>stubs/Oblivion of this checkout, found above the test's own folder.</summary>
    Function StandInFolder() As String
        Dim folder As String = AppDomain.CurrentDomain.BaseDirectory
        Do Until Directory.Exists(Path.Combine(folder, "stubs", "Oblivion"))
            folder = Path.GetDirectoryName(folder.TrimEnd("/"c))
        Loop
        Return Path.Combine(folder, "stubs", "Oblivion")
    End Function

    ''' <summary>
    ''' Starts a program of the test's own folder (not the runner's shadow copy) under mono in the
    ''' given folder, with HOME pointed at home.
    ''' </summary>
    Function StartMono(program As String, argument As String, folder As String, home As String) As Process
        Dim start As New ProcessStartInfo("mono", """" & Path.Combine(AppDomain.CurrentDomain.BaseDirectory, program) & """ """ & argument & """") With {
            .UseShellExecute = False, .WorkingDirectory = folder}
        start.EnvironmentVariables("HOME") = home
        start.EnvironmentVariables.Remove("XDG_DATA_HOME")
        start.EnvironmentVariables("OBLIVION_STAND_IN_LOG") = Path.Combine(home, "started.log")
        Return Process.Start(start)
    End Function

    ''' <summary>Waits up to a minute for condition, and returns whether it came true.</summary>
    Function WaitFor(condition As Func(Of Boolean)) As Boolean
        Dim deadline As DateTime = DateTime.UtcNow.AddMinutes(1)
        Do Until condition()
            If DateTime.UtcNow > deadline Then Return False
            Threading.Thread.Sleep(100)
        Loop
        Return True
    End Function

    ''' <summary>The programs that the stand-ins recorded in log, once one has.</summary>
    Function StandInsStarted(log As String) As String()
        WaitFor(Function() File.Exists(log) AndAlso New FileInfo(log).Length > 0)
        Return If(File.Exists(log), File.ReadAllLines(log), {})
    End Function

    ''' <summary>
    ''' Runs action, closing each message box it shows, and returns their messages: Mono's message
    ''' box paints its message, which it keeps in its field msgbox_text.
    ''' </summary>
    Function MessagesShownBy(action As Action) As List(Of String)
        Dim messages As New List(Of String)
        Using closer As New Timer With {.Interval = 100}
            AddHandler closer.Tick,
                Sub()
                    For Each box As Form In Application.OpenForms.Cast(Of Form)().ToList()
                        Dim text As FieldInfo = box.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance)
                        If text IsNot Nothing Then
                            messages.Add(CStr(text.GetValue(box)))
                            box.Close()
                        End If
                    Next
                End Sub
            closer.Start()
            action()
        End Using
        Return messages
    End Function
End Module

''' <summary>
''' The test program's own start: runs Button1's class with Text1 set to its argument, in a process
''' of its own because the class ends its process with End. Returns 1 where it comes back.
''' </summary>
Module ChildProcess
    Function Main(args As String()) As Integer
        Launcher.Text1.Text = args(0)
        Dim obseLoader As New vbobse.myprocess.MyProcess()
        obseLoader.Launch()
        Return 1
    End Function
End Module
