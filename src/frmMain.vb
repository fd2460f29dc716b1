' Links this form to a running Logger32 window through registered window messages, looks up each
' callsign Logger32 reports, and sends chosen results back to Logger32 as ADIF-tagged text. A
' timer finds the Logger32 window and offers a registered message name. WndProc handles the
' replies, and on acceptance it sets Connected and asks for the handles that later sends rely on.
' Logger32 writes ADIF text into RichTextBox1. Its handler puts the callsign in Label8, and Search
' sends that callsign to the web service. DocumentCompleted parses the reply into the str* fields,
' and ShowData displays them and may auto-send the ADIF built by CreateADIF. Almost every step
' shares the form-level fields below through side effects, so the order of calls matters.
Option Strict Off
Option Explicit On
Imports System.XML
Imports System.IO
Imports System.Text
Imports System.Net.Security
Imports System.Security.Cryptography.X509Certificates
Imports Microsoft.Win32
Imports System.Security.Permissions

Public Class frmMain
#Region "Declarations"
    ''' <summary>
    ''' Set from TextBox2 and TextBox3 at load and by Button1, and placed straight into the lookup
    ''' URL by Search.
    ''' </summary>
    Public password, username As String
    Dim XMLString As String
    ''' <summary>
    ''' Scratch positions reused by every field search in DocumentCompleted and by the CALL tag
    ''' parse in ShowData. A value is only meaningful right after it is set.
    ''' </summary>
    Dim posFrom, posTo As Integer
    Dim lenSessionID As Integer
    Dim idString As String
    Dim callString As String
    Dim bioCallString As String
    Dim lenCall As Integer
    Dim posCall As Integer
    ''' <summary>
    ''' Callsign taken from Logger32's last CALL or APP_QSO_UPDATE message. ShowData compares the
    ''' looked-up callsign against it before it displays results or sends them.
    ''' </summary>
    Dim strCall As String
    Dim lenCallReceived As Integer
    Dim posCallReceived As Integer
    Dim strCallReceived As String
    Dim lenExpDate As Integer
    Dim ExpDateString As String
    Dim strArryDate() As String
    Dim lenFname As Integer
    Dim strFname As String
    Dim lenIOTA As Integer
    Dim strIOTA As String
    Dim lenGrid As Integer
    Dim strGrid As String
    Dim lenCQZ As Integer
    Dim strCQZ As String
    Dim lenITUZ As Integer
    Dim strITUZ As String
    Dim lenState As Integer
    Dim strState As String
    Dim lenCounty As Integer
    Dim strCounty As String
    Dim lenEMAIL As Integer
    Dim strEMAIL As String
    Dim lenQSLMgr As Integer
    Dim strQSLMgr As String
    Dim strBio As String
    Dim lenDXCC As Integer
    Dim strDXCC As String
    Dim lenCountry As Integer
    Dim strCountry As String
    ''' <summary>
    ''' Shared buffer for the outgoing ADIF string. CreateADIF appends to it, so each caller must
    ''' reset it, or overwrite it, before use.
    ''' </summary>
    Dim stemp As String
    Dim flagBio As Boolean
    Dim lenZIP As Integer
    Dim strZIP As String
    Dim lenName As Integer
    Dim strName As String
    Dim lenAddr1 As Integer
    Dim strAddr1 As String
    Dim lenAddr2 As Integer
    Dim strAddr2 As String
    Dim lenAddr3 As Integer
    Dim strAddr3 As String
    ''' <summary>
    ''' Position of "&lt;APP_QSO_UPDATE:" in the last non-"&lt;EOR&gt;" text from Logger32. A
    ''' non-zero value means the current lookup answers an update request. That stops automatic
    ''' sending and the Timer2 clear.
    ''' </summary>
    Dim posCallUpdate As Integer
    Dim strCallUpdate As String
    Dim instring As String
    Dim l As Integer
    Dim ptr, ptr2 As Integer
    Dim junk As String
    Dim callsign, licenseClass As String
    Dim ascii As Integer
    Dim strFirstname As String
    Dim strFullname As String
    Dim strOtherCall As String
    Dim ByteArray() As Byte
    Dim strCity As String
    ''' <summary>
    ''' Multi-line address built after each successful lookup and shown by the mailing-address menu
    ''' item.
    ''' </summary>
    Dim strMailingAddr As String
#End Region
#Region "Main Window Message"
    ''' <summary>
    ''' Every Logger32 reply arrives here as the registered message L32Msg, with a command code in
    ''' WParam and a value in LParam. Messages with any other number pass straight to the base
    ''' class.
    ''' </summary>
    Protected Overrides Sub WndProc(ByRef m As System.Windows.Forms.Message)
        If m.Msg = L32Msg Then
            Select Case m.WParam
                ' A zero LParam means Logger32 rejected this message name. Restarting the timer at
                ' the short rejectRetry interval makes Timer_Tick move on to the next name.
                Case 0    ' successful connection - reply includes Logger32's hWnd
                    Label2.Text = Label2.Text & vbNewLine & "Logger32 replied with " & CInt(m.LParam)
                    If m.LParam = 0 Then  ' connection failed - Logger32 full or running higher version no longer supporting old protocol
                        Connected = False
                        ' try a different message number
                        Timer.Interval = rejectRetry
                        Timer.Enabled = True
                    Else
                        Connected = True
                        Label4.Text = tBuffer ' show which RegisteredWindowsMessage Logger32 uses
                        Label4.BackColor = System.Drawing.Color.LightGreen
                        Label2.Text = "Connected to Logger32 using RegisteredWindowsMessage: " & tBuffer
                        ' All three requests go out only after acceptance, because before then
                        ' L32hWnd and L32Msg are not confirmed.
                        PostMessage(L32hWnd, L32Msg, 2, RichTextBox1.Handle)  ' Tell Logger32 to send data back to my Textbox1
                        PostMessage(L32hWnd, L32Msg, 3, 0&)  ' ask Logger32 for it's WinHandle
                        PostMessage(L32hWnd, L32Msg, 29, 0&)   ' ask Logger32 for the radio in use
                    End If
                Case 1    ' don't expect any of these replies, but no harm in leaving them
                Case 99
                    RadioInUse = "Using Radio " & CInt(m.LParam)
                Case 105   ' Caller ID has been posted to Logger32's Junk box
                    Label3.Text = "Received message 105"
                Case 3     ' Logger32's Text Handle for (2, text) messages
                    ' This handle is the target for every SendMessage that carries ADIF text.
                    ' Until this reply arrives it stays zero, and all text sends are skipped.
                    Logger32TextBoxhWnd = m.LParam
                Case 100, 101    ' not expectimg messages from Logger32, but without this 'case', code
                    ' will be thrown into debug - remember, other applications can also
                    ' access Logger32 and generate messages - however, Logger32 only issues
                    ' messages in response to 'your' command.
                Case 109   'call sign sent by Logger32
                    ' Search reads the callsign from Label8, which RichTextBox1_TextChanged fills
                    ' from the text Logger32 writes into RichTextBox1.
                    Search()
            End Select
        End If
        ' Calling the base handler for every message, including the ones handled above, keeps
        ' normal form behaviour intact.
        MyBase.WndProc(m)
    End Sub
