Imports System.Xml.Linq

Public Class StartTests

    ''' <summary>
    ''' Starts vbobse.exe in folder and returns its saved settings once Form1_Load has saved them
    ''' and user.config has stood still for a second.
    ''' </summary>
    Private Function SettingsAfterStart(folder As String, home As String) As Dictionary(Of String, String)
        Dim config As String = Path.Combine(home, ".local", "share")
        Dim before As DateTime = Directory.GetFiles(config, "user.config", SearchOption.AllDirectories).Select(Function(f) File.GetLastWriteTimeUtc(f)).DefaultIfEmpty().Max()
        Using launcher As Process = StartMono("vbobse.exe", "", folder, home)
            Dim written As DateTime = before, stillSince As DateTime = DateTime.UtcNow
            Dim deadline As DateTime = DateTime.UtcNow.AddSeconds(60)
            Do While written = before OrElse DateTime.UtcNow - stillSince < TimeSpan.FromSeconds(1)
                Assert.True(DateTime.UtcNow < deadline, "the launcher saved no settings")
                Threading.Thread.Sleep(100)
                Dim now As DateTime = Directory.GetFiles(config, "user.config", SearchOption.AllDirectories).Select(Function(f) File.GetLastWriteTimeUtc(f)).DefaultIfEmpty().Max()
                If now <> written Then written = now : stillSince = DateTime.UtcNow
            Loop
            launcher.Kill()
        End Using
        Dim saved As XDocument = XDocument.Load(Directory.GetFiles(config, "user.config", SearchOption.AllDirectories).Single())
        Return saved.Descendants("setting").ToDictionary(Function(s) s.Attribute("name").Value, Function(s) s.Element("value").Value)
    End Function

    <Fact>
    Public Sub FirstStartFillsTheDefaultsAndTheNextKeepsTheStoredPaths()
        Dim home As String = NewFolder(), game As String = NewFolder()
        Directory.CreateDirectory(Path.Combine(home, ".local", "share"))
        Dim settings As Dictionary(Of String, String) = SettingsAfterStart(game, home)
        Assert.Equal(game, settings("obpath"))
        Assert.Equal(game, settings("ispath"))
        Assert.Equal(home & "\My Games\Oblivion", settings("inipath"))

        settings = SettingsAfterStart(NewFolder(), home)
        Assert.Equal(game, settings("obpath"))
        Assert.Equal(game, settings("ispath"))
    End Sub

    <Fact>
    Public Sub TypingIntoAPathBoxSavesItsSetting()
        Dim folder As String = NewFolder()
        Launcher.Text4.Text = folder
        vbobse.My.MySettings.Default.Reload()
        Assert.Equal(folder, vbobse.My.MySettings.Default.inipath)
    End Sub
End Class
