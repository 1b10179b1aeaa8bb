' Keeps four folder paths in text boxes in step with the application settings, and starts helper
' tools from buttons. On load each box is filled from its stored setting, and three placeholder
' values are swapped for real folders. Every later change to a box, whether typed or picked
' through a folder browser, is written back and saved at once by that box's TextChanged handler.
' Each launch button creates a new helper object from the myprocess namespace and calls it,
' keeping no reference afterwards.
Imports System.IO
Public Class Form1

    ''' <summary>
    ''' Each field holds the last folder-browser result for one box and is read only inside the
    ''' handler that sets it.
    ''' </summary>
    Private getdir As String
    Private getdir2 As String
    Private getdir3 As String
    Private getdir4 As String

    Private Sub Form1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Assigning a box's text raises its TextChanged handler, so loading also rewrites and
        ' saves each setting.
        Me.Text1.Text = My.Settings.obpath
        Me.Text2.Text = My.Settings.ispath
        Me.Text4.Text = My.Settings.inipath
        ' The stored value "CurDir()" is a placeholder that becomes the process's current
        ' directory. The TextChanged handler then saves the real path over the placeholder, so
        ' later loads find the path itself.
        If Text1.Text = "CurDir()" Then
            Text1.Text = CurDir()
        Else
            Text1.Text = My.Settings.obpath
        End If
        ' Same placeholder scheme with a different marker, "CurDir2", which also resolves to the
        ' current directory.
        If Text2.Text = "CurDir2" Then
            Text2.Text = CurDir()
        Else
            Text2.Text = My.Settings.ispath
        End If
        ' The "savedir" marker resolves to a fixed subfolder path under the user's Documents
        ' folder.
        If Text4.Text = "savedir" Then
            Text4.Text = Environment.GetFolderPath(Environment.SpecialFolder.MyDocuments) & "\My Games\Oblivion"
        Else
            Text4.Text = My.Settings.inipath
        End If

        ' This box has no placeholder check and shows its setting as stored.
        Me.Text3.Text = My.Settings.OCMpath
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Dim obseLoader As New myprocess.MyProcess()
        obseLoader.Launch()
    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        Dim oblivion As New myprocess.MyProcess2()
        oblivion.Launch()
    End Sub

    ''' <summary>
    ''' This handles Button3 ("Launch OBMM").
    ''' </summary>
    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        Dim modManager As New myprocess.MyProcess5()
        modManager.Launch()
    End Sub

    Private Sub Button4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button4.Click
        Dim iniBackup As New myprocess.Test()
        ' Unlike the other buttons, this calls Main rather than Launch.
        iniBackup.Main()
    End Sub

    Private Sub Button5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button5.Click
        Dim csObse As New myprocess.MyProcess3()
        csObse.Launch()
    End Sub

    Private Sub Button6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button6.Click
        Dim constructionSet As New myprocess.MyProcess4()
        constructionSet.Launch()
    End Sub

    Private Sub Button7_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button7.Click
        ' Wrapping the text in parentheses passes a copy, so the browse call cannot change the box
        ' directly, even through a ByRef parameter.
        getdir = BrowseDirectorysOnly.BrowseForFolder(Me, "Select A Directory", (Me.Text1.Text))
        ' An empty or Nothing result counts as a cancel, because Len returns 0 for both, and the
        ' old path stays. Otherwise the assignment below triggers the save.
        If Len(getdir) = 0 Then Exit Sub
        Text1.Text = getdir
    End Sub

    Private Sub Button8_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button8.Click
        getdir2 = BrowseDirectorysOnly2.BrowseForFolder2(Me, "Select A Directory", (Me.Text2.Text))
        If Len(getdir2) = 0 Then Exit Sub
        Text2.Text = getdir2
    End Sub

    Private Sub Button9_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button9.Click
        getdir3 = BrowseDirectorysOnly3.BrowseForFolder3(Me, "Select A Directory", (Me.Text3.Text))
        If Len(getdir3) = 0 Then Exit Sub
        Text3.Text = getdir3
    End Sub

    Private Sub Text1_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Text1.TextChanged
        ' This runs on every keystroke, so a half-typed path is saved as it stands.
        My.Settings.obpath = Me.Text1.Text
        My.Settings.Save()
    End Sub

    Private Sub Text2_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Text2.TextChanged
        My.Settings.ispath = Me.Text2.Text
        My.Settings.Save()
    End Sub

    Private Sub Text3_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Text3.TextChanged
        My.Settings.OCMpath = Me.Text3.Text
        My.Settings.Save()
    End Sub

    Private Sub Button10_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button10.Click
        Dim incrementalSaver As New myprocess.MyProcess10()
        incrementalSaver.Launch()
    End Sub

    Private Sub Button11_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button11.Click
        Dim characterManager As New myprocess.MyProcess11()
        characterManager.Launch()
    End Sub

    Private Sub Button12_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button12.Click
        Dim oblivionLauncher As New myprocess.MyProcess12()
        oblivionLauncher.Launch()
    End Sub

    Private Sub Button13_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button13.Click
        ' Same browse pattern as the other folder buttons, for Text4: an empty result keeps the
        ' current path.
        getdir4 = BrowseDirectorysOnly4.BrowseForFolder4(Me, "Select A Directory", (Me.Text4.Text))
        If Len(getdir4) = 0 Then Exit Sub
        Text4.Text = getdir4
    End Sub

    Private Sub Text4_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Text4.TextChanged
        My.Settings.inipath = Me.Text4.Text
        My.Settings.Save()
    End Sub
End Class
