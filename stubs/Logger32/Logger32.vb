' Stand-in for the Logger32 logging program and for the window messages of user32, which this
' machine does not have. libuser32.so (stubs/user32) loads this assembly into the running program
' on its first call and calls Start; Start hands back FindWindow, RegisterWindowMessage,
' PostMessage and SendMessage, which work on the forms and controls of this process.
Imports System.Reflection
Imports System.Runtime.InteropServices

''' <summary>
''' The window titled "Logger32": answers the registered messages "Logger32 1" to "Logger32 5" as
''' Logger32 does, lists the other commands it gets, shows the text sent to it, and its buttons send
''' a callsign, a QSO update or an end of record to the connected program.
''' </summary>
Public Class Logger32
    Inherits Form

    Delegate Function FindWindowProc(<MarshalAs(UnmanagedType.LPStr)> className As String, <MarshalAs(UnmanagedType.LPStr)> windowName As String) As IntPtr
    Delegate Function RegisterProc(<MarshalAs(UnmanagedType.LPStr)> name As String) As Integer
    Delegate Function MessageProc(hWnd As IntPtr, msg As Integer, wParam As IntPtr, lParam As IntPtr) As IntPtr

    <DllImport("user32")>
    Private Shared Sub Logger32Register(find As FindWindowProc, register As RegisterProc, post As MessageProc, send As MessageProc)
    End Sub

    Private Const WM_SETTEXT As Integer = 12
    Private Const FirstRegistered As Integer = &HC000
    Private Shared ReadOnly Registered As New List(Of String)
    Private Shared ReadOnly WndProcMethod As MethodInfo = GetType(Control).GetMethod("WndProc", BindingFlags.NonPublic Or BindingFlags.Instance)
    Private Shared Procs As [Delegate]()    ' kept here so that the native side's pointers stay valid

    Private Client As IntPtr        ' the connected program's window
    Private ClientText As IntPtr    ' its text window, where calls and records are set
    Private Link As Integer         ' the registered message it connected on

    Friend CallBox As New TextBox With {.Name = "CallBox", .Text = "W1AW", .Bounds = New Drawing.Rectangle(8, 8, 100, 22)}
    Friend WithEvents SendCall As New Button With {.Name = "SendCall", .Text = "Send call", .Bounds = New Drawing.Rectangle(116, 6, 80, 26)}
    Friend WithEvents QsoUpdate As New Button With {.Name = "QsoUpdate", .Text = "QSO update", .Bounds = New Drawing.Rectangle(200, 6, 80, 26)}
    Friend WithEvents LogQso As New Button With {.Name = "LogQso", .Text = "Log QSO", .Bounds = New Drawing.Rectangle(284, 6, 70, 26)}
    Friend Received As New TextBox With {.Name = "Received", .Multiline = True, .Bounds = New Drawing.Rectangle(8, 40, 346, 60)}
    Friend Messages As New ListBox With {.Name = "Messages", .Bounds = New Drawing.Rectangle(8, 108, 346, 80)}

    Public Sub New()
        Text = "Logger32"
        StartPosition = FormStartPosition.Manual
        Bounds = New Drawing.Rectangle(0, 0, 370, 230)
        Controls.AddRange({CallBox, SendCall, QsoUpdate, LogQso, Received, Messages})
    End Sub

    ''' <summary>Called by libuser32.so on its first call: hands back the four entry points and opens the window.</summary>
    Public Shared Sub Start()
        Procs = {New FindWindowProc(AddressOf FindWindow), New RegisterProc(AddressOf RegisterWindowMessage),
                 New MessageProc(AddressOf PostMessage), New MessageProc(AddressOf SendMessage)}
        Logger32Register(Procs(0), Procs(1), Procs(2), Procs(3))
        Dim window As New Logger32()
        window.Show()
    End Sub

    Public Shared Function FindWindow(className As String, windowName As String) As IntPtr
        For Each f As Form In Application.OpenForms
            If f.Text = windowName Then Return f.Handle
        Next
        Return IntPtr.Zero
    End Function

    Public Shared Function RegisterWindowMessage(name As String) As Integer
        SyncLock Registered
            If Not Registered.Contains(name) Then Registered.Add(name)
            Return FirstRegistered + Registered.IndexOf(name)
        End SyncLock
    End Function

    ''' <summary>Queues the message for the target window's WndProc on the window's own thread.</summary>
    Public Shared Function PostMessage(hWnd As IntPtr, msg As Integer, wParam As IntPtr, lParam As IntPtr) As IntPtr
        Dim target = Control.FromHandle(hWnd)
        If target Is Nothing Then Return IntPtr.Zero
        target.BeginInvoke(New Func(Of IntPtr)(Function() Deliver(target, msg, wParam, lParam)))
        Return New IntPtr(1)
    End Function

    ''' <summary>Hands the message to the target window at once; WM_SETTEXT sets the target control's Text.</summary>
    Public Shared Function SendMessage(hWnd As IntPtr, msg As Integer, wParam As IntPtr, lParam As IntPtr) As IntPtr
        Dim target = Control.FromHandle(hWnd)
        If target Is Nothing Then Return IntPtr.Zero
        If msg = WM_SETTEXT Then
            SetText(target, Marshal.PtrToStringAnsi(lParam))
            Return New IntPtr(1)
        End If
        Return CType(target.Invoke(New Func(Of IntPtr)(Function() Deliver(target, msg, wParam, lParam))), IntPtr)
    End Function

    ''' <summary>
    ''' WM_SETTEXT: sets the control's Text on the control's own thread. As on Windows, the control
    ''' reports every text set, also one equal to its text: the empty text goes first, then the text.
    ''' </summary>
    Private Shared Sub SetText(target As Control, text As String)
        target.Invoke(New Action(Sub()
                                     target.Text = ""
                                     target.Text = text
                                 End Sub))
    End Sub

    Private Shared Function Deliver(target As Control, msg As Integer, wParam As IntPtr, lParam As IntPtr) As IntPtr
        Dim args() As Object = {Message.Create(target.Handle, msg, wParam, lParam)}
        WndProcMethod.Invoke(target, args)
        Return CType(args(0), Message).Result
    End Function

    Protected Overrides Sub WndProc(ByRef m As Message)
        Dim name = If(m.Msg >= FirstRegistered AndAlso m.Msg - FirstRegistered < Registered.Count, Registered(m.Msg - FirstRegistered), "")
        If Not name.StartsWith("Logger32 ") Then
            MyBase.WndProc(m)
            Return
        End If
        Select Case m.WParam.ToInt32()
            Case 1      ' connect: lParam is the program's window; the first LOGGER32_BUSY slots are taken
                Dim busy = Val(Environment.GetEnvironmentVariable("LOGGER32_BUSY"))
                Dim accepted = Val(name.Substring(9)) > busy
                If accepted Then Client = m.LParam : Link = m.Msg
                PostMessage(m.LParam, m.Msg, IntPtr.Zero, If(accepted, Handle, IntPtr.Zero))
            Case 2      ' where to send text back
                ClientText = m.LParam
            Case 3      ' the program asks for this text window
                PostMessage(Client, m.Msg, New IntPtr(3), Received.Handle)
            Case 29     ' the program asks for the radio in use
                PostMessage(Client, m.Msg, New IntPtr(99), New IntPtr(1))
            Case Else   ' 4 disconnect, 11/12 radio control, 25/26 on or off
                Messages.Items.Add("Message " & m.WParam.ToInt32() & " " & m.LParam.ToInt32())
        End Select
    End Sub

    Private Sub SendToClient(text As String, Optional notify As Boolean = False)
        If ClientText = IntPtr.Zero Then Return
        SetText(Control.FromHandle(ClientText), text)
        If notify Then PostMessage(Client, Link, New IntPtr(109), IntPtr.Zero)
    End Sub

    Private Sub SendCall_Click(sender As Object, e As EventArgs) Handles SendCall.Click
        SendToClient("<CALL:" & Len(CallBox.Text) & ">" & CallBox.Text, True)
    End Sub

    Private Sub QsoUpdate_Click(sender As Object, e As EventArgs) Handles QsoUpdate.Click
        SendToClient("<APP_QSO_UPDATE:" & Len(CallBox.Text) & ">" & CallBox.Text)
    End Sub

    Private Sub LogQso_Click(sender As Object, e As EventArgs) Handles LogQso.Click
        SendToClient("<EOR>")
    End Sub
End Class