#End Region
#Region "SendText"
    Private Sub Command1_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Command1.Click
        Dim s As String
        s = sndText.Text
        ' The text goes only when there is something to send and Logger32 has already reported its
        ' text handle through reply 3.
        If Len(s) > 0 And Logger32TextBoxhWnd <> 0 Then SendMessage(Logger32TextBoxhWnd, 12, 0&, s)
        ' AppActivate matches the window title "Logger32", so focus returns to Logger32 after each
        ' send.
        AppActivate("Logger32")
    End Sub
#End Region
#Region "Logger32Control buttons"
    Private Sub Command2_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Command2.Click
        ' Command2 posts the command pair 25 and 26 with the value 1. Command5 posts the same pair
        ' with 0.
        PostMessage(L32hWnd, L32Msg, 25, 1)
        PostMessage(L32hWnd, L32Msg, 26, 1)
        AppActivate("Logger32")
    End Sub
    Private Sub Command3_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Command3.Click
        PostMessage(L32hWnd, L32Msg, 12, 0)
        AppActivate("Logger32")
    End Sub
    Private Sub Command4_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Command4.Click
        PostMessage(L32hWnd, L32Msg, 11, 0)
        AppActivate("Logger32")
    End Sub
    Private Sub Command5_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Command5.Click
        PostMessage(L32hWnd, L32Msg, 25, 0)
        PostMessage(L32hWnd, L32Msg, 26, 0)
        AppActivate("Logger32")
    End Sub
