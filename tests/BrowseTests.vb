''' <summary>
''' Button7 and Button13 fill the game box (Text1) and the ini box (Text4), each with its setting,
''' from the folder in BROWSE_FOLDER; with that variable cleared, Button7 leaves Text1 as it was.
''' </summary>
Public Class BrowseTests

    <Fact>
    Public Sub AFolderPickedGoesIntoTheBoxAndTheSetting()
        Dim picked As String = NewFolder()
        Environment.SetEnvironmentVariable("BROWSE_FOLDER", picked)
        ' PerformClick raises Click only on a control that can be selected, which needs the form
        ' shown.
        Launcher.Show()
        Launcher.Button7.PerformClick()
        ' Button13's module, BrowseDirectorysOnly4, declares its strings ByVal.
        Launcher.Button13.PerformClick()
        ' Reload rereads the stored settings, so the asserts check what was saved rather than the
        ' in-memory value.
        vbobse.My.MySettings.Default.Reload()
        Assert.Equal(picked, Launcher.Text1.Text)
        Assert.Equal(picked, vbobse.My.MySettings.Default.obpath)
        Assert.Equal(picked, Launcher.Text4.Text)
        Assert.Equal(picked, vbobse.My.MySettings.Default.inipath)
    End Sub

    <Fact>
    Public Sub CancelKeepsTheBox()
        Dim kept As String = NewFolder()
        Environment.SetEnvironmentVariable("BROWSE_FOLDER", Nothing)
        Launcher.Text1.Text = kept
        Launcher.Show()
        Launcher.Button7.PerformClick()
        Assert.Equal(kept, Launcher.Text1.Text)
    End Sub
End Class
