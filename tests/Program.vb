Imports System.Drawing
Imports System.Reflection
Imports System.Threading
Imports Xunit.Abstractions
Imports Xunit.Sdk

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>
<Assembly: TestCaseOrderer("LookupHamCall.Tests.InWrittenOrder", "LookupHamCall.Tests")>

''' <summary>The tests run in the order they are written; closing the program comes last.</summary>
Public Class InWrittenOrder
    Implements ITestCaseOrderer
    Public Function OrderTestCases(Of TTestCase As ITestCase)(testCases As IEnumerable(Of TTestCase)) As IEnumerable(Of TTestCase) Implements ITestCaseOrderer.OrderTestCases
        Return testCases.OrderBy(Function(t) CType(t.TestMethod.Method, IReflectionMethodInfo).MethodInfo.MetadataToken)
    End Function
End Class

''' <summary>
''' Starts the program as mono does, through its entry point (My.Application, which opens frmMain),
''' on a thread of its own; the Logger32 stand-in opens on that thread at the first user32 call.
''' </summary>
Public Class Program
    Implements IDisposable

    Public Shared Main As frmMain
    Public Shared ReadOnly UiThread As New Thread(Sub() GetType(frmMain).Assembly.EntryPoint.Invoke(Nothing, {New String() {}}))

    Public Sub New()
        UiThread.SetApartmentState(ApartmentState.STA)
        UiThread.Start()
        Assert.True(Eventually(Function() Application.OpenForms.OfType(Of frmMain).Any(), onUi:=False))
        Main = Application.OpenForms.OfType(Of frmMain).First()
        ' Mono reads application settings from the config of the entry assembly, the test runner's
        ' here, so the lookup address is pointed at the HamCall stand-in that run.sh started.
        OnUi(Sub() Lookup_HamCall.My.MySettings.Default("HamCallUrl") = Environment.GetEnvironmentVariable("HAMCALL_URL"))
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        If UiThread.IsAlive Then OnUi(Sub() Main.Close())
        UiThread.Join(10000)
    End Sub

    Public Shared Function OnUi(Of T)(f As Func(Of T)) As T
        Return CType(Main.Invoke(f), T)
    End Function

    Public Shared Sub OnUi(a As Action)
        Main.Invoke(a)
    End Sub

    ''' <summary>Waits up to 15 s for the condition, read on the program's thread.</summary>
    Public Shared Function Eventually(condition As Func(Of Boolean), Optional onUi As Boolean = True) As Boolean
        Dim deadline = DateTime.Now.AddSeconds(15)
        Do
            If If(onUi, Program.OnUi(condition), condition()) Then Return True
            Thread.Sleep(50)
        Loop While DateTime.Now < deadline
        Return False
    End Function

    ''' <summary>A click as the user makes it, through the control's own OnClick.</summary>
    Public Shared Sub Click(c As Control)
        OnUi(Sub() GetType(Control).GetMethod("OnClick", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(c, {EventArgs.Empty}))
    End Sub

    ''' <summary>A control of the Logger32 stand-in's window.</summary>
    Public Shared Function Logger32(name As String) As Control
        Return OnUi(Function() Application.OpenForms.Cast(Of Form).First(Function(f) f.Text = "Logger32").Controls(name))
    End Function

    Public Shared Function Received() As String
        Return OnUi(Function() Logger32("Received").Text)
    End Function

    Public Shared Function Listed() As String()
        Return OnUi(Function() CType(Logger32("Messages"), ListBox).Items.Cast(Of String).ToArray())
    End Function

    ''' <summary>Empties the display, Logger32's received text and message list, and the last reply.</summary>
    Public Shared Sub Fresh()
        Assert.True(Eventually(Function() Connected AndAlso Logger32TextBoxhWnd <> IntPtr.Zero))
        Credentials("test", "secret")
        Click(Main.Label8)
        OnUi(Sub()
                 Logger32("Received").Text = ""
                 CType(Logger32("Messages"), ListBox).Items.Clear()
                 Main.TextBox1.Text = ""
             End Sub)
    End Sub

    ''' <summary>Logger32 sends the callsign with one of its buttons; waits until the HamCall reply is handled.</summary>
    Public Shared Sub Lookup(callsign As String, Optional button As String = "SendCall")
        OnUi(Sub()
                 Main.TextBox1.Text = ""
                 Logger32("CallBox").Text = callsign
                 CType(Logger32(button), Button).PerformClick()
             End Sub)
        Assert.True(Eventually(Function() Main.TextBox1.Text <> ""))
    End Sub

    ''' <summary>Of the fields only Name and Grid checked; Auto transfer and Overwrite off.</summary>
    Public Shared Sub NameAndGridOnly()
        OnUi(Sub()
                 For Each box In {Main.CheckBox1, Main.CheckBox3, Main.CheckBox5, Main.CheckBox7, Main.CheckBox8, Main.CheckBox9}
                     box.Checked = False
                 Next
                 Main.CheckBox10.Checked = True
                 Main.CheckBox6.Checked = True
             End Sub)
    End Sub

    Public Shared Sub Credentials(username As String, password As String)
        OnUi(Sub()
                 Main.TextBox2.Text = username
                 Main.TextBox3.Text = password
                 Main.Button1.PerformClick()
             End Sub)
    End Sub
End Class