#End Region
#Region "Form_Load"
    ''' <summary>
    ''' Starts the Logger32 connection, sets the form size and credentials, and arms Timer1 for one
    ''' deferred Search.
    ''' </summary>
    Private Sub frmMain_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load

        ' do your area-specific initializations - nothing else general purpose follows

        ' do the connection initializations
        GhW = Me.Handle             ' command generated messages tell Logger32's who to talk back to
        Timer.Enabled = False       ' prepare my connect timer
        rejectRetry = 200           ' retry message after 200 msec
        isLogger32There = 5000      ' look for Logger32 every 5 seconds
        ConnectTologger32()        ' go try talking to Logger32

        Me.Height = 295
        Me.Width = 370

        ' The lookup credentials are captured once here. Later edits to the text boxes take effect
        ' only when Button1 is clicked.
        username = TextBox2.Text
        password = TextBox3.Text

        If CheckBox2.Checked = True Then
            Me.WindowState = FormWindowState.Minimized
        End If
        ' Timer1 fires Search once and then disables itself. If Label8 is still empty at that
        ' point, Search only clears the display.
        Timer1.Enabled = True
    End Sub
    ''' <summary>
    ''' The disconnect is sent with SendMessage rather than PostMessage, so Logger32 handles it
    ''' before the form is gone.
    ''' </summary>
    Private Sub frmMain_FormClosed(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.FormClosedEventArgs) Handles MyBase.FormClosed
        ' LAST - disconnect from Logger32
        If Connected Then
            ' otherwise Logger32 has to handle a basically dead message.
            SendMessage(L32hWnd, L32Msg, 4, 0)
        End If

        If Me.WindowState = FormWindowState.Minimized Then Me.WindowState = FormWindowState.Normal
        ' frmAddr is closed as well, so the address window does not outlive the main form.
        frmAddr.Close()
    End Sub
#End Region
#Region "Logger32Connect"
    Private Sub TextBox_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles TextBox.TextChanged
        If TextBox.Text <> vbNullString Then
            ' Keeps the caret at the end, so the newest text stays visible.
            TextBox.SelectionStart = Len(TextBox.Text)
        End If
    End Sub

    ''' <summary>
    ''' Runs in two modes. While the interval equals isLogger32There, each tick looks for the
    ''' Logger32 window. Once the window is found, each later tick (started by a rejection in
    ''' WndProc) advances the message name from "Logger32 1" through "Logger32 5".
    ''' </summary>
    Private Sub Timer_Tick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Timer.Tick
        If Timer.Interval = isLogger32There Then
            ' pass a null class name, window name 'Logger32'
            L32hWnd = FindWindow(vbNullString, "Logger32")
            ' Returning here skips the shutdown at the end, so the timer keeps polling at the same
            ' interval until Logger32 appears.
            If L32hWnd = 0 Then
                ' logger32 not present
                Exit Sub
            End If
            Me.Text = "Found Logger32 "
            Timer.Enabled = False

            ' tBuffer holds the name in use, because WndProc shows it once Logger32 accepts.
            L32Msg = RegisterWindowMessage("Logger32 1")
            tBuffer = "Logger32 1"
            PostMessage(L32hWnd, L32Msg, 1, GhW)
        ElseIf L32Msg = RegisterWindowMessage("Logger32 1") Then
            tBuffer = "Logger32 2"
            L32Msg = RegisterWindowMessage("Logger32 2")
            PostMessage(L32hWnd, L32Msg, 1, GhW)
            Label2.Text = "Attempting connection with Logger32 2"
        ElseIf L32Msg = RegisterWindowMessage("Logger32 2") Then
            tBuffer = "Logger32 3"
            L32Msg = RegisterWindowMessage("Logger32 3")
            PostMessage(L32hWnd, L32Msg, 1, GhW)
            Label2.Text = "Attempting connection with Logger32 3"
        ElseIf L32Msg = RegisterWindowMessage("Logger32 3") Then
            tBuffer = "Logger32 4"
            L32Msg = RegisterWindowMessage("Logger32 4")
            PostMessage(L32hWnd, L32Msg, 1, GhW)
            Label2.Text = "Attempting connection with Logger32 4"
        ElseIf L32Msg = RegisterWindowMessage("Logger32 4") Then
            tBuffer = "Logger32 5"
            L32Msg = RegisterWindowMessage("Logger32 5")
            PostMessage(L32hWnd, L32Msg, 1, GhW)
            Label2.Text = "Attempting connection with Logger32 5"
        ElseIf L32Msg = RegisterWindowMessage("Logger32 5") Then
            ' Give up - too busy
            Timer.Enabled = False
            MsgBox("Unable to connect to Logger32.  I tried 5 different registered messages and all were rejected", 0, "Too busy")
            Me.Text = "Connection failed.  Too busy"
            Label2.Text = "Failed to connect to Logger32"
        End If
        ' Every path that gets this far stops the timer. A further retry happens only if WndProc
        ' sees another rejection and turns it back on.
        Timer.Enabled = False          ' turn off unsxuccessful attempt to connect with Logger32


    End Sub

#End Region
#Region "Search"
    ''' <summary>
    ''' Clear runs first, so a lookup that fails or returns nothing never leaves the previous
    ''' callsign's details on screen. Label8 is not cleared, because it is the callsign being looked
    ''' up.
    ''' </summary>
    Private Sub Search()
        Clear()
        If Label8.Text = "" Then Exit Sub

        callString = Label8.Text

        ' Use to get result file directly
        WebBrowser1.Navigate(My.Settings.HamCallUrl + "?username=" + username + "&password=" + password + "&rawlookup=1&callsign=" + callString + "&PROGRAM=Logger32")
    End Sub
