Imports System.ComponentModel
Namespace myprocess
''' <summary>
''' Starts obse_loader.exe from the folder typed in Form1.Text1, then ends this application.
''' </summary>
Public Class MyProcess
    ''' <summary>
    ''' These are Win32 error codes compared against NativeErrorCode: 2 means the file was not found
    ''' and 5 means access was denied.
    ''' </summary>
    Private ERROR_FILE_NOT_FOUND As Integer = 2

    Private ERROR_ACCESS_DENIED As Integer = 5
    Public Sub Launch()
        Dim process1 As Process = New Process()
        Try
            ' The path is built by plain concatenation: C:\Games\Oblivion becomes
            ' C:\Games\Oblivion\obse_loader.exe. Text that already ends in a backslash yields a
            ' doubled one.
            process1.StartInfo.FileName = Form1.Text1.Text + "\obse_loader.exe"
            process1.StartInfo.CreateNoWindow = False
            ' If Start succeeds, the End statement after it terminates this application at once.
            ' If Start throws, End is skipped and control goes to the Catch.
            process1.Start()
            End

        Catch ex As Win32Exception
            ' Only Win32Exception is caught here. Exceptions of any other type reach the caller of
            ' Launch.
            If (ex.NativeErrorCode = ERROR_FILE_NOT_FOUND) Then
                MsgBox(ex.Message &
                    ". Check the file path and that you have the program installed.")
            ElseIf (ex.NativeErrorCode = ERROR_ACCESS_DENIED) Then
                MsgBox(ex.Message &
                    ". You do not have permission to access this file.")
            Else
                ' Any other native error code is shown with the system message alone.
                MsgBox(ex.Message)
            End If
        End Try
    End Sub
    ''' <summary>
    ''' Main creates an instance and calls Launch. Every class in this namespace follows the same
    ''' pattern.
    ''' </summary>
    Public Shared Sub Main()
        Dim myProcesses As MyProcess = New MyProcess()
        myProcesses.Launch()
    End Sub
End Class

''' <summary>
''' Starts incrementalsaver.exe from the folder in Form1.Text2. No End follows Start, so this
''' application keeps running.
''' </summary>
Public Class MyProcess10
    Private ERROR_FILE_NOT_FOUND As Integer = 2

    Private ERROR_ACCESS_DENIED As Integer = 5
    Public Sub Launch()
        Dim process1 As Process = New Process()
        Try
            process1.StartInfo.FileName = Form1.Text2.Text + "\incrementalsaver.exe"
            ' CreateNoWindow = False lets a console program open its own window.
            process1.StartInfo.CreateNoWindow = False
            process1.Start()
        Catch ex As Win32Exception
            If (ex.NativeErrorCode = ERROR_FILE_NOT_FOUND) Then
                MsgBox(ex.Message &
                    ". Check the file path and that you have the program installed.")
            ElseIf (ex.NativeErrorCode = ERROR_ACCESS_DENIED) Then
                MsgBox(ex.Message &
                    ". You do not have permission to access this file.")
            Else
                MsgBox(ex.Message)
            End If
        End Try
    End Sub
    Public Shared Sub Main()
        Dim myProcesses As MyProcess10 = New MyProcess10()
        myProcesses.Launch()
    End Sub
End Class
''' <summary>
''' Starts OblivionCharacterManager.exe from Form1.Text3 and, like MyProcess10, leaves this
''' application running afterwards.
''' </summary>
Public Class MyProcess11
    Private ERROR_FILE_NOT_FOUND As Integer = 2

    Private ERROR_ACCESS_DENIED As Integer = 5
    Public Sub Launch()
        Dim process1 As Process = New Process()
        Try
            ' A missing file under this folder takes the ERROR_FILE_NOT_FOUND branch below and
            ' shows the install hint.
            process1.StartInfo.FileName = Form1.Text3.Text + "\OblivionCharacterManager.exe"
            process1.StartInfo.CreateNoWindow = False
            process1.Start()
        Catch ex As Win32Exception
            If (ex.NativeErrorCode = ERROR_FILE_NOT_FOUND) Then
                MsgBox(ex.Message &
                    ". Check the file path and that you have the program installed.")
            ElseIf (ex.NativeErrorCode = ERROR_ACCESS_DENIED) Then
                MsgBox(ex.Message &
                    ". You do not have permission to access this file.")
            Else
                MsgBox(ex.Message)
            End If
        End Try
    End Sub
    Public Shared Sub Main()
        Dim myProcesses As MyProcess11 = New MyProcess11()
        myProcesses.Launch()
    End Sub
End Class

''' <summary>
''' Starts OblivionLauncher.exe from Form1.Text1, then ends this application once Start returns.
''' </summary>
Public Class MyProcess12
    Private ERROR_FILE_NOT_FOUND As Integer = 2

    Private ERROR_ACCESS_DENIED As Integer = 5
    Public Sub Launch()
        Dim process1 As Process = New Process()
        Try
            process1.StartInfo.FileName = Form1.Text1.Text + "\OblivionLauncher.exe"
            process1.StartInfo.CreateNoWindow = False
            process1.Start()
            End

        Catch ex As Win32Exception
            If (ex.NativeErrorCode = ERROR_FILE_NOT_FOUND) Then
                MsgBox(ex.Message &
                    ". Check the file path and that you have the program installed.")
            ElseIf (ex.NativeErrorCode = ERROR_ACCESS_DENIED) Then
                MsgBox(ex.Message &
                    ". You do not have permission to access this file.")
            Else
                MsgBox(ex.Message)
            End If
        End Try
    End Sub

    Public Shared Sub Main()
        Dim myProcesses As MyProcess12 = New MyProcess12()
        myProcesses.Launch()
    End Sub
