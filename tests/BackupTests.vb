''' <summary>
''' Checks that myprocess.Test's Main copies the ini file in the folder named by Text4 to a copy
''' whose name starts with DateString(), reporting it in one message box. With no ini file it should
''' show only the failure message and write nothing; MessagesShownBy closes each box so Main can
''' return.
''' </summary>
Public Class BackupTests

    <Fact>
    Public Sub BackupCopiesTheIniAndSaysSo()
        Dim folder As String = NewFolder()
        File.WriteAllText(Path.Combine(folder, "Oblivion.ini"), "[General]")
        Launcher.Text4.Text = folder
        Dim messages As List(Of String) = MessagesShownBy(Sub() Call New vbobse.myprocess.Test().Main())
        Assert.Equal({"Oblivion.ini Backed Up"}, messages)
        ' The copy's name comes from DateString() at both ends, so the test assumes the day does
        ' not change while it runs.
        Assert.Equal("[General]", File.ReadAllText(Path.Combine(folder, DateString() & "Oblivion.obsebak")))
    End Sub

    <Fact>
    Public Sub BackupOfAMissingIniSaysItFailedAndCopiesNothing()
        Dim folder As String = NewFolder()
        Launcher.Text4.Text = folder
        Dim messages As List(Of String) = MessagesShownBy(Sub() Call New vbobse.myprocess.Test().Main())
        Assert.Equal({"Whoops Copy failed check the paths"}, messages)
        Assert.False(File.Exists(Path.Combine(folder, DateString() & "Oblivion.obsebak")))
    End Sub
End Class
