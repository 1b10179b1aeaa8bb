Option Strict Off
Imports System.runtime.InteropServices
Module BrowseDirectorysOnly5


    ''' <summary>
    ''' Combined into ulFlags as 4 Or 2 Or 1 = 7: show status text, stay at or above the domain
    ''' level, and return only file-system folders.
    ''' </summary>
    Private Const BIF_STATUSTEXT As Integer = 4
    Private Const BIF_RETURNONLYFSDIRS As Short = 1
    Private Const BIF_DONTGOBELOWDOMAIN As Short = 2
    Private Const MAX_PATH As Short = 260

    ''' <summary>
    ''' With WM_USER = &amp;H400, BFFM_SETSTATUSTEXT is 1124 and BFFM_SETSELECTION is 1126.
    ''' </summary>
    Private Const WM_USER As Short = &H400s
    Private Const BFFM_INITIALIZED As Short = 1
    Private Const BFFM_SELCHANGED As Short = 2

    Private Const BFFM_SETSTATUSTEXT As Integer = (WM_USER + 100)
    Private Const BFFM_SETSELECTION As Integer = (WM_USER + 102)

    Private Declare Function SendMessage Lib "user32" Alias "SendMessageA" (ByVal hWnd As Integer, ByVal wMsg As Integer, ByVal wParam As Integer, ByVal lParam As String) As Integer
    Private Declare Function SHBrowseForFolder Lib "shell32" (ByRef lpbi As BrowseInfo) As Integer
    Private Declare Function SHGetPathFromIDList Lib "shell32" (ByVal pidList As Integer, ByVal lpBuffer As String) As Integer
    ''' <summary>
    ''' Returns its first argument, so concatenating "" turns the caption's HGlobal pointer into the
    ''' Integer that BrowseInfo stores.
    ''' </summary>
    Private Declare Function lstrcat Lib "kernel32" Alias "lstrcatA" (ByVal lpString1 As IntPtr, ByVal lpString2 As String) As Integer

    Private Structure BrowseInfo
        Dim hWndOwner As Integer
        Dim pIDLRoot As Integer
        Dim pszDisplayName As Integer
        Dim lpszTitle As Integer
        Dim ulFlags As Integer
        Dim lpfnCallback As Integer
        Dim lParam As Integer
        Dim iImage As Integer
    End Structure

    ''' <summary>
    ''' The start path plus a trailing null, kept at module level so BrowseCallbackProc can read it
    ''' when the dialog reports BFFM_INITIALIZED.
    ''' </summary>
    Private m_CurrentDirectory As String

    Public Function BrowseForFolder5(ByRef owner As System.Windows.Forms.Form, ByRef Title As String, ByRef StartDir As String) As String

        Dim lpIDList As Integer
        Dim bi As BrowseInfo
        Dim szTitle As String
        Dim sBuffer As String
        Dim sPath As String
        Dim pTitle As IntPtr

        m_CurrentDirectory = StartDir & Chr(0)

        szTitle = "Browse For Folder"
        ' Freed with FreeHGlobal only after the dialog closes, because the dialog reads the
        ' caption while it is shown.
        pTitle = Marshal.StringToHGlobalAnsi(szTitle)


        With bi
            .hWndOwner = owner.Handle.ToInt32
            .lpszTitle = lstrcat(pTitle, "")
            .ulFlags = BIF_STATUSTEXT Or BIF_DONTGOBELOWDOMAIN Or BIF_RETURNONLYFSDIRS
            ' Blocks until the user closes the dialog, then returns an item ID list, or zero on
            ' cancel.
            lpIDList = SHBrowseForFolder(bi)
            Marshal.FreeHGlobal(pTitle)
            If (lpIDList) Then
                sBuffer = Space(MAX_PATH)
                SHGetPathFromIDList(lpIDList, sBuffer)
                ' Keeps the text before the first null that SHGetPathFromIDList wrote into the
                ' 260-space buffer, dropping the padding after it.
                sBuffer = Left(sBuffer, InStr(sBuffer, vbNullChar) - 1)
                sPath = sBuffer
                ' The chosen folder is stored in the inipath setting, and Save persists it for
                ' later runs.
                My.Settings.inipath = sPath
                My.Settings.Save()
            Else
                sPath = ""
            End If
        End With

        BrowseForFolder5 = sPath
    End Function

    Private Function BrowseCallbackProc(ByVal hWnd As Integer, ByVal uMsg As Integer, ByVal lp As Integer, ByVal pData As Integer) As Integer

        On Error Resume Next

        Select Case uMsg
            Case BFFM_INITIALIZED
                SendMessage(hWnd, BFFM_SETSELECTION, True, m_CurrentDirectory)
            Case BFFM_SELCHANGED
                Dim ret As Integer
                Dim sPath As String
                sPath = Space(MAX_PATH)
                ret = SHGetPathFromIDList(lp, sPath)
                ' SHGetPathFromIDList returns nonzero only for items with a file-system path, so
                ' other selections leave the status text as it was.
                If ret = 1 Then SendMessage(hWnd, BFFM_SETSTATUSTEXT, 0, sPath)
        End Select

        BrowseCallbackProc = 0

    End Function

    Private Function GetAddressofFunction(ByRef [add] As Integer) As Integer

        Dim ret As Integer
        ret = [add]
        GetAddressofFunction = ret

    End Function
End Module
