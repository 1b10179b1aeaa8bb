Imports System.Xml.Linq

''' <summary>
''' Runs the real launcher under mono with a private HOME and reads the user.config it saves. The
''' first start should fill obpath and ispath with its working folder and inipath from HOME. A
''' second start from another folder should keep the stored paths. Typing into Text4 should save
''' inipath.
''' </summary>
Public Class StartTests

    ''' <summary>
    ''' Starts vbobse.exe in folder and returns the settings that it saved, once Form1_Load's saves,
    ''' one for each box it fills, have stopped for a second.
    ''' </summary>
    Private Function SettingsAfterStart(folder As String, home As String) As Dictionary(Of String, String)
        ' StartMono removes XDG_DATA_HOME, so Mono keeps user.config under HOME/.local/share, and
        ' only this test's home is searched.
        Dim configs As String = Path.Combine(home, ".local", "share")
        ' DefaultIfEmpty yields DateTime.MinValue when no config exists yet, so the first save of
        ' a first start counts as a change.
        Dim lastSaved As Func(Of DateTime) = Function() Directory.GetFiles(configs, "user.config", SearchOption.AllDirectories).Select(AddressOf File.GetLastWriteTimeUtc).DefaultIfEmpty().Max()
        Dim before As DateTime = lastSaved()
        Using launcher As Process = StartMono("vbobse.exe", "", folder, home)
            Assert.True(WaitFor(Function() lastSaved() <> before), "the launcher saved no settings")
            Dim saved As DateTime
            ' Form1_Load saves once for each box, so this waits until a whole second passes with
            ' no newer write.
            Do
                saved = lastSaved()
                Threading.Thread.Sleep(1000)
            Loop Until lastSaved() = saved
            ' The launcher is a window that stays open, so it is killed once saving has stopped.
            launcher.Kill()
        End Using
        ' Single throws unless exactly one user.config exists under this home.
        Dim config As XDocument = XDocument.Load(Directory.GetFiles(configs, "user.config", SearchOption.AllDirectories).Single())
        Return config.Descendants("setting").ToDictionary(Function(s) s.Attribute("name").Value, Function(s) s.Element("value").Value)
    End Function

    <Fact>
    Public Sub FirstStartFillsTheDefaultsAndTheNextKeepsTheStoredPaths()
        Dim home As String = NewFolder(), game As String = NewFolder()
        Directory.CreateDirectory(Path.Combine(home, ".local", "share"))
        Dim settings As Dictionary(Of String, String) = SettingsAfterStart(game, home)
        Assert.Equal(game, settings("obpath"))
        Assert.Equal(game, settings("ispath"))
        ' The expected value joins the parts with a literal backslash rather than Path.Combine.
        Assert.Equal(home & "\My Games\Oblivion", settings("inipath"))

        ' A new, empty working folder: obpath and ispath still equal game only if the stored
        ' values win.
        settings = SettingsAfterStart(NewFolder(), home)
        Assert.Equal(game, settings("obpath"))
        Assert.Equal(game, settings("ispath"))
    End Sub

    <Fact>
    Public Sub TypingIntoAPathBoxSavesItsSetting()
        Dim folder As String = NewFolder()
        Launcher.Text4.Text = folder
        ' Reload drops the in-memory values, so this passes only if setting Text4.Text saved
        ' inipath.
        vbobse.My.MySettings.Default.Reload()
        Assert.Equal(folder, vbobse.My.MySettings.Default.inipath)
    End Sub
End Class
