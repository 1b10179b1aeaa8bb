' Shows the Windows shell folder-picker dialog and returns the chosen file-system directory, in
' three near-identical modules that differ only in the dialog caption and the My.Settings value
' the result is saved to. Each public browse function fills a BrowseInfo record and lets
' SHBrowseForFolder run modally over the owner form. It then turns the returned item ID list into
' a path with SHGetPathFromIDList and saves that path. Each module keeps its start directory in
' its own private m_CurrentDirectory field, which that module's BrowseCallbackProc reads when
' handling the dialog's initialized message.
Option Strict Off
Option Explicit On
Imports System.Runtime.InteropServices
Module BrowseDirectorysOnly
    ''' <summary>
    ''' Each BIF flag is a single bit (1, 2 and 4), so adding them later is the same as combining
    ''' them with Or; the sum used is 7.
    ''' </summary>
    Private Const BIF_STATUSTEXT As Int32 = &H4 'Will update the status text with the current browse folder c:\ if appropiable
    Private Const BIF_RETURNONLYFSDIRS As Int16 = &H1 'Only return file system directories
    Private Const BIF_DONTGOBELOWDOMAIN As Int16 = &H2
    Private Const MAX_PATH As Int16 = 260
    Private Const WM_USER As Int16 = &H400
    Private Const BFFM_INITIALIZED As Int16 = 1
    Private Const BFFM_SELCHANGED As Int16 = 2
    ''' <summary>
    ''' Both message numbers are offsets from WM_USER: &amp;H400 + 100 = &amp;H464 and &amp;H400 +
    ''' 102 = &amp;H466.
    ''' </summary>
    Private Const BFFM_SETSTATUSTEXT As Integer = WM_USER + 100
    Private Const BFFM_SETSELECTION As Integer = WM_USER + 102
    ''' <summary>
    ''' Mirrors the shell's BROWSEINFO record field by field, with every pointer and handle held as
    ''' Int32, so the layout matches the native one only in a 32-bit process; fields never assigned
    ''' stay zero, and a zero pIDLRoot makes the desktop the root.
    ''' </summary>
    Private Structure BrowseInfo
        Dim hWndOwner As Int32
        Dim pIDLRoot As Int32
        Dim pszDisplayName As Int32
        Dim lpszTitle As Int32
        Dim ulFlags As Int32
        Dim lpfnCallback As Int32
        Dim lParam As Int32
        Dim iImage As Int32
    End Structure
    ''' <summary>
    ''' VBByRefStr lets native code write straight into the VB string's buffer, which is how
    ''' SHGetPathFromIDList fills a Space-padded string in place.
    ''' </summary>
    Private Declare Function SendMessage Lib "user32" Alias "SendMessageA" (ByVal hWnd As Int32, ByVal wMsg As Int32, ByVal wParam As Int32, <MarshalAs(UnmanagedType.VBByRefStr)> ByRef lParam As String) As Int32
    Private Declare Function SHBrowseForFolder Lib "shell32" (ByRef lpbi As BrowseInfo) As Int32
    Private Declare Function SHGetPathFromIDList Lib "shell32" (ByVal pidList As Int32, <MarshalAs(UnmanagedType.VBByRefStr)> ByRef lpBuffer As String) As Int32
    Private Declare Function lstrcat Lib "kernel32" Alias "lstrcatA" (ByVal lpString1 As IntPtr, <MarshalAs(UnmanagedType.VBByRefStr)> ByRef lpString2 As String) As Int32
    ''' <summary>
    ''' Start directory with a trailing NUL, written by BrowseForFolder and read by
    ''' BrowseCallbackProc.
    ''' </summary>
    Private m_CurrentDirectory As String
   
    Public Function BrowseForFolder(ByRef owner As Form, ByRef Title As String, ByRef StartDir As String) As String
        Dim lpIDList As Int32
        Dim sTemp As String
        m_CurrentDirectory = StartDir & Chr(0)
        Dim sBuf As String = "Browse For The Oblivion Folder"
        ' The caption is copied into unmanaged ANSI memory because the dialog reads it through a
        ' raw address; this block must be freed by hand.
        Dim pTitle As IntPtr = Marshal.StringToHGlobalAnsi(sBuf)
        Dim udtBI As BrowseInfo
        udtBI.hWndOwner = owner.Handle.ToInt32()
        With udtBI
            ' lstrcat returns its first argument, so appending an empty string yields the caption
            ' buffer's address as an Int32 for lpszTitle.
            .lpszTitle = lstrcat(pTitle, "")
            .ulFlags = BIF_RETURNONLYFSDIRS + BIF_STATUSTEXT + BIF_DONTGOBELOWDOMAIN
        End With
        ' Blocks until the user picks a folder or cancels; the result is a pointer to an item ID
        ' list, or 0 on cancel.
        lpIDList = SHBrowseForFolder(udtBI)
        ' Freed only after the modal dialog has closed, since the dialog reads the caption while
        ' it is open.
        Marshal.FreeHGlobal(pTitle)
        ' With Option Strict Off the Int32 is converted to Boolean, so any nonzero pointer counts
        ' as a selection.
        If lpIDList Then
            ' The buffer must hold at least MAX_PATH characters for SHGetPathFromIDList to write
            ' into.
            sTemp = Space(MAX_PATH)
            SHGetPathFromIDList(lpIDList, sTemp)
            ' Cuts at the first NUL: a filled buffer holding "C:\Games" then NUL gives InStr 9,
            ' and Left keeps 8 characters.
            sTemp = Left(sTemp, InStr(sTemp, Chr(0)) - 1)
            BrowseForFolder = sTemp
            ' The setting is saved at once; on cancel the Else branch returns "" and leaves the
            ' setting as it was.
            My.Settings.obpath = BrowseForFolder
            My.Settings.Save()
        Else
            BrowseForFolder = ""
        End If
    End Function
    ''' <summary>
    ''' Handles the dialog's notifications: on start it asks the dialog to select
    ''' m_CurrentDirectory, and on each selection change it shows the new path as status text.
    ''' </summary>
    Private Function BrowseCallbackProc(ByVal hWnd As Int32, ByVal uMsg As Int32, ByVal lp As Int32, ByVal pData As Int32) As Int32

        ' Keeps any runtime error inside this routine rather than letting it surface while the
        ' shell is calling back.
        On Error Resume Next

        Dim sBuf As String
        Dim lpIDList As Int32
        Select Case uMsg
            Case BFFM_INITIALIZED
                ' A wParam of 1 tells the dialog that lParam is a path string rather than an item
                ' ID list.
                Call SendMessage(hWnd, BFFM_SETSELECTION, 1, m_CurrentDirectory)
            Case BFFM_SELCHANGED
                sBuf = Space(MAX_PATH)
                ' For a selection change, lp carries the item ID list of the newly selected
                ' folder.
                lpIDList = SHGetPathFromIDList(lp, sBuf)
                ' Status text is updated only when the conversion returned 1; items with no
                ' file-system path are skipped.
                If lpIDList = 1 Then
                    Call SendMessage(hWnd, BFFM_SETSTATUSTEXT, 0, sBuf)
                End If
        End Select
        ' Returns 0 for every message.
        BrowseCallbackProc = 0
    End Function
    ''' <summary>
    ''' Returns the value passed in, unchanged.
    ''' </summary>
    Private Function GetAddressofFunction(ByRef add As Int32) As Int32
        Dim tmp1 As Int32
        tmp1 = add
        GetAddressofFunction = tmp1
    End Function

