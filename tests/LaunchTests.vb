''' <summary>
''' MyProcess ends its process with End, so its test runs ChildProcess.Main under mono with the
''' programs folder as argument. An exit code of 0 rather than Main's 1 shows End stopped it.
''' MyProcess10 comes back, so it runs in this process. Each launched program writes its name to the
''' log named by OBLIVION_STAND_IN_LOG.
''' </summary>
Public Class LaunchTests

    <Fact>
    Public Sub AGameProgramStartsAndTheLauncherEnds()
        Dim home As String = NewFolder()
        ' The first NewFolder is the working folder, and home receives the log.
        Using child As Process = StartMono("vbobse.Tests.exe", StandInFolder(), NewFolder(), home)
            Assert.True(child.WaitForExit(60000), "the launcher did not end")
            Assert.Equal(0, child.ExitCode)
        End Using
        ' StartMono sets the log path under home, so only the child's launches appear there.
        Assert.Equal({"obse_loader.exe"}, StandInsStarted(Path.Combine(home, "started.log")))
    End Sub

    <Fact>
    Public Sub AUtilityStartsAndTheLauncherStays()
        Dim log As String = Path.Combine(NewFolder(), "started.log")
        ' Set on this process, since MyProcess10 launches from here rather than from a child.
        Environment.SetEnvironmentVariable("OBLIVION_STAND_IN_LOG", log)
        Launcher.Text2.Text = StandInFolder()
        Dim messages As List(Of String) = MessagesShownBy(Sub() Call New vbobse.myprocess.MyProcess10().Launch())
        Assert.Empty(messages)
        Assert.Equal({"incrementalsaver.exe"}, StandInsStarted(log))
    End Sub

    <Fact>
    Public Sub AMissingProgramShowsTheMessageAndStartsNothing()
        Dim log As String = Path.Combine(NewFolder(), "started.log")
        Environment.SetEnvironmentVariable("OBLIVION_STAND_IN_LOG", log)
        Launcher.Text2.Text = NewFolder()
        Dim messages As List(Of String) = MessagesShownBy(Sub() Call New vbobse.myprocess.MyProcess10().Launch())
        ' Exactly one box is expected, whose text is whatever precedes the fixed ending checked
        ' next.
        Assert.Single(messages)
        Assert.EndsWith(". Check the file path and that you have the program installed.", messages(0))
        ' No log file means no program recorded a start.
        Assert.False(File.Exists(log))
    End Sub
End Class
