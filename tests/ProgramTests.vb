Imports System.Drawing
Imports System.Threading
Imports LookupHamCall.Tests.Program

''' <summary>The program's tests, run in the order they are written, with Logger32, HamCall and the browser engine played by the stand-ins.</summary>
Public Class ProgramTests
    Implements IClassFixture(Of Program)

    Public Sub New(program As Program)
    End Sub

    <Fact>
    Public Sub MainFormOpensWithItsSettings()
        Assert.Same(Main, OnUi(Function() Lookup_HamCall.My.MyProject.Application.ApplicationContext.MainForm))
        Dim s = Lookup_HamCall.My.MySettings.Default
        OnUi(Sub()
                 ' Each setting is paired with the check box at the same place in the second
                 ' array: Checked with CheckBox1, CheckedName with CheckBox10, CheckedIOTA with
                 ' CheckBox5, and so on.
                 Assert.Equal({s.Checked, s.Checked2, s.Checked3, s.CheckedName, s.CheckedIOTA, s.CheckedGrid, s.CheckedState, s.CheckedCnty, s.CheckedCity},
                              {Main.CheckBox1.Checked, Main.CheckBox2.Checked, Main.CheckBox3.Checked, Main.CheckBox10.Checked, Main.CheckBox5.Checked, Main.CheckBox6.Checked, Main.CheckBox7.Checked, Main.CheckBox8.Checked, Main.CheckBox9.Checked})
                 Assert.Equal({s.username, s.password}, {Main.TextBox2.Text, Main.TextBox3.Text})
             End Sub)
        Dim before = OnUi(Function() Main.CheckBox5.Checked)
        Click(Main.CheckBox5)
        ' Click runs OnClick on the program's thread and returns when it is done, so the setting
        ' can be read at once.
        Assert.Equal(Not before, OnUi(Function() s.CheckedIOTA))
        ' The mailing address before any lookup, which only this first test can reach: the form opens empty.
        OnUi(Sub() Main.MailingAddrForLabelPrintingToolStripMenuItem.PerformClick())
        Assert.Equal("", OnUi(Function() Application.OpenForms.OfType(Of frmAddr).Single().TextBox1.Text))
    End Sub

    <Fact>
    Public Sub ConnectsToLogger32()
        ' Connecting runs from the form's Timer, so the label is polled rather than read once.
        Assert.True(Eventually(Function() Main.Label4.BackColor = Color.LightGreen))
        Assert.Equal("Logger32 1", OnUi(Function() Main.Label4.Text))
        Assert.True(Eventually(Function() Logger32TextBoxhWnd = Logger32("Received").Handle AndAlso RadioInUse = "Using Radio 1"))
    End Sub

    <Fact>
    Public Sub RejectedMessageMakesItTryTheNext()
        Environment.SetEnvironmentVariable("LOGGER32_BUSY", "1")
        OnUi(Sub() ConnectTologger32())
        Assert.True(Eventually(Function() Main.Label4.Text = "Logger32 2" AndAlso Connected))
        ' Cleared so that later connects take "Logger32 1" again.
        Environment.SetEnvironmentVariable("LOGGER32_BUSY", Nothing)
    End Sub

    <Fact>
    Public Sub AllFiveRejectedIsTooBusy()
        ' With 5 busy, all five names are refused.
        Environment.SetEnvironmentVariable("LOGGER32_BUSY", "5")
        OnUi(Sub() ConnectTologger32())
        Assert.True(Eventually(Function() Application.OpenForms.Cast(Of Form).Any(Function(f) f.Text = "Too busy")))
        OnUi(Sub() Application.OpenForms.Cast(Of Form).First(Function(f) f.Text = "Too busy").Close())
        Assert.True(Eventually(Function() Main.Text = "Connection failed.  Too busy"))
        Assert.False(Connected)
        Environment.SetEnvironmentVariable("LOGGER32_BUSY", Nothing)
        ' Connects again so that the tests after this one have a link.
        OnUi(Sub() ConnectTologger32())
        Assert.True(Eventually(Function() Main.Label4.Text = "Logger32 1" AndAlso Connected))
    End Sub

    <Fact>
    Public Sub LookupShowsTheFieldsOfAUSStation()
        ' Fresh waits for the link, sets the right credentials and clears the display with a click
        ' on the callsign.
        Fresh()
        Lookup("W1AW")
        OnUi(Sub()
                 Assert.Equal("W1AW", Main.Label8.Text)
                 Assert.Equal({"John", "", "FN31pr", "CT", "Hartford", "", "Newington", "USA", "LOTW", "WA1XYZ"},
                              {Main.Label9.Text, Main.Label12.Text, Main.Label14.Text, Main.Label20.Text, Main.Label22.Text, Main.Label24.Text, Main.Label27.Text, Main.Label35.Text, Main.Label31.Text, Main.Label26.Text})
                 Assert.Equal(Color.LightGreen, Main.Label5.BackColor)
             End Sub)
    End Sub

    <Fact>
    Public Sub LookupElsewhereShowsFullNameAndProvince()
        Fresh()
        Lookup("VE2XYZ")
        ' For a station outside the USA, the full name fills Label9, the province goes to Label24
        ' and Label20 stays empty. Québec checks that the ISO-8859-1 reply is read back intact.
        OnUi(Sub() Assert.Equal({"Marie Tremblay", "NA-128", "FN46ku", "", "", "QC", "Québec", "Canada", "Direct", ""},
                                {Main.Label9.Text, Main.Label12.Text, Main.Label14.Text, Main.Label20.Text, Main.Label22.Text, Main.Label24.Text, Main.Label27.Text, Main.Label35.Text, Main.Label31.Text, Main.Label26.Text}))
    End Sub

    <Fact>
    Public Sub AutoTransferSendsTheCheckedFields()
        Fresh()
        NameAndGridOnly()
        Lookup("W1AW")
        ' With auto transfer (CheckBox1) off, a lookup sends nothing to Logger32.
        Assert.Equal("", Received())
        OnUi(Sub() Main.CheckBox1.Checked = True)
        Lookup("W1AW")
        ' Only Name and Grid are checked; each tag carries the length after a space, 4 for John
        ' and 6 for FN31pr.
        Assert.Equal("<NAME: 4>John<GRIDSQUARE: 6>FN31pr", Received())
        ' Fresh leaves check boxes alone, so auto transfer is turned off again for the tests that
        ' follow.
        OnUi(Sub() Main.CheckBox1.Checked = False)
    End Sub

    <Fact>
    Public Sub QsoUpdateLooksUpAndSendsTheUpdate()
        Fresh()
        NameAndGridOnly()
        Lookup("W1AW", "QsoUpdate")
        ' A QSO update lights Button2 and waits; nothing goes to Logger32 until Button2 is
        ' clicked.
        Assert.Equal(Color.LightGreen, OnUi(Function() Main.Button2.BackColor))
        Assert.Equal("", Received())
        OnUi(Sub() Main.Button2.PerformClick())
        ' The digit after <APP_OVERWRITE:1> follows CheckBox3: 0 here, 1 once CheckBox3 is
        ' checked.
        Assert.Equal("<APP_QSO_UPDATE:0><APP_OVERWRITE:1>0<NAME: 4>John<GRIDSQUARE: 6>FN31pr<EOR>", Received())
        ' Sending the update clears the display.
        Assert.True(Eventually(Function() Main.Label8.Text = "" AndAlso Main.Label9.Text = ""))
        OnUi(Sub() Main.CheckBox3.Checked = True)
        Lookup("W1AW", "QsoUpdate")
        OnUi(Sub() Main.Button2.PerformClick())
        Assert.StartsWith("<APP_QSO_UPDATE:0><APP_OVERWRITE:1>1<NAME: 4>John", Received())
        ' Name unchecked after an earlier send: nothing of that send is left in front.
        OnUi(Sub() Main.CheckBox10.Checked = False)
        Lookup("W1AW", "QsoUpdate")
        OnUi(Sub() Main.Button2.PerformClick())
        Assert.Equal("<APP_QSO_UPDATE:0><APP_OVERWRITE:1>1<GRIDSQUARE: 6>FN31pr<EOR>", Received())
    End Sub

    <Fact>
    Public Sub EndOfRecordClearsAfterOneSecondUnlessAnUpdateWaits()
        Fresh()
        Lookup("W1AW")
        OnUi(Sub() CType(Logger32("LogQso"), Button).PerformClick())
        ' Right after <EOR> the call is still shown; it clears within the wait below.
        Assert.Equal("W1AW", OnUi(Function() Main.Label8.Text))
        Assert.True(Eventually(Function() Main.Label8.Text = "" AndAlso Main.Label9.Text = ""))
        Lookup("W1AW", "QsoUpdate")
        OnUi(Sub() CType(Logger32("LogQso"), Button).PerformClick())
        Thread.Sleep(1500)
        ' While a QSO update waits, <EOR> does not clear the display, even after 1.5 s.
        Assert.Equal("John", OnUi(Function() Main.Label9.Text))
    End Sub

    <Fact>
    Public Sub ClickOnAFieldSendsThatField()
        Fresh()
        Lookup("W1AW")
        Click(Main.Label12)
        ' W1AW has no IOTA, so clicking its empty field sends nothing.
        Assert.Equal("", Received())
        Click(Main.Label14)
        ' Each send sets Logger32's text anew, so Received holds only the latest field.
        Assert.Equal("<GRIDSQUARE: 6>FN31pr", Received())
        Click(Main.Label22)
        Assert.Equal("<CNTY: 8>Hartford", Received())
    End Sub

    <Fact>
    Public Sub ClickOnTheCallsignClears()
        Fresh()
        Lookup("W1AW")
        Click(Main.Label8)
        Assert.Equal({"", ""}, OnUi(Function() New String() {Main.Label8.Text, Main.Label9.Text}))
    End Sub

    <Fact>
    Public Sub SetupHamCallAppliesNewCredentials()
        Fresh()
        ' Opening setup makes the form 370 high, and applying the credentials with Button1 brings
        ' it back to 295.
        OnUi(Sub() Main.ToolStripMenuItem1.PerformClick())
        Assert.Equal(370, OnUi(Function() Main.Height))
        Credentials("test", "wrong")
        Assert.Equal(295, OnUi(Function() Main.Height))
        Lookup("W1AW")
        Assert.Equal(Color.Orange, OnUi(Function() Main.Label5.BackColor))
        ' The text box alone does not change the credentials in use; they only take effect through
        ' Button1.
        OnUi(Sub() Main.TextBox3.Text = "secret")
        Lookup("W1AW")
        Assert.Equal(Color.Orange, OnUi(Function() Main.Label5.BackColor))
        Credentials("test", "secret")
        Lookup("W1AW")
        Assert.Equal(Color.LightGreen, OnUi(Function() Main.Label5.BackColor))
    End Sub

    <Fact>
    Public Sub MailingAddressOpensFrmAddrAndTheClipboard()
        Fresh()
        Lookup("W1AW")
        OnUi(Sub() Main.MailingAddrForLabelPrintingToolStripMenuItem.PerformClick())
        ' Full name, two spaces and the call, then street, city, state with ZIP, and country,
        ' joined by CRLF.
        Dim address = "John Smith  W1AW" & vbCrLf & "225 Main St" & vbCrLf & "Newington" & vbCrLf & "CT 06111" & vbCrLf & "USA"
        OnUi(Sub()
                 Dim form = Application.OpenForms.OfType(Of frmAddr).Single()
                 Assert.True(form.Visible)
                 Assert.Equal(address, form.TextBox1.Text)
                 Assert.Equal(address, Clipboard.GetText())
             End Sub)
    End Sub

    <Fact>
    Public Sub LookupErrorsAreShown()
        Fresh()
        Lookup("K9ZZZ")
        Assert.Equal({"Callsign not found", ""}, OnUi(Function() New String() {Main.Label11.Text, Main.Label9.Text}))
        Credentials("nobody", "secret")
        Lookup("W1AW")
        OnUi(Sub()
                 Assert.Equal("ID or PW error", Main.Label5.Text)
                 Assert.Equal(Color.Orange, Main.Label5.BackColor)
                 Assert.Equal("", Main.Label9.Text)
             End Sub)
    End Sub

    <Fact>
    Public Sub ControlButtonsReachLogger32()
        Fresh()
        OnUi(Sub()
                 Main.sndText.Text = "hello"
                 For Each button In {Main.Command1, Main.Command2, Main.Command3, Main.Command4, Main.Command5}
                     button.PerformClick()
                 Next
             End Sub)
        ' The text goes through SendMessage and WM_SETTEXT, which returns after the text is set,
        ' so Received is read without waiting.
        Assert.Equal("hello", Received())
        ' The other commands are posted, so the list is polled until all six arrive. Five clicks
        ' give six messages, each listed as its wParam and lParam.
        Assert.True(Eventually(Function() Listed().Length = 6))
        Assert.Equal({"Message 25 1", "Message 26 1", "Message 12 0", "Message 11 0", "Message 25 0", "Message 26 0"}, Listed())
    End Sub

    <Fact>
    Public Sub ClosingDisconnectsClosesFrmAddrAndSavesSettings()
        Fresh()
        OnUi(Sub() Main.MailingAddrForLabelPrintingToolStripMenuItem.PerformClick())
        Dim address = OnUi(Function() Application.OpenForms.OfType(Of frmAddr).Single())
        ' The list is fetched before closing, because OnUi goes through the main form and cannot
        ' be used once it is closed.
        Dim messages = CType(Logger32("Messages"), ListBox)
        Dim grid = Not OnUi(Function() Main.CheckBox6.Checked)
        Click(Main.CheckBox6)
        OnUi(Sub() Main.Close())
        Assert.True(UiThread.Join(10000))
        ' Fresh emptied the list, so only the disconnect (4) sent on closing is in it.
        Assert.Equal({"Message 4 0"}, messages.Items.Cast(Of String))
        Assert.True(address.IsDisposed)
        ' Reload reads the settings back from storage, which shows the flipped Grid box was saved
        ' on closing.
        Lookup_HamCall.My.MySettings.Default.Reload()
        Assert.Equal(grid, Lookup_HamCall.My.MySettings.Default.CheckedGrid)
    End Sub
End Class