#End Region
#Region "WebBrowser1_DocumentCompleted"
    ''' <summary>
    ''' Takes the service reply as the page body text and parses it into the str* fields. On success
    ''' it hands off to ShowData.
    ''' </summary>
    Private Sub WebBrowser1_DocumentCompleted(sender As Object, e As WebBrowserDocumentCompletedEventArgs) Handles WebBrowser1.DocumentCompleted
        TextBox1.Text = WebBrowser1.Document.Body.InnerHtml
        instring = TextBox1.Text

        ' On "NOT FOUND" the fields stay as Clear left them, and ShowData is not called.
        If InStr(instring, "NOT FOUND") <> 0 Then
            Label11.Text = "Callsign not found"
            Exit Sub
        End If

        'Check for ERROR
        If InStr(instring, "ERROR") <> 0 Then
            Label5.Text = "ID or PW error"
            Label5.BackColor = System.Drawing.Color.Orange
        Else
            Label5.BackColor = System.Drawing.Color.LightGreen

            '1st letter found next time around
            ascii = 181
            ' Each field starts after a marker character with a fixed code and ends at the first
            ' of the next ten codes that occurs in the text. A field whose marker is absent keeps
            ' the empty value from Clear. The end search scans the whole string from its start, so
            ' it relies on end markers appearing after the start marker.
            posFrom = InStr(instring, Chr(ascii))
            If posFrom <> 0 Then
                For i = 1 To 10
                    posTo = InStr(instring, Chr(ascii + i))
                    If posTo <> 0 Then
                        ' The field lies strictly between the two markers. Example: start marker
                        ' at position 10 and end marker at position 15 give Mid(instring, 11, 4),
                        ' which is the four characters in between.
                        strCallReceived = Mid(instring, posFrom + 1, posTo - posFrom - 1)
                        Exit For
                    End If
                Next i
            End If

            '2nd letter found next time around
            ascii = 184
            posFrom = InStr(instring, Chr(ascii))
            If posFrom <> 0 Then
                For i = 1 To 10
                    posTo = InStr(instring, Chr(ascii + i))
                    If posTo <> 0 Then
                        strFirstname = Mid(instring, posFrom + 1, posTo - posFrom - 1)
                        Exit For
                    End If
                Next i
            End If

            '3rd letter found next time around
            ascii = 186
            posFrom = InStr(instring, Chr(ascii))
            If posFrom <> 0 Then
                For i = 1 To 10
                    posTo = InStr(instring, Chr(ascii + i))
                    If posTo <> 0 Then
                        strFullname = Mid(instring, posFrom + 1, posTo - posFrom - 1)
                        Exit For
                    End If
                Next i
            End If

            '4th letter found next time around
            ascii = 188
            posFrom = InStr(instring, Chr(ascii))
            If posFrom <> 0 Then
                For i = 1 To 10
                    posTo = InStr(instring, Chr(ascii + i))
                    If posTo <> 0 Then
                        strAddr1 = Mid(instring, posFrom + 1, posTo - posFrom - 1)
                        Exit For
                    End If
                Next i
            End If

            '5th letter found next time around
            ascii = 189
            posFrom = InStr(instring, Chr(ascii))
            If posFrom <> 0 Then
                For i = 1 To 10
                    posTo = InStr(instring, Chr(ascii + i))
                    If posTo <> 0 Then
                        strCountry = Mid(instring, posFrom + 1, posTo - posFrom - 1)
                        Exit For
                    End If
                Next i
            End If

            '6th letter found next time around
            ascii = 191
            posFrom = InStr(instring, Chr(ascii))
            If posFrom <> 0 Then
                For i = 1 To 10
                    posTo = InStr(instring, Chr(ascii + i))
                    If posTo <> 0 Then
                        strCity = Mid(instring, posFrom + 1, posTo - posFrom - 1)
                        Exit For
                    End If
                Next i
            End If


            '7th letter found next time around
            ascii = 192
            posFrom = InStr(instring, Chr(ascii))
            If posFrom <> 0 Then
                For i = 1 To 10
                    posTo = InStr(instring, Chr(ascii + i))
                    If posTo <> 0 Then
                        strState = Mid(instring, posFrom + 1, posTo - posFrom - 1)
                        Exit For
                    End If
                Next i
            End If


            '8th letter found next time around
            ascii = 193
            posFrom = InStr(instring, Chr(ascii))
            If posFrom <> 0 Then
                For i = 1 To 10
                    posTo = InStr(instring, Chr(ascii + i))
                    If posTo <> 0 Then
                        strZIP = Mid(instring, posFrom + 1, posTo - posFrom - 1)
                        Exit For
                    End If
                Next i
            End If

            '9th letter found next time around
            ascii = 198
            posFrom = InStr(instring, Chr(ascii))
            If posFrom <> 0 Then
                For i = 1 To 10
                    posTo = InStr(instring, Chr(ascii + i))
                    If posTo <> 0 Then
                        strCounty = Mid(instring, posFrom + 1, posTo - posFrom - 1)
                        Exit For
                    End If
                Next i
            End If

            '10th letter found next time around
            ascii = 202
            posFrom = InStr(instring, Chr(ascii))
            If posFrom <> 0 Then
                For i = 1 To 10
                    posTo = InStr(instring, Chr(ascii + i))
                    If posTo <> 0 Then
                        strGrid = Mid(instring, posFrom + 1, posTo - posFrom - 1)
                        Exit For
                    End If
                Next i
            End If

            '11th letter found next time around
            ascii = 204
            posFrom = InStr(instring, Chr(ascii))
            If posFrom <> 0 Then
                For i = 1 To 10
                    posTo = InStr(instring, Chr(ascii + i))
                    If posTo <> 0 Then
                        strOtherCall = Mid(instring, posFrom + 1, posTo - posFrom - 1)
                        Exit For
                    End If
                Next i
            End If

            '12th letter found next time around
            ascii = 208
            posFrom = InStr(instring, Chr(ascii))
            If posFrom <> 0 Then
                For i = 1 To 10
                    posTo = InStr(instring, Chr(ascii + i))
                    If posTo <> 0 Then
                        strQSLMgr = Mid(instring, posFrom + 1, posTo - posFrom - 1)
                        Exit For
                    End If
                Next i
            End If

            '1st letter found next time around
            ascii = 218
            posFrom = InStr(instring, Chr(ascii))
            If posFrom <> 0 Then
                ' IOTA has no end marker. Exactly six characters are taken after it, which fits a
                ' reference such as "NA-210".
                strIOTA = Mid(instring, posFrom + 1, 6)
            Else
                strIOTA = ""
            End If

            If Label8.Text = "" Then Exit Sub

            ' For USA entries the full name gains the first name in front. This happens before the
            ' mailing address is built, so the address uses the combined name.
            If strCountry = "USA" Then
                strFullname = strFirstname & " " & strFullname
            End If
            ' Address layout is: name and callsign, street, city, state and ZIP, then country. Any
            ' field that was not found leaves an empty segment.
            strMailingAddr = strFullname & "  " & Label8.Text & vbNewLine & strAddr1 & vbNewLine & strCity & vbNewLine & strState & " " & strZIP & vbNewLine & strCountry

            ShowData()
        End If


    End Sub