End Class

''' <summary>
''' Runs Oblivion.exe from the Form1.Text1 folder and terminates this application after a successful
''' start.
''' </summary>
Public Class MyProcess2
    Private ERROR_FILE_NOT_FOUND As Integer = 2

    Private ERROR_ACCESS_DENIED As Integer = 5
    Public Sub Launch()
        Dim process1 As Process = New Process()
        Try
            process1.StartInfo.FileName = Form1.Text1.Text + "\Oblivion.exe"
            process1.StartInfo.CreateNoWindow = False
            process1.Start()
            End

        Catch ex As Win32Exception
            If (ex.NativeErrorCode = ERROR_FILE_NOT_FOUND) Then
                MsgBox(ex.Message &
                    ". Check the file path and that you have the program installed.")
            ElseIf (ex.NativeErrorCode = ERROR_ACCESS_DENIED) Then
                MsgBox(ex.Message &
                    ". You do not have permission to access this file.")
            Else
                MsgBox(ex.Message)
            End If
        End Try
    End Sub
    Public Shared Sub Main()
        Dim myProcesses As MyProcess2 = New MyProcess2()
        myProcesses.Launch()
    End Sub
End Class

''' <summary>
''' Starts a batch file the same way the executables are started, then ends this application on
''' success.
''' </summary>
Public Class MyProcess3
    Private ERROR_FILE_NOT_FOUND As Integer = 2

    Private ERROR_ACCESS_DENIED As Integer = 5
    Public Sub Launch()
        Dim process1 As Process = New Process()
        Try
            process1.StartInfo.FileName = Form1.Text1.Text + "\csobse.bat"
            process1.StartInfo.CreateNoWindow = False
            process1.Start()
            End

        Catch ex As Win32Exception
            If (ex.NativeErrorCode = ERROR_FILE_NOT_FOUND) Then
                MsgBox(ex.Message &
                    ". Check the file path and that you have the program installed.")
            ElseIf (ex.NativeErrorCode = ERROR_ACCESS_DENIED) Then
                MsgBox(ex.Message &
                    ". You do not have permission to access this file.")
            Else
                MsgBox(ex.Message)
            End If
        End Try
    End Sub
    Public Shared Sub Main()
        Dim myProcesses As MyProcess3 = New MyProcess3()
        myProcesses.Launch()
    End Sub
End Class

''' <summary>
''' Opens TESConstructionSet.exe from the Form1.Text1 folder, and this application then ends.
''' </summary>
Public Class MyProcess4
    Private ERROR_FILE_NOT_FOUND As Integer = 2

    Private ERROR_ACCESS_DENIED As Integer = 5
    Public Sub Launch()
        Dim process1 As Process = New Process()
        Try
            process1.StartInfo.FileName = Form1.Text1.Text + "\TESConstructionSet.exe"
            process1.StartInfo.CreateNoWindow = False
            process1.Start()
            End

        Catch ex As Win32Exception
            If (ex.NativeErrorCode = ERROR_FILE_NOT_FOUND) Then
                MsgBox(ex.Message &
                    ". Check the file path and that you have the program installed.")
            ElseIf (ex.NativeErrorCode = ERROR_ACCESS_DENIED) Then
                MsgBox(ex.Message &
                    ". You do not have permission to access this file.")
            Else
                MsgBox(ex.Message)
            End If
        End Try
    End Sub
    Public Shared Sub Main()
        Dim myProcesses As MyProcess4 = New MyProcess4()
        myProcesses.Launch()
    End Sub
End Class

''' <summary>
''' Launches OblivionModManager.exe from Form1.Text1. As with the other Text1-based launchers, End
''' follows a successful start.
''' </summary>
Public Class MyProcess5
    Private ERROR_FILE_NOT_FOUND As Integer = 2

    Private ERROR_ACCESS_DENIED As Integer = 5
    Public Sub Launch()
        Dim process1 As Process = New Process()
        Try
            process1.StartInfo.FileName = Form1.Text1.Text + "\OblivionModManager.exe"
            process1.StartInfo.CreateNoWindow = False
            process1.Start()
            End

        Catch ex As Win32Exception
            If (ex.NativeErrorCode = ERROR_FILE_NOT_FOUND) Then
                MsgBox(ex.Message &
                    ". Check the file path and that you have the program installed.")
            ElseIf (ex.NativeErrorCode = ERROR_ACCESS_DENIED) Then
                MsgBox(ex.Message &
                    ". You do not have permission to access this file.")
            Else
                MsgBox(ex.Message)
            End If
        End Try
    End Sub
    Public Shared Sub Main()
        Dim myProcesses As MyProcess5 = New MyProcess5()
        myProcesses.Launch()
    End Sub
End Class
End Namespace
