Partial Class frmMain
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.TextBox = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.sndText = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Command1 = New System.Windows.Forms.Button()
        Me.Timer = New System.Windows.Forms.Timer(Me.components)
        Me.Command4 = New System.Windows.Forms.Button()
        Me.Command3 = New System.Windows.Forms.Button()
        Me.Command2 = New System.Windows.Forms.Button()
        Me.Command5 = New System.Windows.Forms.Button()
        Me.TextBox1 = New System.Windows.Forms.TextBox()
        Me.WebBrowser1 = New System.Windows.Forms.WebBrowser()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.TextBox2 = New System.Windows.Forms.TextBox()
        Me.WebBrowser2 = New System.Windows.Forms.WebBrowser()
        Me.TextBox3 = New System.Windows.Forms.TextBox()
        Me.WebBrowser3 = New System.Windows.Forms.WebBrowser()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.ContextMenuStrip1 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.LookupMasterVer10ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator4 = New System.Windows.Forms.ToolStripSeparator()
        Me.QRZxmlToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.HamQTHxmlToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.HamQTHadifToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.HamCallToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.QRZRUxmlToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.QRZCQxmlToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.QRZCQxmlStripSeparator5 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripMenuItem2 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem3 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator()
        Me.SetupToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ClearToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.OptionToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem5 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator7 = New System.Windows.Forms.ToolStripSeparator()
        Me.AutoTransferOnLookupToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.FieldsToTransferOnLookupToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.NameToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.QTHToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.StateToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.CNTYToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.GridToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.IOTAToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator6 = New System.Windows.Forms.ToolStripSeparator()
        Me.CheckAllToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.UncheckAllToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.OverwriteOnLogbookUpdateToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.LookupWindowDataFontToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.CheckCallWindowFontToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.CheckCallWindpwForecolorToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.UtilityProgramForLogger32ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator5 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripMenuItem4 = New System.Windows.Forms.ToolStripMenuItem()
        Me.RichTextBox1 = New System.Windows.Forms.RichTextBox()
        Me.FontDialog1 = New System.Windows.Forms.FontDialog()
        Me.TextBox4 = New System.Windows.Forms.TextBox()
        Me.WebBrowser4 = New System.Windows.Forms.WebBrowser()
        Me.ErrorProvider1 = New System.Windows.Forms.ErrorProvider(Me.components)
        Me.Label6 = New System.Windows.Forms.Label()
        Me.TextBox5 = New System.Windows.Forms.TextBox()
        Me.WebBrowser5 = New System.Windows.Forms.WebBrowser()
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.TextBox6 = New System.Windows.Forms.TextBox()
        Me.WebBrowser6 = New System.Windows.Forms.WebBrowser()
        Me.Timer2 = New System.Windows.Forms.Timer(Me.components)
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Timer3 = New System.Windows.Forms.Timer(Me.components)
        Me.WebBrowser7 = New System.Windows.Forms.WebBrowser()
        Me.TextBox7 = New System.Windows.Forms.TextBox()
        Me.Timer4 = New System.Windows.Forms.Timer(Me.components)
        Me.Timer5 = New System.Windows.Forms.Timer(Me.components)
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Timer6 = New System.Windows.Forms.Timer(Me.components)
        Me.Timer7 = New System.Windows.Forms.Timer(Me.components)
        Me.SaveFileDialog1 = New System.Windows.Forms.SaveFileDialog()
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog()
        Me.TextBox8 = New System.Windows.Forms.TextBox()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.FontDialog2 = New System.Windows.Forms.FontDialog()
        Me.ColorDialog1 = New System.Windows.Forms.ColorDialog()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.ContextMenuStrip1.SuspendLayout()
        CType(Me.ErrorProvider1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Label2
        '
        Me.Label2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label2.Location = New System.Drawing.Point(1, 325)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(388, 37)
        Me.Label2.TabIndex = 0
        Me.Label2.Text = "Connection status ..."
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'TextBox
        '
        Me.TextBox.Location = New System.Drawing.Point(7, 355)
        Me.TextBox.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.TextBox.Multiline = True
        Me.TextBox.Name = "TextBox"
        Me.TextBox.Size = New System.Drawing.Size(388, 54)
        Me.TextBox.TabIndex = 1
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(15, 336)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(185, 15)
        Me.Label1.TabIndex = 2
        Me.Label1.Text = "This text received from Logger32"
        '
        'sndText
        '
        Me.sndText.Location = New System.Drawing.Point(75, 432)
        Me.sndText.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.sndText.Name = "sndText"
        Me.sndText.Size = New System.Drawing.Size(329, 21)
        Me.sndText.TabIndex = 3
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(72, 413)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(148, 15)
        Me.Label3.TabIndex = 4
        Me.Label3.Text = "This text sent to Logger32"
        '
        'Command1
        '
        Me.Command1.Location = New System.Drawing.Point(18, 427)
        Me.Command1.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.Command1.Name = "Command1"
        Me.Command1.Size = New System.Drawing.Size(51, 26)
        Me.Command1.TabIndex = 5
        Me.Command1.Text = "Send"
        Me.Command1.UseVisualStyleBackColor = True
        '
        'Command4
        '
        Me.Command4.Location = New System.Drawing.Point(8, 461)
        Me.Command4.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.Command4.Name = "Command4"
        Me.Command4.Size = New System.Drawing.Size(191, 26)
        Me.Command4.TabIndex = 9
        Me.Command4.Text = "L32 Release Radio Control"
        Me.Command4.UseVisualStyleBackColor = True
        '
        'Command3
        '
        Me.Command3.Location = New System.Drawing.Point(205, 461)
        Me.Command3.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.Command3.Name = "Command3"
        Me.Command3.Size = New System.Drawing.Size(190, 26)
        Me.Command3.TabIndex = 10
        Me.Command3.Text = "L32 Assume Radio Control"
        Me.Command3.UseVisualStyleBackColor = True
        '
        'Command2
        '
        Me.Command2.Location = New System.Drawing.Point(8, 495)
        Me.Command2.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.Command2.Name = "Command2"
        Me.Command2.Size = New System.Drawing.Size(191, 26)
        Me.Command2.TabIndex = 11
        Me.Command2.Text = "Send message 25 and 26 ON"
        Me.Command2.UseVisualStyleBackColor = True
        '
        'Command5
        '
        Me.Command5.Location = New System.Drawing.Point(205, 495)
        Me.Command5.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.Command5.Name = "Command5"
        Me.Command5.Size = New System.Drawing.Size(191, 26)
        Me.Command5.TabIndex = 12
        Me.Command5.Text = "Send message 25 and 26 OFF"
        Me.Command5.UseVisualStyleBackColor = True
        '
        'TextBox1
        '
        Me.TextBox1.Location = New System.Drawing.Point(1, 108)
        Me.TextBox1.Multiline = True
        Me.TextBox1.Name = "TextBox1"
        Me.TextBox1.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.TextBox1.Size = New System.Drawing.Size(303, 38)
        Me.TextBox1.TabIndex = 14
        '
        'WebBrowser1
        '
        Me.WebBrowser1.Location = New System.Drawing.Point(365, 58)
        Me.WebBrowser1.MinimumSize = New System.Drawing.Size(20, 20)
        Me.WebBrowser1.Name = "WebBrowser1"
        Me.WebBrowser1.Size = New System.Drawing.Size(354, 109)
        Me.WebBrowser1.TabIndex = 15
        '
        'Label4
        '
        Me.Label4.BackColor = System.Drawing.Color.Gray
        Me.Label4.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label4.ForeColor = System.Drawing.Color.Black
        Me.Label4.Location = New System.Drawing.Point(195, 21)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(40, 40)
        Me.Label4.TabIndex = 16
        Me.Label4.Text = "L32"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'TextBox2
        '
        Me.TextBox2.Location = New System.Drawing.Point(412, 176)
        Me.TextBox2.Multiline = True
        Me.TextBox2.Name = "TextBox2"
        Me.TextBox2.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.TextBox2.Size = New System.Drawing.Size(350, 65)
        Me.TextBox2.TabIndex = 17
        '
        'WebBrowser2
        '
        Me.WebBrowser2.Location = New System.Drawing.Point(409, 238)
        Me.WebBrowser2.MinimumSize = New System.Drawing.Size(20, 20)
        Me.WebBrowser2.Name = "WebBrowser2"
        Me.WebBrowser2.Size = New System.Drawing.Size(348, 65)
        Me.WebBrowser2.TabIndex = 18
        '
        'TextBox3
        '
        Me.TextBox3.Location = New System.Drawing.Point(422, 303)
        Me.TextBox3.Multiline = True
        Me.TextBox3.Name = "TextBox3"
        Me.TextBox3.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.TextBox3.Size = New System.Drawing.Size(313, 57)
        Me.TextBox3.TabIndex = 19
        '
        'WebBrowser3
        '
        Me.WebBrowser3.Location = New System.Drawing.Point(422, 366)
        Me.WebBrowser3.MinimumSize = New System.Drawing.Size(20, 20)
        Me.WebBrowser3.Name = "WebBrowser3"
        Me.WebBrowser3.Size = New System.Drawing.Size(344, 36)
        Me.WebBrowser3.TabIndex = 20
        '
        'Label5
        '
        Me.Label5.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label5.ContextMenuStrip = Me.ContextMenuStrip1
        Me.Label5.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.ForeColor = System.Drawing.Color.Black
        Me.Label5.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Label5.Location = New System.Drawing.Point(7, 85)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(206, 20)
        Me.Label5.TabIndex = 21
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'ContextMenuStrip1
        '
        Me.ContextMenuStrip1.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ContextMenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.LookupMasterVer10ToolStripMenuItem, Me.ToolStripSeparator4, Me.QRZxmlToolStripMenuItem1, Me.HamQTHxmlToolStripMenuItem1, Me.HamQTHadifToolStripMenuItem1, Me.HamCallToolStripMenuItem1, Me.QRZRUxmlToolStripMenuItem1, Me.QRZCQxmlToolStripMenuItem1, Me.QRZCQxmlStripSeparator5, Me.ToolStripMenuItem2, Me.ToolStripMenuItem1, Me.ToolStripMenuItem3, Me.ToolStripSeparator3, Me.SetupToolStripMenuItem1, Me.ClearToolStripMenuItem1, Me.OptionToolStripMenuItem, Me.ToolStripSeparator1, Me.UtilityProgramForLogger32ToolStripMenuItem, Me.ToolStripSeparator5, Me.ToolStripMenuItem4})
        Me.ContextMenuStrip1.Name = "ContextMenuStrip1"
        Me.ContextMenuStrip1.Size = New System.Drawing.Size(342, 386)
        '
        'LookupMasterVer10ToolStripMenuItem
        '
        Me.LookupMasterVer10ToolStripMenuItem.Name = "LookupMasterVer10ToolStripMenuItem"
        Me.LookupMasterVer10ToolStripMenuItem.Size = New System.Drawing.Size(341, 22)
        Me.LookupMasterVer10ToolStripMenuItem.Text = "LookupMaster ver1.13"
        '
        'ToolStripSeparator4
        '
        Me.ToolStripSeparator4.Name = "ToolStripSeparator4"
        Me.ToolStripSeparator4.Size = New System.Drawing.Size(338, 6)
        '
        'QRZxmlToolStripMenuItem1
        '
        Me.QRZxmlToolStripMenuItem1.Checked = Global.LookupMaster.My.MySettings.Default.QRZxml
        Me.QRZxmlToolStripMenuItem1.CheckOnClick = True
        Me.QRZxmlToolStripMenuItem1.Name = "QRZxmlToolStripMenuItem1"
        Me.QRZxmlToolStripMenuItem1.Size = New System.Drawing.Size(341, 22)
        Me.QRZxmlToolStripMenuItem1.Text = "QRZxml"
        '
        'HamQTHxmlToolStripMenuItem1
        '
        Me.HamQTHxmlToolStripMenuItem1.Checked = Global.LookupMaster.My.MySettings.Default.HamQTHxml
        Me.HamQTHxmlToolStripMenuItem1.CheckOnClick = True
        Me.HamQTHxmlToolStripMenuItem1.Name = "HamQTHxmlToolStripMenuItem1"
        Me.HamQTHxmlToolStripMenuItem1.Size = New System.Drawing.Size(341, 22)
        Me.HamQTHxmlToolStripMenuItem1.Text = "HamQTHxml"
        '
        'HamQTHadifToolStripMenuItem1
        '
        Me.HamQTHadifToolStripMenuItem1.Checked = Global.LookupMaster.My.MySettings.Default.HamQTHadif
        Me.HamQTHadifToolStripMenuItem1.CheckOnClick = True
        Me.HamQTHadifToolStripMenuItem1.Name = "HamQTHadifToolStripMenuItem1"
        Me.HamQTHadifToolStripMenuItem1.Size = New System.Drawing.Size(341, 22)
        Me.HamQTHadifToolStripMenuItem1.Text = "HamQTHadif"
        '
        'HamCallToolStripMenuItem1
        '
        Me.HamCallToolStripMenuItem1.Checked = Global.LookupMaster.My.MySettings.Default.HamCall
        Me.HamCallToolStripMenuItem1.CheckOnClick = True
        Me.HamCallToolStripMenuItem1.Name = "HamCallToolStripMenuItem1"
        Me.HamCallToolStripMenuItem1.Size = New System.Drawing.Size(341, 22)
        Me.HamCallToolStripMenuItem1.Text = "HamCall"
        '
        'QRZRUxmlToolStripMenuItem1
        '
        Me.QRZRUxmlToolStripMenuItem1.Checked = Global.LookupMaster.My.MySettings.Default.QRZRUxml
        Me.QRZRUxmlToolStripMenuItem1.CheckOnClick = True
        Me.QRZRUxmlToolStripMenuItem1.Name = "QRZRUxmlToolStripMenuItem1"
        Me.QRZRUxmlToolStripMenuItem1.Size = New System.Drawing.Size(341, 22)
        Me.QRZRUxmlToolStripMenuItem1.Text = "QRZRUxml"
        '
        'QRZCQxmlToolStripMenuItem1
        '
        Me.QRZCQxmlToolStripMenuItem1.Checked = Global.LookupMaster.My.MySettings.Default.QRZCQxml
        Me.QRZCQxmlToolStripMenuItem1.CheckOnClick = True
        Me.QRZCQxmlToolStripMenuItem1.Name = "QRZCQxmlToolStripMenuItem1"
        Me.QRZCQxmlToolStripMenuItem1.Size = New System.Drawing.Size(341, 22)
        Me.QRZCQxmlToolStripMenuItem1.Text = "QRZCQxml"
        '
        'QRZCQxmlStripSeparator5
        '
        Me.QRZCQxmlStripSeparator5.Name = "QRZCQxmlStripSeparator5"
        Me.QRZCQxmlStripSeparator5.Size = New System.Drawing.Size(338, 6)
        '
        'ToolStripMenuItem2
        '
        Me.ToolStripMenuItem2.Checked = Global.LookupMaster.My.MySettings.Default.EnableEQSLCheck
        Me.ToolStripMenuItem2.CheckOnClick = True
        Me.ToolStripMenuItem2.Name = "ToolStripMenuItem2"
        Me.ToolStripMenuItem2.Size = New System.Drawing.Size(341, 22)
        Me.ToolStripMenuItem2.Text = "Enable CheckCall"
        '
        'ToolStripMenuItem1
        '
        Me.ToolStripMenuItem1.Enabled = False
        Me.ToolStripMenuItem1.Name = "ToolStripMenuItem1"
        Me.ToolStripMenuItem1.Size = New System.Drawing.Size(341, 22)
        Me.ToolStripMenuItem1.Text = "CheckCall text file"
        '
        'ToolStripMenuItem3
        '
        Me.ToolStripMenuItem3.Name = "ToolStripMenuItem3"
        Me.ToolStripMenuItem3.Size = New System.Drawing.Size(341, 22)
        Me.ToolStripMenuItem3.Text = "Download AGMemberListDated.txt from eQSL"
        '
        'ToolStripSeparator3
        '
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        Me.ToolStripSeparator3.Size = New System.Drawing.Size(338, 6)
        '
        'SetupToolStripMenuItem1
        '
        Me.SetupToolStripMenuItem1.Name = "SetupToolStripMenuItem1"
        Me.SetupToolStripMenuItem1.Size = New System.Drawing.Size(341, 22)
        Me.SetupToolStripMenuItem1.Text = "Setup"
        '
        'ClearToolStripMenuItem1
        '
        Me.ClearToolStripMenuItem1.Name = "ClearToolStripMenuItem1"
        Me.ClearToolStripMenuItem1.Size = New System.Drawing.Size(341, 22)
        Me.ClearToolStripMenuItem1.Text = "Clear"
        '
        'OptionToolStripMenuItem
        '
        Me.OptionToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripMenuItem5, Me.ToolStripSeparator7, Me.AutoTransferOnLookupToolStripMenuItem1, Me.FieldsToTransferOnLookupToolStripMenuItem1, Me.ToolStripSeparator2, Me.OverwriteOnLogbookUpdateToolStripMenuItem1, Me.LookupWindowDataFontToolStripMenuItem, Me.CheckCallWindowFontToolStripMenuItem, Me.CheckCallWindpwForecolorToolStripMenuItem})
        Me.OptionToolStripMenuItem.Name = "OptionToolStripMenuItem"
        Me.OptionToolStripMenuItem.Size = New System.Drawing.Size(341, 22)
        Me.OptionToolStripMenuItem.Text = "Option"
        '
        'ToolStripMenuItem5
        '
        Me.ToolStripMenuItem5.Checked = Global.LookupMaster.My.MySettings.Default.EnableLookupOnStartup
        Me.ToolStripMenuItem5.CheckOnClick = True
        Me.ToolStripMenuItem5.Name = "ToolStripMenuItem5"
        Me.ToolStripMenuItem5.Size = New System.Drawing.Size(243, 22)
        Me.ToolStripMenuItem5.Text = "Enable lookup on startup"
        '
        'ToolStripSeparator7
        '
        Me.ToolStripSeparator7.Name = "ToolStripSeparator7"
        Me.ToolStripSeparator7.Size = New System.Drawing.Size(240, 6)
        '
        'AutoTransferOnLookupToolStripMenuItem1
        '
        Me.AutoTransferOnLookupToolStripMenuItem1.CheckOnClick = True
        Me.AutoTransferOnLookupToolStripMenuItem1.Name = "AutoTransferOnLookupToolStripMenuItem1"
        Me.AutoTransferOnLookupToolStripMenuItem1.Size = New System.Drawing.Size(243, 22)
        Me.AutoTransferOnLookupToolStripMenuItem1.Text = "Auto transfer on lookup"
        '
        'FieldsToTransferOnLookupToolStripMenuItem1
        '
        Me.FieldsToTransferOnLookupToolStripMenuItem1.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.NameToolStripMenuItem1, Me.QTHToolStripMenuItem1, Me.StateToolStripMenuItem1, Me.CNTYToolStripMenuItem1, Me.GridToolStripMenuItem1, Me.IOTAToolStripMenuItem1, Me.ToolStripSeparator6, Me.CheckAllToolStripMenuItem, Me.UncheckAllToolStripMenuItem1})
        Me.FieldsToTransferOnLookupToolStripMenuItem1.Name = "FieldsToTransferOnLookupToolStripMenuItem1"
        Me.FieldsToTransferOnLookupToolStripMenuItem1.Size = New System.Drawing.Size(243, 22)
        Me.FieldsToTransferOnLookupToolStripMenuItem1.Text = "Fields to transfer on lookup"
        '
        'NameToolStripMenuItem1
        '
        Me.NameToolStripMenuItem1.Checked = True
        Me.NameToolStripMenuItem1.CheckOnClick = True
        Me.NameToolStripMenuItem1.CheckState = System.Windows.Forms.CheckState.Checked
        Me.NameToolStripMenuItem1.Name = "NameToolStripMenuItem1"
        Me.NameToolStripMenuItem1.Size = New System.Drawing.Size(144, 22)
        Me.NameToolStripMenuItem1.Text = "Name"
        '
        'QTHToolStripMenuItem1
        '
        Me.QTHToolStripMenuItem1.Checked = True
        Me.QTHToolStripMenuItem1.CheckOnClick = True
        Me.QTHToolStripMenuItem1.CheckState = System.Windows.Forms.CheckState.Checked
        Me.QTHToolStripMenuItem1.Name = "QTHToolStripMenuItem1"
        Me.QTHToolStripMenuItem1.Size = New System.Drawing.Size(144, 22)
        Me.QTHToolStripMenuItem1.Text = "QTH"
        '
        'StateToolStripMenuItem1
        '
        Me.StateToolStripMenuItem1.Checked = True
        Me.StateToolStripMenuItem1.CheckOnClick = True
        Me.StateToolStripMenuItem1.CheckState = System.Windows.Forms.CheckState.Checked
        Me.StateToolStripMenuItem1.Name = "StateToolStripMenuItem1"
        Me.StateToolStripMenuItem1.Size = New System.Drawing.Size(144, 22)
        Me.StateToolStripMenuItem1.Text = "State"
        '
        'CNTYToolStripMenuItem1
        '
        Me.CNTYToolStripMenuItem1.Checked = True
        Me.CNTYToolStripMenuItem1.CheckOnClick = True
        Me.CNTYToolStripMenuItem1.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CNTYToolStripMenuItem1.Name = "CNTYToolStripMenuItem1"
        Me.CNTYToolStripMenuItem1.Size = New System.Drawing.Size(144, 22)
        Me.CNTYToolStripMenuItem1.Text = "CNTY"
        '
        'GridToolStripMenuItem1
        '
        Me.GridToolStripMenuItem1.Checked = True
        Me.GridToolStripMenuItem1.CheckOnClick = True
        Me.GridToolStripMenuItem1.CheckState = System.Windows.Forms.CheckState.Checked
        Me.GridToolStripMenuItem1.Name = "GridToolStripMenuItem1"
        Me.GridToolStripMenuItem1.Size = New System.Drawing.Size(144, 22)
        Me.GridToolStripMenuItem1.Text = "Grid"
        '
        'IOTAToolStripMenuItem1
        '
        Me.IOTAToolStripMenuItem1.Checked = True
        Me.IOTAToolStripMenuItem1.CheckOnClick = True
        Me.IOTAToolStripMenuItem1.CheckState = System.Windows.Forms.CheckState.Checked
        Me.IOTAToolStripMenuItem1.Name = "IOTAToolStripMenuItem1"
        Me.IOTAToolStripMenuItem1.Size = New System.Drawing.Size(144, 22)
        Me.IOTAToolStripMenuItem1.Text = "IOTA"
        '
        'ToolStripSeparator6
        '
        Me.ToolStripSeparator6.Name = "ToolStripSeparator6"
        Me.ToolStripSeparator6.Size = New System.Drawing.Size(141, 6)
        '
        'CheckAllToolStripMenuItem
        '
        Me.CheckAllToolStripMenuItem.Name = "CheckAllToolStripMenuItem"
        Me.CheckAllToolStripMenuItem.Size = New System.Drawing.Size(144, 22)
        Me.CheckAllToolStripMenuItem.Text = "Check all"
        '
        'UncheckAllToolStripMenuItem1
        '
        Me.UncheckAllToolStripMenuItem1.Name = "UncheckAllToolStripMenuItem1"
        Me.UncheckAllToolStripMenuItem1.Size = New System.Drawing.Size(144, 22)
        Me.UncheckAllToolStripMenuItem1.Text = "Uncheck all"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(240, 6)
        '
        'OverwriteOnLogbookUpdateToolStripMenuItem1
        '
        Me.OverwriteOnLogbookUpdateToolStripMenuItem1.CheckOnClick = True
        Me.OverwriteOnLogbookUpdateToolStripMenuItem1.Name = "OverwriteOnLogbookUpdateToolStripMenuItem1"
        Me.OverwriteOnLogbookUpdateToolStripMenuItem1.Size = New System.Drawing.Size(243, 22)
        Me.OverwriteOnLogbookUpdateToolStripMenuItem1.Text = "Overwrite on Logbook update"
        '
        'LookupWindowDataFontToolStripMenuItem
        '
        Me.LookupWindowDataFontToolStripMenuItem.Name = "LookupWindowDataFontToolStripMenuItem"
        Me.LookupWindowDataFontToolStripMenuItem.Size = New System.Drawing.Size(243, 22)
        Me.LookupWindowDataFontToolStripMenuItem.Text = "Lookup window data font"
        '
        'CheckCallWindowFontToolStripMenuItem
        '
        Me.CheckCallWindowFontToolStripMenuItem.Name = "CheckCallWindowFontToolStripMenuItem"
        Me.CheckCallWindowFontToolStripMenuItem.Size = New System.Drawing.Size(243, 22)
        Me.CheckCallWindowFontToolStripMenuItem.Text = "CheckCall window font"
        '
        'CheckCallWindpwForecolorToolStripMenuItem
        '
        Me.CheckCallWindpwForecolorToolStripMenuItem.Name = "CheckCallWindpwForecolorToolStripMenuItem"
        Me.CheckCallWindpwForecolorToolStripMenuItem.Size = New System.Drawing.Size(243, 22)
        Me.CheckCallWindpwForecolorToolStripMenuItem.Text = "CheckCall window forecolor"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(338, 6)
        '
        'UtilityProgramForLogger32ToolStripMenuItem
        '
        Me.UtilityProgramForLogger32ToolStripMenuItem.Name = "UtilityProgramForLogger32ToolStripMenuItem"
        Me.UtilityProgramForLogger32ToolStripMenuItem.Size = New System.Drawing.Size(341, 22)
        Me.UtilityProgramForLogger32ToolStripMenuItem.Text = "Open Utility program for Logger32 page"
        '
        'ToolStripSeparator5
        '
        Me.ToolStripSeparator5.Name = "ToolStripSeparator5"
        Me.ToolStripSeparator5.Size = New System.Drawing.Size(338, 6)
        '
        'ToolStripMenuItem4
        '
        Me.ToolStripMenuItem4.Name = "ToolStripMenuItem4"
        Me.ToolStripMenuItem4.Size = New System.Drawing.Size(341, 22)
        Me.ToolStripMenuItem4.Text = "Exit"
        '
        'RichTextBox1
        '
        Me.RichTextBox1.Location = New System.Drawing.Point(1, 292)
        Me.RichTextBox1.Name = "RichTextBox1"
        Me.RichTextBox1.ScrollBars = System.Windows.Forms.RichTextBoxScrollBars.Vertical
        Me.RichTextBox1.Size = New System.Drawing.Size(384, 41)
        Me.RichTextBox1.TabIndex = 22
        Me.RichTextBox1.Text = ""
        '
        'FontDialog1
        '
        Me.FontDialog1.Font = Global.LookupMaster.My.MySettings.Default.LookupWindowDatafont
        '
        'TextBox4
        '
        Me.TextBox4.Location = New System.Drawing.Point(421, 408)
        Me.TextBox4.Multiline = True
        Me.TextBox4.Name = "TextBox4"
        Me.TextBox4.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.TextBox4.Size = New System.Drawing.Size(338, 53)
        Me.TextBox4.TabIndex = 23
        '
        'WebBrowser4
        '
        Me.WebBrowser4.Location = New System.Drawing.Point(422, 467)
        Me.WebBrowser4.MinimumSize = New System.Drawing.Size(20, 20)
        Me.WebBrowser4.Name = "WebBrowser4"
        Me.WebBrowser4.Size = New System.Drawing.Size(337, 47)
        Me.WebBrowser4.TabIndex = 24
        '
        'ErrorProvider1
        '
        Me.ErrorProvider1.ContainerControl = Me
        '
        'Label6
        '
        Me.Label6.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label6.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.ForeColor = System.Drawing.Color.Black
        Me.Label6.Location = New System.Drawing.Point(50, 21)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(146, 20)
        Me.Label6.TabIndex = 25
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'TextBox5
        '
        Me.TextBox5.Location = New System.Drawing.Point(780, 28)
        Me.TextBox5.Multiline = True
        Me.TextBox5.Name = "TextBox5"
        Me.TextBox5.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.TextBox5.Size = New System.Drawing.Size(289, 86)
        Me.TextBox5.TabIndex = 27
        '
        'WebBrowser5
        '
        Me.WebBrowser5.Location = New System.Drawing.Point(778, 127)
        Me.WebBrowser5.MinimumSize = New System.Drawing.Size(20, 20)
        Me.WebBrowser5.Name = "WebBrowser5"
        Me.WebBrowser5.Size = New System.Drawing.Size(290, 64)
        Me.WebBrowser5.TabIndex = 28
        '
        'Timer1
        '
        Me.Timer1.Interval = 2000
        '
        'TextBox6
        '
        Me.TextBox6.Location = New System.Drawing.Point(786, 211)
        Me.TextBox6.Multiline = True
        Me.TextBox6.Name = "TextBox6"
        Me.TextBox6.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.TextBox6.Size = New System.Drawing.Size(281, 72)
        Me.TextBox6.TabIndex = 29
        '
        'WebBrowser6
        '
        Me.WebBrowser6.Location = New System.Drawing.Point(786, 302)
        Me.WebBrowser6.MinimumSize = New System.Drawing.Size(20, 20)
        Me.WebBrowser6.Name = "WebBrowser6"
        Me.WebBrowser6.Size = New System.Drawing.Size(280, 53)
        Me.WebBrowser6.TabIndex = 30
        '
        'Label8
        '
        Me.Label8.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label8.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.ForeColor = System.Drawing.Color.White
        Me.Label8.Location = New System.Drawing.Point(248, 195)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(68, 20)
        Me.Label8.TabIndex = 31
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Timer3
        '
        Me.Timer3.Interval = 2000
        '
        'WebBrowser7
        '
        Me.WebBrowser7.Location = New System.Drawing.Point(8, 165)
        Me.WebBrowser7.MinimumSize = New System.Drawing.Size(20, 20)
        Me.WebBrowser7.Name = "WebBrowser7"
        Me.WebBrowser7.Size = New System.Drawing.Size(219, 59)
        Me.WebBrowser7.TabIndex = 32
        '
        'TextBox7
        '
        Me.TextBox7.Location = New System.Drawing.Point(1, 177)
        Me.TextBox7.Multiline = True
        Me.TextBox7.Name = "TextBox7"
        Me.TextBox7.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.TextBox7.Size = New System.Drawing.Size(219, 38)
        Me.TextBox7.TabIndex = 33
        '
        'Timer4
        '
        Me.Timer4.Interval = 1000
        '
        'Timer5
        '
        Me.Timer5.Interval = 5000
        '
        'Label9
        '
        Me.Label9.Location = New System.Drawing.Point(5, 227)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(343, 62)
        Me.Label9.TabIndex = 34
        '
        'Timer6
        '
        Me.Timer6.Interval = 5000
        '
        'Timer7
        '
        Me.Timer7.Interval = 1000
        '
        'OpenFileDialog1
        '
        Me.OpenFileDialog1.FileName = "OpenFileDialog1"
        '
        'TextBox8
        '
        Me.TextBox8.DataBindings.Add(New System.Windows.Forms.Binding("Text", Global.LookupMaster.My.MySettings.Default, "fileName", True, System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged))
        Me.TextBox8.Location = New System.Drawing.Point(107, 152)
        Me.TextBox8.Name = "TextBox8"
        Me.TextBox8.Size = New System.Drawing.Size(197, 21)
        Me.TextBox8.TabIndex = 36
        Me.TextBox8.Text = Global.LookupMaster.My.MySettings.Default.fileName
        '
        'Label10
        '
        Me.Label10.BackColor = System.Drawing.Color.Gray
        Me.Label10.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label10.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label10.Location = New System.Drawing.Point(1, 40)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(50, 20)
        Me.Label10.TabIndex = 37
        Me.Label10.Text = "CKCall"
        Me.Label10.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'FontDialog2
        '
        Me.FontDialog2.Font = Global.LookupMaster.My.MySettings.Default.CheckCallWindowFont
        '
        'ColorDialog1
        '
        Me.ColorDialog1.Color = Global.LookupMaster.My.MySettings.Default.CheckCallWindowColor
        '
        'Label7
        '
        Me.Label7.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label7.Location = New System.Drawing.Point(50, 40)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(146, 20)
        Me.Label7.TabIndex = 38
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label12
        '
        Me.Label12.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label12.Location = New System.Drawing.Point(1, 21)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(50, 20)
        Me.Label12.TabIndex = 40
        Me.Label12.Text = "Lookup"
        Me.Label12.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label13
        '
        Me.Label13.BackColor = System.Drawing.SystemColors.Control
        Me.Label13.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label13.ContextMenuStrip = Me.ContextMenuStrip1
        Me.Label13.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label13.ForeColor = System.Drawing.Color.Black
        Me.Label13.Location = New System.Drawing.Point(1, 1)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(234, 20)
        Me.Label13.TabIndex = 41
        Me.Label13.Text = "LookupMaster"
        Me.Label13.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(409, 12)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(83, 25)
        Me.Button1.TabIndex = 42
        Me.Button1.Text = "Button1"
        Me.Button1.UseVisualStyleBackColor = True
        '
        'frmMain
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 15.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.LightYellow
        Me.ClientSize = New System.Drawing.Size(716, 417)
        Me.ControlBox = False
        Me.Controls.Add(Me.Button1)
        Me.Controls.Add(Me.Label13)
        Me.Controls.Add(Me.Label12)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.Label10)
        Me.Controls.Add(Me.TextBox8)
        Me.Controls.Add(Me.Label9)
        Me.Controls.Add(Me.TextBox7)
        Me.Controls.Add(Me.WebBrowser7)
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me.WebBrowser6)
        Me.Controls.Add(Me.TextBox6)
        Me.Controls.Add(Me.WebBrowser5)
        Me.Controls.Add(Me.TextBox5)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.WebBrowser4)
        Me.Controls.Add(Me.TextBox4)
        Me.Controls.Add(Me.RichTextBox1)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.WebBrowser3)
        Me.Controls.Add(Me.TextBox3)
        Me.Controls.Add(Me.WebBrowser2)
        Me.Controls.Add(Me.TextBox2)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.WebBrowser1)
        Me.Controls.Add(Me.TextBox1)
        Me.Controls.Add(Me.Command5)
        Me.Controls.Add(Me.Command2)
        Me.Controls.Add(Me.Command3)
        Me.Controls.Add(Me.Command4)
        Me.Controls.Add(Me.Command1)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.sndText)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.TextBox)
        Me.Controls.Add(Me.Label2)
        Me.DataBindings.Add(New System.Windows.Forms.Binding("Location", Global.LookupMaster.My.MySettings.Default, "Location", True, System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged))
        Me.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Location = Global.LookupMaster.My.MySettings.Default.Location
        Me.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.Name = "frmMain"
        Me.TopMost = True
        Me.ContextMenuStrip1.ResumeLayout(False)
        CType(Me.ErrorProvider1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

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
    Friend WithEvents TextBox1 As System.Windows.Forms.TextBox
    Friend WithEvents WebBrowser1 As System.Windows.Forms.WebBrowser
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents TextBox2 As System.Windows.Forms.TextBox
    Friend WithEvents WebBrowser2 As System.Windows.Forms.WebBrowser
    Friend WithEvents TextBox3 As System.Windows.Forms.TextBox
    Friend WithEvents WebBrowser3 As System.Windows.Forms.WebBrowser
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents RichTextBox1 As System.Windows.Forms.RichTextBox
    Friend WithEvents FontDialog1 As System.Windows.Forms.FontDialog
    Friend WithEvents TextBox4 As System.Windows.Forms.TextBox
    Friend WithEvents WebBrowser4 As System.Windows.Forms.WebBrowser
    Friend WithEvents ErrorProvider1 As ErrorProvider
    Friend WithEvents ContextMenuStrip1 As ContextMenuStrip
    Friend WithEvents Label6 As Label
    Friend WithEvents HamQTHxmlToolStripMenuItem1 As ToolStripMenuItem
    Friend WithEvents HamQTHadifToolStripMenuItem1 As ToolStripMenuItem
    Friend WithEvents HamCallToolStripMenuItem1 As ToolStripMenuItem
    Friend WithEvents QRZxmlToolStripMenuItem1 As ToolStripMenuItem
    Friend WithEvents QRZCQxmlStripSeparator5 As ToolStripSeparator
    Friend WithEvents SetupToolStripMenuItem1 As ToolStripMenuItem
    Friend WithEvents ClearToolStripMenuItem1 As ToolStripMenuItem
    Friend WithEvents OptionToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents AutoTransferOnLookupToolStripMenuItem1 As ToolStripMenuItem
    Friend WithEvents FieldsToTransferOnLookupToolStripMenuItem1 As ToolStripMenuItem
    Friend WithEvents NameToolStripMenuItem1 As ToolStripMenuItem
    Friend WithEvents QTHToolStripMenuItem1 As ToolStripMenuItem
    Friend WithEvents StateToolStripMenuItem1 As ToolStripMenuItem
    Friend WithEvents CNTYToolStripMenuItem1 As ToolStripMenuItem
    Friend WithEvents GridToolStripMenuItem1 As ToolStripMenuItem
    Friend WithEvents IOTAToolStripMenuItem1 As ToolStripMenuItem
    Friend WithEvents ToolStripSeparator6 As ToolStripSeparator
    Friend WithEvents CheckAllToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents UncheckAllToolStripMenuItem1 As ToolStripMenuItem
    Friend WithEvents OverwriteOnLogbookUpdateToolStripMenuItem1 As ToolStripMenuItem
    Friend WithEvents LookupWindowDataFontToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents LookupMasterVer10ToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ToolStripSeparator2 As ToolStripSeparator
    Friend WithEvents ToolStripSeparator1 As ToolStripSeparator
    Friend WithEvents QRZRUxmlToolStripMenuItem1 As ToolStripMenuItem
    Friend WithEvents WebBrowser5 As WebBrowser
    Friend WithEvents TextBox5 As TextBox
    Friend WithEvents Timer1 As Timer
    Friend WithEvents QRZCQxmlToolStripMenuItem1 As ToolStripMenuItem
    Friend WithEvents WebBrowser6 As WebBrowser
    Friend WithEvents TextBox6 As TextBox
    Friend WithEvents Timer2 As Timer
    Friend WithEvents Label8 As Label
    Friend WithEvents Timer3 As Timer
    Friend WithEvents TextBox7 As TextBox
    Friend WithEvents WebBrowser7 As WebBrowser
    Friend WithEvents UtilityProgramForLogger32ToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents Timer4 As Timer
    Friend WithEvents Timer5 As Timer
    Friend WithEvents Label9 As Label
    Friend WithEvents Timer6 As Timer
    Friend WithEvents Timer7 As Timer
    Friend WithEvents ToolStripMenuItem2 As ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem3 As ToolStripMenuItem
    Friend WithEvents ToolStripSeparator3 As ToolStripSeparator
    Friend WithEvents SaveFileDialog1 As SaveFileDialog
    Friend WithEvents OpenFileDialog1 As OpenFileDialog
    Friend WithEvents TextBox8 As TextBox
    Friend WithEvents Label10 As Label
    Friend WithEvents ToolStripSeparator4 As ToolStripSeparator
    Friend WithEvents ToolStripMenuItem1 As ToolStripMenuItem
    Friend WithEvents CheckCallWindowFontToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents FontDialog2 As FontDialog
    Friend WithEvents CheckCallWindpwForecolorToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ColorDialog1 As ColorDialog
    Friend WithEvents Label7 As Label
    Friend WithEvents Label12 As Label
    Friend WithEvents ToolStripSeparator5 As ToolStripSeparator
    Friend WithEvents ToolStripMenuItem4 As ToolStripMenuItem
    Friend WithEvents Label13 As Label
    Friend WithEvents Button1 As Button
    Friend WithEvents ToolStripMenuItem5 As ToolStripMenuItem
    Friend WithEvents ToolStripSeparator7 As ToolStripSeparator
End Class
