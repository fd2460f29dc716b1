<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class frmMain
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
        Try
            If Disposing Then
                If Not components Is Nothing Then
                    components.Dispose()
                End If
            End If
        Finally
            MyBase.Dispose(Disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        components = New System.ComponentModel.Container()
        Label2 = New System.Windows.Forms.Label()
        TextBox = New System.Windows.Forms.TextBox()
        Label1 = New System.Windows.Forms.Label()
        sndText = New System.Windows.Forms.TextBox()
        Label3 = New System.Windows.Forms.Label()
        Command1 = New System.Windows.Forms.Button()
        Timer = New System.Windows.Forms.Timer(components)
        Command4 = New System.Windows.Forms.Button()
        Command3 = New System.Windows.Forms.Button()
        Command2 = New System.Windows.Forms.Button()
        Command5 = New System.Windows.Forms.Button()
        WebBrowser1 = New System.Windows.Forms.WebBrowser()
        TextBox1 = New System.Windows.Forms.TextBox()
        Label4 = New System.Windows.Forms.Label()
        Label5 = New System.Windows.Forms.Label()
        Label6 = New System.Windows.Forms.Label()
        Label7 = New System.Windows.Forms.Label()
        ContextMenuStrip1 = New System.Windows.Forms.ContextMenuStrip(components)
        ToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        MailingAddrForLabelPrintingToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        LookupQRZXMLVer330ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Label8 = New System.Windows.Forms.Label()
        RichTextBox1 = New System.Windows.Forms.RichTextBox()
        Label10 = New System.Windows.Forms.Label()
        Label12 = New System.Windows.Forms.Label()
        Label14 = New System.Windows.Forms.Label()
        Label20 = New System.Windows.Forms.Label()
        Label22 = New System.Windows.Forms.Label()
        Label30 = New System.Windows.Forms.Label()
        Label31 = New System.Windows.Forms.Label()
        Label34 = New System.Windows.Forms.Label()
        Label35 = New System.Windows.Forms.Label()
        Timer1 = New System.Windows.Forms.Timer(components)
        Timer2 = New System.Windows.Forms.Timer(components)
        Button1 = New System.Windows.Forms.Button()
        Label36 = New System.Windows.Forms.Label()
        Label37 = New System.Windows.Forms.Label()
        Button2 = New System.Windows.Forms.Button()
        TextBox4 = New System.Windows.Forms.TextBox()
        Label23 = New System.Windows.Forms.Label()
        Label24 = New System.Windows.Forms.Label()
        Label25 = New System.Windows.Forms.Label()
        Label26 = New System.Windows.Forms.Label()
        TextBox5 = New System.Windows.Forms.TextBox()
        CheckBox9 = New System.Windows.Forms.CheckBox()
        Label27 = New System.Windows.Forms.Label()
        CheckBox10 = New System.Windows.Forms.CheckBox()
        CheckBox8 = New System.Windows.Forms.CheckBox()
        CheckBox7 = New System.Windows.Forms.CheckBox()
        CheckBox6 = New System.Windows.Forms.CheckBox()
        CheckBox5 = New System.Windows.Forms.CheckBox()
        CheckBox3 = New System.Windows.Forms.CheckBox()
        TextBox3 = New System.Windows.Forms.TextBox()
        TextBox2 = New System.Windows.Forms.TextBox()
        CheckBox2 = New System.Windows.Forms.CheckBox()
        CheckBox1 = New System.Windows.Forms.CheckBox()
        Label9 = New System.Windows.Forms.Label()
        Label11 = New System.Windows.Forms.Label()
        ContextMenuStrip1.SuspendLayout()
        SuspendLayout()
        ' 
        ' Label2
        ' 
        Label2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Label2.Location = New System.Drawing.Point(433, 12)
        Label2.Name = "Label2"
        Label2.Size = New System.Drawing.Size(388, 61)
        Label2.TabIndex = 0
        Label2.Text = "Connection status ..."
        Label2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        ' 
        ' TextBox
        ' 
        TextBox.Location = New System.Drawing.Point(451, 329)
        TextBox.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        TextBox.Multiline = True
        TextBox.Name = "TextBox"
        TextBox.Size = New System.Drawing.Size(388, 54)
        TextBox.TabIndex = 1
        ' 
        ' Label1
        ' 
        Label1.AutoSize = True
        Label1.Location = New System.Drawing.Point(508, 73)
        Label1.Name = "Label1"
        Label1.Size = New System.Drawing.Size(185, 15)
        Label1.TabIndex = 2
        Label1.Text = "This text received from Logger32"
        ' 
        ' sndText
        ' 
        sndText.Location = New System.Drawing.Point(492, 180)
        sndText.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        sndText.Name = "sndText"
        sndText.Size = New System.Drawing.Size(329, 21)
        sndText.TabIndex = 3
        ' 
        ' Label3
        ' 
        Label3.AutoSize = True
        Label3.Location = New System.Drawing.Point(565, 161)
        Label3.Name = "Label3"
        Label3.Size = New System.Drawing.Size(148, 15)
        Label3.TabIndex = 4
        Label3.Text = "This text sent to Logger32"
        ' 
        ' Command1
        ' 
        Command1.Location = New System.Drawing.Point(433, 177)
        Command1.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Command1.Name = "Command1"
        Command1.Size = New System.Drawing.Size(51, 26)
        Command1.TabIndex = 5
        Command1.Text = "Send"
        Command1.UseVisualStyleBackColor = True
        ' 
        ' Command4
        ' 
        Command4.Location = New System.Drawing.Point(451, 261)
        Command4.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Command4.Name = "Command4"
        Command4.Size = New System.Drawing.Size(191, 26)
        Command4.TabIndex = 9
        Command4.Text = "L32 Release Radio Control"
        Command4.UseVisualStyleBackColor = True
        ' 
        ' Command3
        ' 
        Command3.Location = New System.Drawing.Point(662, 261)
        Command3.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Command3.Name = "Command3"
        Command3.Size = New System.Drawing.Size(190, 26)
        Command3.TabIndex = 10
        Command3.Text = "L32 Assume Radio Control"
        Command3.UseVisualStyleBackColor = True
        ' 
        ' Command2
        ' 
        Command2.Location = New System.Drawing.Point(451, 295)
        Command2.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Command2.Name = "Command2"
        Command2.Size = New System.Drawing.Size(191, 26)
        Command2.TabIndex = 11
        Command2.Text = "Send message 25 and 26 ON"
        Command2.UseVisualStyleBackColor = True
        ' 
        ' Command5
        ' 
        Command5.Location = New System.Drawing.Point(661, 295)
        Command5.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Command5.Name = "Command5"
        Command5.Size = New System.Drawing.Size(191, 26)
        Command5.TabIndex = 12
        Command5.Text = "Send message 25 and 26 OFF"
        Command5.UseVisualStyleBackColor = True
        ' 
        ' WebBrowser1
        ' 
        WebBrowser1.Location = New System.Drawing.Point(7, 401)
        WebBrowser1.MinimumSize = New System.Drawing.Size(20, 20)
        WebBrowser1.Name = "WebBrowser1"
        WebBrowser1.Size = New System.Drawing.Size(344, 70)
        WebBrowser1.TabIndex = 14
        ' 
        ' TextBox1
        ' 
        TextBox1.Location = New System.Drawing.Point(10, 477)
        TextBox1.Multiline = True
        TextBox1.Name = "TextBox1"
        TextBox1.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        TextBox1.Size = New System.Drawing.Size(339, 103)
        TextBox1.TabIndex = 16
        ' 
        ' Label4
        ' 
        Label4.BackColor = System.Drawing.Color.Maroon
        Label4.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Label4.Location = New System.Drawing.Point(7, 231)
        Label4.Name = "Label4"
        Label4.Size = New System.Drawing.Size(80, 21)
        Label4.TabIndex = 18
        Label4.Text = "Logger32"
        Label4.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        ' 
        ' Label5
        ' 
        Label5.BackColor = System.Drawing.Color.Maroon
        Label5.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Label5.Location = New System.Drawing.Point(86, 231)
        Label5.Name = "Label5"
        Label5.Size = New System.Drawing.Size(138, 21)
        Label5.TabIndex = 19
        Label5.Text = "HamCall"
        Label5.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        ' 
        ' Label6
        ' 
        Label6.BackColor = System.Drawing.Color.Maroon
        Label6.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Label6.Location = New System.Drawing.Point(222, 231)
        Label6.Name = "Label6"
        Label6.Size = New System.Drawing.Size(75, 21)
        Label6.TabIndex = 21
        Label6.Text = "Biography"
        Label6.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        ' 
        ' Label7
        ' 
        Label7.BackColor = System.Drawing.Color.FromArgb(CByte(192), CByte(192), CByte(255))
        Label7.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Label7.Location = New System.Drawing.Point(296, 231)
        Label7.Name = "Label7"
        Label7.Size = New System.Drawing.Size(50, 21)
        Label7.TabIndex = 22
        Label7.Text = "Menu"
        Label7.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        ' 
        ' ContextMenuStrip1
        ' 
        ContextMenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {ToolStripMenuItem1, MailingAddrForLabelPrintingToolStripMenuItem, LookupQRZXMLVer330ToolStripMenuItem})
        ContextMenuStrip1.Name = "ContextMenuStrip1"
        ContextMenuStrip1.Size = New System.Drawing.Size(266, 70)
        ' 
        ' ToolStripMenuItem1
        ' 
        ToolStripMenuItem1.Name = "ToolStripMenuItem1"
        ToolStripMenuItem1.Size = New System.Drawing.Size(265, 22)
        ToolStripMenuItem1.Text = "Setup HamCall"
        ' 
        ' MailingAddrForLabelPrintingToolStripMenuItem
        ' 
        MailingAddrForLabelPrintingToolStripMenuItem.Name = "MailingAddrForLabelPrintingToolStripMenuItem"
        MailingAddrForLabelPrintingToolStripMenuItem.Size = New System.Drawing.Size(265, 22)
        MailingAddrForLabelPrintingToolStripMenuItem.Text = "Show mailing addr for label printing"
        ' 
        ' LookupQRZXMLVer330ToolStripMenuItem
        ' 
        LookupQRZXMLVer330ToolStripMenuItem.Name = "LookupQRZXMLVer330ToolStripMenuItem"
        LookupQRZXMLVer330ToolStripMenuItem.Size = New System.Drawing.Size(265, 22)
        LookupQRZXMLVer330ToolStripMenuItem.Text = "Lookup_HamCall ver2.02"
        ' 
        ' Label8
        ' 
        Label8.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Label8.Font = New System.Drawing.Font("Arial", 9.75F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CByte(0))
        Label8.Location = New System.Drawing.Point(7, 5)
        Label8.Name = "Label8"
        Label8.Size = New System.Drawing.Size(142, 24)
        Label8.TabIndex = 23
        Label8.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        ' 
        ' RichTextBox1
        ' 
        RichTextBox1.Location = New System.Drawing.Point(433, 88)
        RichTextBox1.Name = "RichTextBox1"
        RichTextBox1.ScrollBars = System.Windows.Forms.RichTextBoxScrollBars.Vertical
        RichTextBox1.Size = New System.Drawing.Size(382, 60)
        RichTextBox1.TabIndex = 24
        RichTextBox1.Text = ""
        ' 
        ' Label10
        ' 
        Label10.BackColor = System.Drawing.Color.FromArgb(CByte(255), CByte(192), CByte(192))
        Label10.Location = New System.Drawing.Point(14, 346)
        Label10.MaximumSize = New System.Drawing.Size(200, 0)
        Label10.Name = "Label10"
        Label10.Size = New System.Drawing.Size(149, 0)
        Label10.TabIndex = 26
        ' 
        ' Label12
        ' 
        Label12.BackColor = System.Drawing.Color.FromArgb(CByte(255), CByte(192), CByte(192))
        Label12.Location = New System.Drawing.Point(57, 55)
        Label12.Name = "Label12"
        Label12.Size = New System.Drawing.Size(58, 15)
        Label12.TabIndex = 28
        Label12.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        ' 
        ' Label14
        ' 
        Label14.BackColor = System.Drawing.Color.FromArgb(CByte(255), CByte(192), CByte(192))
        Label14.Location = New System.Drawing.Point(176, 56)
        Label14.Name = "Label14"
        Label14.Size = New System.Drawing.Size(60, 15)
        Label14.TabIndex = 30
        Label14.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        ' 
        ' Label20
        ' 
        Label20.BackColor = System.Drawing.Color.FromArgb(CByte(255), CByte(192), CByte(192))
        Label20.Location = New System.Drawing.Point(76, 75)
        Label20.Name = "Label20"
        Label20.Size = New System.Drawing.Size(39, 15)
        Label20.TabIndex = 36
        Label20.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        ' 
        ' Label22
        ' 
        Label22.BackColor = System.Drawing.Color.FromArgb(CByte(255), CByte(192), CByte(192))
        Label22.Location = New System.Drawing.Point(196, 75)
        Label22.Name = "Label22"
        Label22.Size = New System.Drawing.Size(149, 15)
        Label22.TabIndex = 38
        Label22.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        ' 
        ' Label30
        ' 
        Label30.AutoSize = True
        Label30.Font = New System.Drawing.Font("Arial", 8.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CByte(0))
        Label30.ForeColor = System.Drawing.Color.Blue
        Label30.Location = New System.Drawing.Point(4, 146)
        Label30.Name = "Label30"
        Label30.Size = New System.Drawing.Size(52, 14)
        Label30.TabIndex = 47
        Label30.Text = "QSL info:"
        Label30.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        ' 
        ' Label31
        ' 
        Label31.AutoSize = True
        Label31.Font = New System.Drawing.Font("Arial", 9F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CByte(0))
        Label31.Location = New System.Drawing.Point(54, 146)
        Label31.Name = "Label31"
        Label31.Size = New System.Drawing.Size(0, 15)
        Label31.TabIndex = 48
        Label31.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        ' 
        ' Label34
        ' 
        Label34.AutoSize = True
        Label34.Font = New System.Drawing.Font("Arial", 8.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CByte(0))
        Label34.ForeColor = System.Drawing.Color.Blue
        Label34.Location = New System.Drawing.Point(8, 130)
        Label34.Name = "Label34"
        Label34.Size = New System.Drawing.Size(48, 14)
        Label34.TabIndex = 51
        Label34.Text = "Country:"
        Label34.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        ' 
        ' Label35
        ' 
        Label35.AutoSize = True
        Label35.Location = New System.Drawing.Point(54, 130)
        Label35.Name = "Label35"
        Label35.Size = New System.Drawing.Size(0, 15)
        Label35.TabIndex = 52
        Label35.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        ' 
        ' Timer1
        ' 
        Timer1.Interval = 1500
        ' 
        ' Timer2
        ' 
        Timer2.Interval = 1000
        ' 
        ' Button1
        ' 
        Button1.BackColor = System.Drawing.Color.FromArgb(CByte(192), CByte(192), CByte(255))
        Button1.Location = New System.Drawing.Point(299, 289)
        Button1.Name = "Button1"
        Button1.Size = New System.Drawing.Size(50, 21)
        Button1.TabIndex = 57
        Button1.Text = "Apply"
        Button1.UseVisualStyleBackColor = False
        ' 
        ' Label36
        ' 
        Label36.AutoSize = True
        Label36.Font = New System.Drawing.Font("Arial", 8.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CByte(0))
        Label36.ForeColor = System.Drawing.Color.Blue
        Label36.Location = New System.Drawing.Point(64, 273)
        Label36.Name = "Label36"
        Label36.Size = New System.Drawing.Size(56, 14)
        Label36.TabIndex = 58
        Label36.Text = "Username"
        ' 
        ' Label37
        ' 
        Label37.AutoSize = True
        Label37.Font = New System.Drawing.Font("Arial", 8.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CByte(0))
        Label37.ForeColor = System.Drawing.Color.Blue
        Label37.Location = New System.Drawing.Point(199, 273)
        Label37.Name = "Label37"
        Label37.Size = New System.Drawing.Size(57, 14)
        Label37.TabIndex = 59
        Label37.Text = "Password"
        ' 
        ' Button2
        ' 
        Button2.BackColor = System.Drawing.Color.Maroon
        Button2.Font = New System.Drawing.Font("Arial", 8.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CByte(0))
        Button2.Location = New System.Drawing.Point(83, 207)
        Button2.Name = "Button2"
        Button2.Size = New System.Drawing.Size(80, 22)
        Button2.TabIndex = 60
        Button2.Text = "Update QSO"
        Button2.UseVisualStyleBackColor = False
        ' 
        ' TextBox4
        ' 
        TextBox4.Location = New System.Drawing.Point(462, 390)
        TextBox4.Multiline = True
        TextBox4.Name = "TextBox4"
        TextBox4.ScrollBars = System.Windows.Forms.ScrollBars.Both
        TextBox4.Size = New System.Drawing.Size(299, 85)
        TextBox4.TabIndex = 62
        ' 
        ' Label23
        ' 
        Label23.AutoSize = True
        Label23.Font = New System.Drawing.Font("Arial", 8.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CByte(0))
        Label23.ForeColor = System.Drawing.Color.Blue
        Label23.Location = New System.Drawing.Point(4, 114)
        Label23.Name = "Label23"
        Label23.Size = New System.Drawing.Size(52, 14)
        Label23.TabIndex = 66
        Label23.Text = "Province:"
        Label23.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        ' 
        ' Label24
        ' 
        Label24.Location = New System.Drawing.Point(54, 114)
        Label24.Name = "Label24"
        Label24.Size = New System.Drawing.Size(291, 15)
        Label24.TabIndex = 67
        ' 
        ' Label25
        ' 
        Label25.AutoSize = True
        Label25.Font = New System.Drawing.Font("Arial", 8.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CByte(0))
        Label25.ForeColor = System.Drawing.Color.Blue
        Label25.Location = New System.Drawing.Point(6, 163)
        Label25.Name = "Label25"
        Label25.Size = New System.Drawing.Size(71, 14)
        Label25.TabIndex = 68
        Label25.Text = "Previous call:"
        Label25.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        ' 
        ' Label26
        ' 
        Label26.Font = New System.Drawing.Font("Arial", 8.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CByte(0))
        Label26.Location = New System.Drawing.Point(74, 163)
        Label26.Name = "Label26"
        Label26.Size = New System.Drawing.Size(271, 30)
        Label26.TabIndex = 69
        ' 
        ' TextBox5
        ' 
        TextBox5.Location = New System.Drawing.Point(463, 489)
        TextBox5.Multiline = True
        TextBox5.Name = "TextBox5"
        TextBox5.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        TextBox5.Size = New System.Drawing.Size(297, 90)
        TextBox5.TabIndex = 70
        ' 
        ' CheckBox9
        ' 
        CheckBox9.AutoSize = True
        CheckBox9.Checked = My.Settings.CheckedCity
        CheckBox9.DataBindings.Add(New System.Windows.Forms.Binding("Checked", My.Settings, "CheckedCity", True, System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged))
        CheckBox9.Font = New System.Drawing.Font("Arial", 8.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CByte(0))
        CheckBox9.ForeColor = System.Drawing.Color.Blue
        CheckBox9.Location = New System.Drawing.Point(6, 94)
        CheckBox9.Name = "CheckBox9"
        CheckBox9.Size = New System.Drawing.Size(47, 18)
        CheckBox9.TabIndex = 76
        CheckBox9.Text = "City:"
        CheckBox9.UseVisualStyleBackColor = True
        ' 
        ' Label27
        ' 
        Label27.BackColor = System.Drawing.Color.FromArgb(CByte(255), CByte(192), CByte(192))
        Label27.Location = New System.Drawing.Point(57, 95)
        Label27.Name = "Label27"
        Label27.Size = New System.Drawing.Size(288, 15)
        Label27.TabIndex = 77
        ' 
        ' CheckBox10
        ' 
        CheckBox10.AutoSize = True
        CheckBox10.Checked = My.Settings.CheckedName
        CheckBox10.DataBindings.Add(New System.Windows.Forms.Binding("Checked", My.Settings, "CheckedName", True, System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged))
        CheckBox10.Font = New System.Drawing.Font("Arial", 8.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CByte(0))
        CheckBox10.ForeColor = System.Drawing.Color.Blue
        CheckBox10.Location = New System.Drawing.Point(6, 36)
        CheckBox10.Name = "CheckBox10"
        CheckBox10.Size = New System.Drawing.Size(56, 18)
        CheckBox10.TabIndex = 78
        CheckBox10.Text = "Name:"
        CheckBox10.UseVisualStyleBackColor = True
        ' 
        ' CheckBox8
        ' 
        CheckBox8.AutoSize = True
        CheckBox8.Checked = My.Settings.CheckedCnty
        CheckBox8.DataBindings.Add(New System.Windows.Forms.Binding("Checked", My.Settings, "CheckedCnty", True, System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged))
        CheckBox8.Font = New System.Drawing.Font("Arial", 8.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CByte(0))
        CheckBox8.ForeColor = System.Drawing.Color.Blue
        CheckBox8.Location = New System.Drawing.Point(127, 75)
        CheckBox8.Name = "CheckBox8"
        CheckBox8.Size = New System.Drawing.Size(68, 18)
        CheckBox8.TabIndex = 75
        CheckBox8.Text = "US Cnty:"
        CheckBox8.UseVisualStyleBackColor = True
        ' 
        ' CheckBox7
        ' 
        CheckBox7.AutoSize = True
        CheckBox7.Checked = My.Settings.CheckedState
        CheckBox7.DataBindings.Add(New System.Windows.Forms.Binding("Checked", My.Settings, "CheckedState", True, System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged))
        CheckBox7.Font = New System.Drawing.Font("Arial", 8.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CByte(0))
        CheckBox7.ForeColor = System.Drawing.Color.Blue
        CheckBox7.Location = New System.Drawing.Point(6, 75)
        CheckBox7.Name = "CheckBox7"
        CheckBox7.Size = New System.Drawing.Size(71, 18)
        CheckBox7.TabIndex = 74
        CheckBox7.Text = "US State:"
        CheckBox7.UseVisualStyleBackColor = True
        ' 
        ' CheckBox6
        ' 
        CheckBox6.AutoSize = True
        CheckBox6.Checked = My.Settings.CheckedGrid
        CheckBox6.DataBindings.Add(New System.Windows.Forms.Binding("Checked", My.Settings, "CheckedGrid", True, System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged))
        CheckBox6.Font = New System.Drawing.Font("Arial", 8.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CByte(0))
        CheckBox6.ForeColor = System.Drawing.Color.Blue
        CheckBox6.Location = New System.Drawing.Point(127, 55)
        CheckBox6.Name = "CheckBox6"
        CheckBox6.Size = New System.Drawing.Size(49, 18)
        CheckBox6.TabIndex = 73
        CheckBox6.Text = "Grid:"
        CheckBox6.UseVisualStyleBackColor = True
        ' 
        ' CheckBox5
        ' 
        CheckBox5.AutoSize = True
        CheckBox5.Checked = My.Settings.CheckedIOTA
        CheckBox5.DataBindings.Add(New System.Windows.Forms.Binding("Checked", My.Settings, "CheckedIOTA", True, System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged))
        CheckBox5.Font = New System.Drawing.Font("Arial", 8.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CByte(0))
        CheckBox5.ForeColor = System.Drawing.Color.Blue
        CheckBox5.Location = New System.Drawing.Point(6, 55)
        CheckBox5.Name = "CheckBox5"
        CheckBox5.Size = New System.Drawing.Size(52, 18)
        CheckBox5.TabIndex = 72
        CheckBox5.Text = "IOTA:"
        CheckBox5.UseVisualStyleBackColor = True
        ' 
        ' CheckBox3
        ' 
        CheckBox3.AutoSize = True
        CheckBox3.Checked = My.Settings.Checked3
        CheckBox3.DataBindings.Add(New System.Windows.Forms.Binding("Checked", My.Settings, "Checked3", True, System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged))
        CheckBox3.Font = New System.Drawing.Font("Arial", 8.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CByte(0))
        CheckBox3.Location = New System.Drawing.Point(7, 210)
        CheckBox3.Name = "CheckBox3"
        CheckBox3.Size = New System.Drawing.Size(75, 18)
        CheckBox3.TabIndex = 61
        CheckBox3.Text = "Overwrite"
        CheckBox3.UseVisualStyleBackColor = True
        ' 
        ' TextBox3
        ' 
        TextBox3.DataBindings.Add(New System.Windows.Forms.Binding("Text", My.Settings, "password", True, System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged))
        TextBox3.Location = New System.Drawing.Point(167, 289)
        TextBox3.Name = "TextBox3"
        TextBox3.Size = New System.Drawing.Size(117, 21)
        TextBox3.TabIndex = 56
        TextBox3.Text = My.Settings.password
        ' 
        ' TextBox2
        ' 
        TextBox2.DataBindings.Add(New System.Windows.Forms.Binding("Text", My.Settings, "username", True, System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged))
        TextBox2.Location = New System.Drawing.Point(32, 289)
        TextBox2.Name = "TextBox2"
        TextBox2.Size = New System.Drawing.Size(117, 21)
        TextBox2.TabIndex = 55
        TextBox2.Text = My.Settings.username
        ' 
        ' CheckBox2
        ' 
        CheckBox2.AutoSize = True
        CheckBox2.Checked = My.Settings.Checked2
        CheckBox2.DataBindings.Add(New System.Windows.Forms.Binding("Checked", My.Settings, "Checked2", True, System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged))
        CheckBox2.Font = New System.Drawing.Font("Arial", 8.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CByte(0))
        CheckBox2.Location = New System.Drawing.Point(184, 194)
        CheckBox2.Name = "CheckBox2"
        CheckBox2.Size = New System.Drawing.Size(127, 18)
        CheckBox2.TabIndex = 54
        CheckBox2.Text = "Minimized on start up"
        CheckBox2.UseVisualStyleBackColor = True
        ' 
        ' CheckBox1
        ' 
        CheckBox1.AutoSize = True
        CheckBox1.Checked = My.Settings.Checked
        CheckBox1.DataBindings.Add(New System.Windows.Forms.Binding("Checked", My.Settings, "Checked", True, System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged))
        CheckBox1.Font = New System.Drawing.Font("Arial", 8.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CByte(0))
        CheckBox1.Location = New System.Drawing.Point(184, 210)
        CheckBox1.Name = "CheckBox1"
        CheckBox1.Size = New System.Drawing.Size(152, 18)
        CheckBox1.TabIndex = 53
        CheckBox1.Text = "Auto transfer to Logger32"
        CheckBox1.UseVisualStyleBackColor = True
        ' 
        ' Label9
        ' 
        Label9.AutoSize = True
        Label9.BackColor = System.Drawing.Color.FromArgb(CByte(255), CByte(192), CByte(192))
        Label9.Font = New System.Drawing.Font("Arial", 9F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CByte(0))
        Label9.Location = New System.Drawing.Point(57, 36)
        Label9.Name = "Label9"
        Label9.Size = New System.Drawing.Size(0, 15)
        Label9.TabIndex = 79
        ' 
        ' Label11
        ' 
        Label11.Font = New System.Drawing.Font("Arial", 9.75F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CByte(0))
        Label11.ForeColor = System.Drawing.Color.Red
        Label11.Location = New System.Drawing.Point(182, 7)
        Label11.Name = "Label11"
        Label11.Size = New System.Drawing.Size(163, 21)
        Label11.TabIndex = 80
        Label11.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        ' 
        ' frmMain
        ' 
        AutoScaleDimensions = New System.Drawing.SizeF(7F, 15F)
        AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        BackColor = System.Drawing.Color.LightYellow
        ClientSize = New System.Drawing.Size(813, 594)
        Controls.Add(Label11)
        Controls.Add(Label9)
        Controls.Add(CheckBox10)
        Controls.Add(Label27)
        Controls.Add(CheckBox9)
        Controls.Add(CheckBox8)
        Controls.Add(CheckBox7)
        Controls.Add(CheckBox6)
        Controls.Add(CheckBox5)
        Controls.Add(TextBox5)
        Controls.Add(Label26)
        Controls.Add(Label25)
        Controls.Add(Label24)
        Controls.Add(Label23)
        Controls.Add(TextBox4)
        Controls.Add(CheckBox3)
        Controls.Add(Button2)
        Controls.Add(Label37)
        Controls.Add(Label36)
        Controls.Add(Button1)
        Controls.Add(TextBox3)
        Controls.Add(TextBox2)
        Controls.Add(CheckBox2)
        Controls.Add(CheckBox1)
        Controls.Add(Label35)
        Controls.Add(Label34)
        Controls.Add(Label31)
        Controls.Add(Label30)
        Controls.Add(Label22)
        Controls.Add(Label20)
        Controls.Add(Label14)
        Controls.Add(Label12)
        Controls.Add(Label10)
        Controls.Add(RichTextBox1)
        Controls.Add(Label8)
        Controls.Add(Label7)
        Controls.Add(Label6)
        Controls.Add(Label5)
        Controls.Add(Label4)
        Controls.Add(TextBox1)
        Controls.Add(WebBrowser1)
        Controls.Add(Command5)
        Controls.Add(Command2)
        Controls.Add(Command3)
        Controls.Add(Command4)
        Controls.Add(Command1)
        Controls.Add(Label3)
        Controls.Add(sndText)
        Controls.Add(Label1)
        Controls.Add(TextBox)
        Controls.Add(Label2)
        DataBindings.Add(New System.Windows.Forms.Binding("Location", My.Settings, "Location", True, System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged))
        Font = New System.Drawing.Font("Arial", 9F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CByte(0))
        FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Location = My.Settings.Location
        Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        MaximizeBox = False
        Name = "frmMain"
        ShowInTaskbar = False
        StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Text = "Lookup_HamCall"
        TopMost = True
        ContextMenuStrip1.ResumeLayout(False)
        ResumeLayout(False)
        PerformLayout()

    End Sub
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents TextBox As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents sndText As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Command1 As System.Windows.Forms.Button
    Friend WithEvents Timer As System.Windows.Forms.Timer
    Friend WithEvents Command4 As System.Windows.Forms.Button
    Friend WithEvents Command3 As System.Windows.Forms.Button
    Friend WithEvents Command2 As System.Windows.Forms.Button
    Friend WithEvents Command5 As System.Windows.Forms.Button
    Friend WithEvents WebBrowser1 As WebBrowser
    Friend WithEvents TextBox1 As TextBox
    Friend WithEvents Label4 As Label
    Friend WithEvents Label5 As Label
    Friend WithEvents Label6 As Label
    Friend WithEvents Label7 As Label
    Friend WithEvents Label8 As Label
    Friend WithEvents RichTextBox1 As RichTextBox
    Friend WithEvents Label10 As Label
    Friend WithEvents Label12 As Label
    Friend WithEvents Label14 As Label
    Friend WithEvents Label20 As Label
    Friend WithEvents Label22 As Label
    Friend WithEvents Label30 As Label
    Friend WithEvents Label31 As Label
    Friend WithEvents Label34 As Label
    Friend WithEvents Label35 As Label
    Friend WithEvents ContextMenuStrip1 As ContextMenuStrip
    Friend WithEvents SetupQRZcomToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents MailingAddrForLabelPrintingToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents Timer1 As Timer
    Friend WithEvents LookupQRZXMLVer330ToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents Timer2 As Timer
    Friend WithEvents CheckBox1 As CheckBox
    Friend WithEvents CheckBox2 As CheckBox
    Friend WithEvents TextBox2 As TextBox
    Friend WithEvents TextBox3 As TextBox
    Friend WithEvents Button1 As Button
    Friend WithEvents Label36 As Label
    Friend WithEvents Label37 As Label
    Friend WithEvents Button2 As Button
    Friend WithEvents CheckBox3 As CheckBox
    Friend WithEvents TextBox4 As TextBox
    Friend WithEvents ToolStripMenuItem1 As ToolStripMenuItem
    Friend WithEvents Label23 As Label
    Friend WithEvents Label24 As Label
    Friend WithEvents Label25 As Label
    Friend WithEvents Label26 As Label
    Friend WithEvents TextBox5 As TextBox
    Friend WithEvents CheckBox5 As CheckBox
    Friend WithEvents CheckBox6 As CheckBox
    Friend WithEvents CheckBox7 As CheckBox
    Friend WithEvents CheckBox8 As CheckBox
    Friend WithEvents CheckBox9 As CheckBox
    Friend WithEvents Label27 As Label
    Friend WithEvents CheckBox10 As CheckBox
    Friend WithEvents Label9 As Label
    Friend WithEvents Label11 As Label
End Class
