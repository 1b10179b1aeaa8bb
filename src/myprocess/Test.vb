Imports System.IO
Namespace myprocess
Public Class Test

    Public Sub Main()
        Dim startPath As String, iniFile As String
        Dim currdir As String = System.Environment.GetFolderPath(Environment.SpecialFolder.MyDocuments)
        iniFile = Form1.Text4.Text & "\Oblivion.ini"
        Dim curr_date As String = DateString()
        Dim curr_time As String = TimeString()
        ' The backup file name starts with the current date, so a second backup on the same day
        ' replaces the first.
        Dim savepath As String = Form1.Text4.Text & "\" & curr_date & "Oblivion.obsebak"


        Try

            'Delete File if Existing
            Dim fs As FileStream = File.Create(savepath)
            ' Creating, closing and deleting the file removes any earlier backup. A missing folder
            ' makes File.Create throw into the Catch.
            fs.Close()
            File.Delete(savepath)



            ' Copy Oblivion Ini file
            File.Copy(iniFile, savepath, True)
            Console.WriteLine("{0} copied to {1}", iniFile, savepath)
            MsgBox("Oblivion.ini Backed Up")

        Catch
            ' Any exception, including a missing Oblivion.ini, ends up here.
            MsgBox("Whoops Copy failed check the paths")
        End Try
    End Sub

End Class
End Namespace