End Module
''' <summary>
''' Declares a parameterless delegate type and an event of that type named BrowseCallbackProc.
''' </summary>
Public Class del
    Public Delegate Sub DelegateType()
    Public Event BrowseCallbackProc As DelegateType
End Class
''' <summary>
''' Same flow as the first module, with its own constants, declarations and start-directory field;
''' only the caption and the saved setting differ.
''' </summary>
Module BrowseDirectorysOnly2
    Private Const BIF_STATUSTEXT As Int32 = &H4 'Will update the status text with the current browse folder c:\ if appropiable
    Private Const BIF_RETURNONLYFSDIRS As Int16 = &H1 'Only return file system directories
    Private Const BIF_DONTGOBELOWDOMAIN As Int16 = &H2
    Private Const MAX_PATH As Int16 = 260
    Private Const WM_USER As Int16 = &H400
    Private Const BFFM_INITIALIZED As Int16 = 1
    Private Const BFFM_SELCHANGED As Int16 = 2
    Private Const BFFM_SETSTATUSTEXT As Integer = WM_USER + 100
    Private Const BFFM_SETSELECTION As Integer = WM_USER + 102
    Private Structure BrowseInfo
        Dim hWndOwner As Int32
        Dim pIDLRoot As Int32
        Dim pszDisplayName As Int32
        Dim lpszTitle As Int32
        Dim ulFlags As Int32
        Dim lpfnCallback As Int32
        Dim lParam As Int32
        Dim iImage As Int32
    End Structure
    Private Declare Function SendMessage Lib "user32" Alias "SendMessageA" (ByVal hWnd As Int32, ByVal wMsg As Int32, ByVal wParam As Int32, <MarshalAs(UnmanagedType.VBByRefStr)> ByRef lParam As String) As Int32
    Private Declare Function SHBrowseForFolder Lib "shell32" (ByRef lpbi As BrowseInfo) As Int32
    Private Declare Function SHGetPathFromIDList Lib "shell32" (ByVal pidList As Int32, <MarshalAs(UnmanagedType.VBByRefStr)> ByRef lpBuffer As String) As Int32
    Private Declare Function lstrcat Lib "kernel32" Alias "lstrcatA" (ByVal lpString1 As IntPtr, <MarshalAs(UnmanagedType.VBByRefStr)> ByRef lpString2 As String) As Int32
    Private m_CurrentDirectory As String

    Public Function BrowseForFolder2(ByRef owner As Form, ByRef Title As String, ByRef StartDir As String) As String
        Dim lpIDList As Int32
        Dim sTemp As String
        m_CurrentDirectory = StartDir & Chr(0)
        ' Caption shown in this module's dialog.
        Dim sBuf As String = "Browse For The Icr Save Program Folder"
        Dim pTitle As IntPtr = Marshal.StringToHGlobalAnsi(sBuf)
        Dim udtBI As BrowseInfo
        udtBI.hWndOwner = owner.Handle.ToInt32()
        With udtBI
            .lpszTitle = lstrcat(pTitle, "")
            .ulFlags = BIF_RETURNONLYFSDIRS + BIF_STATUSTEXT + BIF_DONTGOBELOWDOMAIN
        End With
        lpIDList = SHBrowseForFolder(udtBI)
        Marshal.FreeHGlobal(pTitle)
        If lpIDList Then
            sTemp = Space(MAX_PATH)
            SHGetPathFromIDList(lpIDList, sTemp)
            sTemp = Left(sTemp, InStr(sTemp, Chr(0)) - 1)
            BrowseForFolder2 = sTemp
            ' This module saves the chosen path to the ispath setting.
            My.Settings.ispath = BrowseForFolder2
            My.Settings.Save()
        Else
            ' Cancelling returns "" and leaves ispath unchanged.
            BrowseForFolder2 = ""
        End If
    End Function
    ''' <summary>
    ''' Same notification handling as the first module's callback, but it reads this module's own
    ''' m_CurrentDirectory.
    ''' </summary>
    Private Function BrowseCallbackProc(ByVal hWnd As Int32, ByVal uMsg As Int32, ByVal lp As Int32, ByVal pData As Int32) As Int32

        On Error Resume Next

        Dim sBuf As String
        Dim lpIDList As Int32
        Select Case uMsg
            Case BFFM_INITIALIZED
                Call SendMessage(hWnd, BFFM_SETSELECTION, 1, m_CurrentDirectory)
            Case BFFM_SELCHANGED
                sBuf = Space(MAX_PATH)
                lpIDList = SHGetPathFromIDList(lp, sBuf)
                If lpIDList = 1 Then
                    Call SendMessage(hWnd, BFFM_SETSTATUSTEXT, 0, sBuf)
                End If
        End Select
        BrowseCallbackProc = 0
    End Function
    Private Function GetAddressofFunction(ByRef add As Int32) As Int32
        Dim tmp1 As Int32
        tmp1 = add
        GetAddressofFunction = tmp1
    End Function
   
End Module
''' <summary>
''' Third copy of the same flow, with a generic caption and the result saved to the OCMpath setting.
''' </summary>
Module BrowseDirectorysOnly3
    Private Const BIF_STATUSTEXT As Int32 = &H4 'Will update the status text with the current browse folder c:\ if appropiable
    Private Const BIF_RETURNONLYFSDIRS As Int16 = &H1 'Only return file system directories
    Private Const BIF_DONTGOBELOWDOMAIN As Int16 = &H2
    Private Const MAX_PATH As Int16 = 260
    Private Const WM_USER As Int16 = &H400
    Private Const BFFM_INITIALIZED As Int16 = 1
    Private Const BFFM_SELCHANGED As Int16 = 2
    Private Const BFFM_SETSTATUSTEXT As Integer = WM_USER + 100
    Private Const BFFM_SETSELECTION As Integer = WM_USER + 102
    Private Structure BrowseInfo
        Dim hWndOwner As Int32
        Dim pIDLRoot As Int32
        Dim pszDisplayName As Int32
        Dim lpszTitle As Int32
        Dim ulFlags As Int32
        Dim lpfnCallback As Int32
        Dim lParam As Int32
        Dim iImage As Int32
    End Structure
    Private Declare Function SendMessage Lib "user32" Alias "SendMessageA" (ByVal hWnd As Int32, ByVal wMsg As Int32, ByVal wParam As Int32, <MarshalAs(UnmanagedType.VBByRefStr)> ByRef lParam As String) As Int32
    Private Declare Function SHBrowseForFolder Lib "shell32" (ByRef lpbi As BrowseInfo) As Int32
    Private Declare Function SHGetPathFromIDList Lib "shell32" (ByVal pidList As Int32, <MarshalAs(UnmanagedType.VBByRefStr)> ByRef lpBuffer As String) As Int32
    Private Declare Function lstrcat Lib "kernel32" Alias "lstrcatA" (ByVal lpString1 As IntPtr, <MarshalAs(UnmanagedType.VBByRefStr)> ByRef lpString2 As String) As Int32
    Private m_CurrentDirectory As String

    Public Function BrowseForFolder3(ByRef owner As Form, ByRef Title As String, ByRef StartDir As String) As String
        Dim lpIDList As Int32
        Dim sTemp As String
        ' The NUL terminator is appended here too so the path can be sent as a raw ANSI string.
        m_CurrentDirectory = StartDir & Chr(0)
        Dim sBuf As String = "Browse For Folder"
        Dim pTitle As IntPtr = Marshal.StringToHGlobalAnsi(sBuf)
        Dim udtBI As BrowseInfo
        udtBI.hWndOwner = owner.Handle.ToInt32()
        With udtBI
            .lpszTitle = lstrcat(pTitle, "")
            .ulFlags = BIF_RETURNONLYFSDIRS + BIF_STATUSTEXT + BIF_DONTGOBELOWDOMAIN
        End With
        lpIDList = SHBrowseForFolder(udtBI)
        Marshal.FreeHGlobal(pTitle)
        If lpIDList Then
            sTemp = Space(MAX_PATH)
            SHGetPathFromIDList(lpIDList, sTemp)
            sTemp = Left(sTemp, InStr(sTemp, Chr(0)) - 1)
            BrowseForFolder3 = sTemp
            ' This module saves the chosen path to the OCMpath setting before returning it.
            My.Settings.OCMpath = BrowseForFolder3
            My.Settings.Save()
        Else
            BrowseForFolder3 = ""
        End If
    End Function
    ''' <summary>
    ''' Same notification handling as the other modules, reading this module's own
    ''' m_CurrentDirectory.
    ''' </summary>
    Private Function BrowseCallbackProc(ByVal hWnd As Int32, ByVal uMsg As Int32, ByVal lp As Int32, ByVal pData As Int32) As Int32

        On Error Resume Next

        Dim sBuf As String
        Dim lpIDList As Int32
        Select Case uMsg
            Case BFFM_INITIALIZED
                Call SendMessage(hWnd, BFFM_SETSELECTION, 1, m_CurrentDirectory)
            Case BFFM_SELCHANGED
                sBuf = Space(MAX_PATH)
                lpIDList = SHGetPathFromIDList(lp, sBuf)
                If lpIDList = 1 Then
                    Call SendMessage(hWnd, BFFM_SETSTATUSTEXT, 0, sBuf)
                End If
        End Select
        BrowseCallbackProc = 0
    End Function
    ''' <summary>
    ''' Returns its argument unchanged, as in the other two modules.
    ''' </summary>
    Private Function GetAddressofFunction(ByRef add As Int32) As Int32
        Dim tmp1 As Int32
        tmp1 = add
        GetAddressofFunction = tmp1
    End Function

End Module