#End Region
#Region "ShowData"
    ''' <summary>
    ''' Copies the parsed fields into the labels that CreateADIF and the click handlers read. It
    ''' then confirms that the reply matches the requested callsign and either waits for Button2 or
    ''' sends the ADIF automatically.
    ''' </summary>
    Private Sub ShowData()

        ' USA records show the first name, plus state and county in Label20 and Label22, which
        ' CreateADIF can send. Other records show the full name and put the state only in Label24,
        ' which no ADIF builder here reads.
        If strCountry = "USA" Then
            Label10.Text = strFirstname
            Label9.Text = strFirstname
            Label20.Text = strState
            Label22.Text = strCounty
            Label24.Text = ""
        Else
            Label10.Text = strFullname
            Label9.Text = strFullname
            Label20.Text = ""
            Label22.Text = ""
            Label24.Text = strState
        End If
        Label12.Text = strIOTA
        Label14.Text = strGrid
        Label26.Text = strOtherCall
        Label31.Text = strQSLMgr
        Label35.Text = strCountry
        Label27.Text = strCity


        If InStr(TextBox1.Text, "<CALL:") <> 0 Then
            posFrom = InStr(TextBox1.Text, "<CALL:")

            ' The ADIF length may have one or two digits. Example: "<CALL:5>K1ABC" has ">" at
            ' posFrom+7 and the callsign starting at posFrom+8. "<CALL:10>" has ">" at posFrom+8
            ' and data starting at posFrom+9.
            If Mid(TextBox1.Text, posFrom + 7, 1) = ">" Then
                lenCallReceived = Val(Mid(TextBox1.Text, posFrom + 6, 1))
                strCallReceived = Mid(TextBox1.Text, posFrom + 8, lenCallReceived)
            Else
                lenCallReceived = Val(Mid(TextBox1.Text, posFrom + 6, 2))
                strCallReceived = Mid(TextBox1.Text, posFrom + 9, lenCallReceived)
            End If

            'Prevent band sweep or old call from getting in the log when not found
            If strCall <> UCase(strCallReceived) Then
                Label11.Text = "Callsign Not found"
                Button2.BackColor = System.Drawing.Color.Maroon
                Exit Sub
            End If
        End If

        ' For an update request Button2 turns green, and the user decides when to send.
        If posCallUpdate <> 0 Then
            Button2.BackColor = System.Drawing.Color.LightGreen
        Else
            Button2.BackColor = System.Drawing.Color.Maroon
            stemp = ""
            ' Automatic sending needs the auto-send box, a live connection, and a lookup that did
            ' not end in "Callsign not found".
            If CheckBox1.Checked = True And Connected = True And Label11.Text <> "Callsign not found" Then
                CreateADIF()
                ' A text of exactly "<EOR>" is skipped, so nothing is sent between records.
                If Len(stemp) > 0 And Logger32TextBoxhWnd <> 0 And RichTextBox1.Text <> "<EOR>" Then SendMessage(Logger32TextBoxhWnd, 12, 0&, stemp)
                AppActivate("Logger32")
            End If
        End If
    End Sub
#End Region
#Region "CreateADIF"
    ''' <summary>
    ''' Appends one ADIF field, in the form &lt;TAG:length&gt;value, for each ticked checkbox whose
    ''' label is not empty. Str puts a leading space before positive numbers, so "John" becomes
    ''' "&lt;NAME: 4&gt;John". NAME assigns rather than appends, while the other fields rely on the
    ''' caller emptying stemp first.
    ''' </summary>
    Private Sub CreateADIF()
        If CheckBox10.Checked = True And Label9.Text <> "" Then
            stemp = "<NAME:" & Str(Len(Label9.Text)) & ">" & Label9.Text
        End If
        If CheckBox7.Checked = True And Label20.Text <> "" Then
            stemp = stemp & "<STATE:" & Str(Len(Label20.Text)) & ">" & Label20.Text
        End If
        If CheckBox8.Checked = True And Label22.Text <> "" Then
            stemp = stemp & "<CNTY:" & Str(Len(Label22.Text)) & ">" & Label22.Text
        End If
        If CheckBox5.Checked = True And Label12.Text <> "" Then
            stemp = stemp & "<IOTA:" & Str(Len(Label12.Text)) & ">" & Label12.Text
        End If
        If CheckBox6.Checked = True And Label14.Text <> "" Then
            stemp = stemp & "<GRIDSQUARE:" & Str(Len(Label14.Text)) & ">" & Label14.Text
        End If
        If CheckBox9.Checked = True And Label27.Text <> "" Then
            stemp = stemp & "<QTH:" & Str(Len(Label27.Text)) & ">" & Label27.Text
        End If
    End Sub
#End Region
#Region "RichTextBox1_TextChanged"
    ''' <summary>
    ''' Logger32 writes ADIF text into this box after WndProc gives it the handle. This handler
    ''' pulls out the callsign and tracks whether the text is an update request.
    ''' </summary>
    Private Sub RichTextBox1_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles RichTextBox1.TextChanged

        If RichTextBox1.Text <> vbNullString Then
            RichTextBox1.SelectionStart = Len(RichTextBox1.Text)

            If RichTextBox1.Text = "<EOR>" Then
                ' The "<EOR>" check comes before posCallUpdate is recomputed, so the flag still
                ' describes the previous message. After an ordinary call, Timer2 clears the
                ' display. After an update, the display is kept.
                If posCallUpdate <> 0 Then Exit Sub
                Timer2.Enabled = True
                Exit Sub
            End If

            posCall = InStr(RichTextBox1.Text, "<CALL:")
            posCallUpdate = InStr(RichTextBox1.Text, "<APP_QSO_UPDATE:")
            If posCall <> 0 Then
                Button2.BackColor = System.Drawing.Color.Maroon
                ' The callsign is read only when the tag opens the text. Length parsing follows
                ' the same one-or-two-digit rule as ShowData. Example: "<CALL:5>" puts the data at
                ' position 9, and "<CALL:12>" puts it at position 10.
                If Mid(RichTextBox1.Text, 1, 6) = "<CALL:" Then
                    If Mid(RichTextBox1.Text, 8, 1) = ">" Then
                        lenCall = Val(Mid(RichTextBox1.Text, 7, 1))
                        posCall = 9
                        strCall = Mid(RichTextBox1.Text, posCall, lenCall)
                    Else
                        lenCall = Val(Mid(RichTextBox1.Text, 7, 2))
                        posCall = 10
                        strCall = Mid(RichTextBox1.Text, posCall, lenCall)
                    End If
                    ' For an ordinary CALL message no search starts here. The lookup waits for
                    ' message 109 in WndProc.
                    Label8.Text = strCall
                End If
            ElseIf posCallUpdate <> 0 Then
                ' Show <APP_QSO_UPDATE messages
                If Mid(RichTextBox1.Text, 1, 16) = "<APP_QSO_UPDATE:" Then
                    ' The prefix is 16 characters long. In the sample below, "21" fills positions
                    ' 17 and 18, ">" is at 19, and the callsign begins at position 20.
                    If Mid(RichTextBox1.Text, 18, 1) = ">" Then
                        lenCall = Val(Mid(RichTextBox1.Text, 17, 1))
                        posCall = 19
                        strCall = Mid(RichTextBox1.Text, posCall, lenCall)
                    Else
                        lenCall = Val(Mid(RichTextBox1.Text, 17, 2))
                        posCall = 20
                        strCall = Mid(RichTextBox1.Text, posCall, lenCall)
                    End If
                    Label8.Text = strCall
                End If


                '<APP_QSO_UPDATE:21>
                '<APP_OVERWRITE:1>1<IOTA:6>NA-210
                '<EOR>
                Search()
                ' Update requests start the lookup at once and bring the form into view, so the
                ' user can confirm with Button2.
                If Me.WindowState = FormWindowState.Minimized Then Me.WindowState = FormWindowState.Normal
            End If
        End If

    End Sub
#End Region
#Region "Clear"
    ''' <summary>
    ''' Resets every displayed result and parsed field to empty. Label8 is left alone, so Search can
    ''' still read the callsign; Timer2 and Label8_Click clear it themselves.
    ''' </summary>
    Private Sub Clear()
        Label9.Text = ""
        Label11.Text = ""
        Label12.Text = ""
        Label14.Text = ""
        Label20.Text = ""
        Label22.Text = ""
        Label24.Text = ""
        Label26.Text = ""
        Label27.Text = ""
        Label31.Text = ""
        Label35.Text = ""
        Label6.BackColor = System.Drawing.Color.Brown
        flagBio = False
        strName = ""
        strAddr1 = ""
        strAddr2 = ""
        strZIP = ""
        strFirstname = ""
        strFullname = ""
        strCountry = ""
        strState = ""
        strCounty = ""
        strIOTA = ""
        strGrid = ""
        strQSLMgr = ""
        strOtherCall = ""
        strCity = ""

    End Sub
#End Region
#Region "Produce Individual ADIF Messages"
    ''' <summary>
    ''' Each label click sends just that one field to Logger32 as a single ADIF tag, for example
    ''' "&lt;IOTA: 6&gt;NA-210". An empty label or no connection sends nothing.
    ''' </summary>
    Private Sub Label12_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label12.Click
        If Label12.Text = "" Then Exit Sub
        If Not Connected Then Exit Sub
        stemp = "<IOTA:" & Str(Len(Label12.Text)) & ">" & Label12.Text
        If Len(stemp) > 0 And Logger32TextBoxhWnd <> 0 Then SendMessage(Logger32TextBoxhWnd, 12, 0&, stemp)
        AppActivate("Logger32")
    End Sub

    Private Sub Label14_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label14.Click
        If Label14.Text = "" Then Exit Sub
        If Not Connected Then Exit Sub
        stemp = "<GRIDSQUARE:" & Str(Len(Label14.Text)) & ">" & Label14.Text
        If Len(stemp) > 0 And Logger32TextBoxhWnd <> 0 Then SendMessage(Logger32TextBoxhWnd, 12, 0&, stemp)
        AppActivate("Logger32")
    End Sub

    Private Sub Label20_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label20.Click
        If Label20.Text = "" Then Exit Sub
        If Not Connected Then Exit Sub
        stemp = "<STATE:" & Str(Len(Label20.Text)) & ">" & Label20.Text
        If Len(stemp) > 0 And Logger32TextBoxhWnd <> 0 Then SendMessage(Logger32TextBoxhWnd, 12, 0&, stemp)
        AppActivate("Logger32")
    End Sub

    Private Sub Label22_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label22.Click
        If Label22.Text = "" Then Exit Sub
        If Not Connected Then Exit Sub
        stemp = "<CNTY:" & Str(Len(Label22.Text)) & ">" & Label22.Text
        If Len(stemp) > 0 And Logger32TextBoxhWnd <> 0 Then SendMessage(Logger32TextBoxhWnd, 12, 0&, stemp)
        AppActivate("Logger32")
    End Sub

    Private Sub Label9_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label9.Click
        If Label9.Text = "" Then Exit Sub
        If Not Connected Then Exit Sub
        stemp = "<NAME:" & Str(Len(Label9.Text)) & ">" & Label9.Text
        If Len(stemp) > 0 And Logger32TextBoxhWnd <> 0 Then SendMessage(Logger32TextBoxhWnd, 12, 0&, stemp)
        AppActivate("Logger32")
    End Sub
#End Region
    ''' <summary>
    ''' Shows the address for the current callsign and also copies it to the clipboard when it is
    ''' not empty.
    ''' </summary>
    Private Sub MailingAddrForLabelPrintingToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles MailingAddrForLabelPrintingToolStripMenuItem.Click
        frmAddr.Text = "Mailing addr for " & Label8.Text
        frmAddr.TextBox1.Text = strMailingAddr
        frmAddr.Show()
        If frmAddr.TextBox1.Text <> "" Then Clipboard.SetText(frmAddr.TextBox1.Text)
    End Sub

    Private Sub Timer1_Tick(sender As Object, e As EventArgs) Handles Timer1.Tick
        Search()
        Timer1.Enabled = False
    End Sub

    ''' <summary>
    ''' A right-click on Label7 opens the context menu, positioned at offset 50,10 relative to
    ''' Label20.
    ''' </summary>
    Private Sub Label7_MouseDown(sender As Object, e As MouseEventArgs) Handles Label7.MouseDown
        Select Case e.Button
            Case MouseButtons.Right
                ' Display the ContextMenuStrip1.
                Dim Point As New Point(50, 10)
                ContextMenuStrip1.Show(Label20, Point)
        End Select
    End Sub

    ''' <summary>
    ''' One-shot: clears the display and the callsign after an ordinary record ends, or after
    ''' Button2 sends, then stops itself.
    ''' </summary>
    Private Sub Timer2_Tick(sender As Object, e As EventArgs) Handles Timer2.Tick
        Clear()
        Label8.Text = ""
        Timer2.Enabled = False
    End Sub

    ''' <summary>
    ''' Applies edited credentials to later lookups and shrinks the form back to its normal height.
    ''' </summary>
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        username = TextBox2.Text
        password = TextBox3.Text
        Me.Height = 295
    End Sub

    ''' <summary>
    ''' Wraps the ticked fields in an APP_QSO_UPDATE record. CheckBox3 sets the APP_OVERWRITE value
    ''' to 1 or 0. The string is never empty, so the length test only matters together with the
    ''' text-handle check.
    ''' </summary>
    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        'Build full adif message
        stemp = ""
        CreateADIF()
        If CheckBox3.Checked = True Then
            stemp = "<APP_QSO_UPDATE:0><APP_OVERWRITE:1>1" & stemp & "<EOR>"
        Else
            stemp = "<APP_QSO_UPDATE:0><APP_OVERWRITE:1>0" & stemp & "<EOR>"
        End If
        If Len(stemp) > 0 And Logger32TextBoxhWnd <> 0 Then SendMessage(Logger32TextBoxhWnd, 12, 0&, stemp)
        AppActivate("Logger32")
        ' Timer2 clears the form once the update has gone out.
        Timer2.Enabled = True
        Button2.BackColor = System.Drawing.Color.Maroon
    End Sub

    ''' <summary>
    ''' Clicking the callsign resets the display by hand, and the maroon button shows nothing is
    ''' waiting to be sent.
    ''' </summary>
    Private Sub Label8_Click(sender As Object, e As EventArgs) Handles Label8.Click
        Clear()
        Label8.Text = ""
        Button2.BackColor = System.Drawing.Color.Maroon
    End Sub

    ''' <summary>
    ''' Enlarges the form to 500 pixels high to show the extra controls.
    ''' </summary>
    Private Sub SetupQRZcomToolStripMenuItem_Click(sender As Object, e As EventArgs)
        Me.Height = 500
    End Sub

    Private Sub ToolStripMenuItem1_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem1.Click
        Me.Height = 370
    End Sub

    ''' <summary>
    ''' Sends the city as a single QTH field, with the same guards as the other label handlers.
    ''' </summary>
    Private Sub Label27_Click(sender As Object, e As EventArgs) Handles Label27.Click
        If Label27.Text = "" Then Exit Sub
        If Not Connected Then Exit Sub
        stemp = "<QTH:" & Str(Len(Label27.Text)) & ">" & Label27.Text
        If Len(stemp) > 0 And Logger32TextBoxhWnd <> 0 Then SendMessage(Logger32TextBoxhWnd, 12, 0&, stemp)
        AppActivate("Logger32")
    End Sub

    Public Sub New()
        MyBase.New()
        'This call is required by the Windows Form Designer.
        InitializeComponent()
    End Sub
End Class
