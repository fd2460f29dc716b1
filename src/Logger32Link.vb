Imports System.Runtime.InteropServices

''' <summary>
''' State shared with frmMain for the link to Logger32, and the user32 entry points it uses.
''' </summary>
Module Logger32Link
    Public L32Msg As Integer                ' registered message that Logger32 is being asked on
    Public L32hWnd As IntPtr                ' Logger32's main window
    Public Logger32TextBoxhWnd As IntPtr    ' Logger32's text window for WM_SETTEXT
    Public GhW As IntPtr                    ' this program's window, for Logger32's replies
    Public Connected As Boolean
    Public tBuffer As String                ' name of the registered message being tried
    Public rejectRetry As Integer           ' ms before the next message name is tried
    Public isLogger32There As Integer       ' ms between looks for Logger32
    Public RadioInUse As String

    <DllImport("user32.dll", EntryPoint:="FindWindowA", CharSet:=CharSet.Ansi)>
    Public Function FindWindow(ByVal lpClassName As String, ByVal lpWindowName As String) As IntPtr
    End Function

    <DllImport("user32.dll", EntryPoint:="RegisterWindowMessageA", CharSet:=CharSet.Ansi)>
    Public Function RegisterWindowMessage(ByVal lpString As String) As Integer
    End Function

    <DllImport("user32.dll", EntryPoint:="PostMessageA", CharSet:=CharSet.Ansi)>
    Public Function PostMessage(ByVal hWnd As IntPtr, ByVal wMsg As Integer, ByVal wParam As IntPtr, ByVal lParam As IntPtr) As Boolean
    End Function

    ' Two forms, text (WM_SETTEXT) and number. Long is the width of WPARAM and LPARAM in a 64-bit
    ' process, and lets the callers' 0& and plain numbers pick their form without narrowing.
    <DllImport("user32.dll", EntryPoint:="SendMessageA", CharSet:=CharSet.Ansi)>
    Public Function SendMessage(ByVal hWnd As IntPtr, ByVal wMsg As Integer, ByVal wParam As Long, ByVal lParam As String) As IntPtr
    End Function

    <DllImport("user32.dll", EntryPoint:="SendMessageA", CharSet:=CharSet.Ansi)>
    Public Function SendMessage(ByVal hWnd As IntPtr, ByVal wMsg As Integer, ByVal wParam As Long, ByVal lParam As Long) As IntPtr
    End Function

    ''' <summary>Starts the form's Timer, which looks for Logger32 every isLogger32There ms.</summary>
    Public Sub ConnectTologger32()
        frmMain.Timer.Interval = isLogger32There
        frmMain.Timer.Enabled = True
    End Sub
End Module
