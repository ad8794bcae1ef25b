Imports LookupMaster
Imports WinApi

''' <summary>
''' frmMain as the program makes it, talking to the Logger32 stand-in through the user32 stand-in,
''' and looking up calls through its WebBrowser controls, the engine stand-in and the lookup
''' services' stand-in.
''' </summary>
Public Class Logger32Tests

    Private Shared server As LookupServer.Server

    ''' <summary>
    ''' A new frmMain connected to a new Logger32 stand-in, which rejects the names in taken. The
    ''' lookup services' stand-in runs on the LOOKUP_PORT setting.
    ''' </summary>
    Friend Shared Function Connect(Optional taken As String = "", Optional lookupOnStartup As Boolean = False) As (Main As frmMain, Logger As Logger32)
        Serve()
        LookupMaster.My.MyProject.Forms.frmMain.Close()
        For Each f In Application.OpenForms.OfType(Of Logger32)().ToList()
            f.Close()
        Next
        Environment.SetEnvironmentVariable("LOGGER32_TAKEN", taken)
        Dim logger As New Logger32
        logger.Show()
        Module1.searchCall = ""
        Module1.Logger32TextBoxhWnd = IntPtr.Zero
        LookupMaster.My.MySettings.Default.EnableLookupOnStartup = lookupOnStartup
        Dim form = LookupMasterTests.Main()
        Assert.True(WaitFor(Function() Module1.Logger32TextBoxhWnd = logger.txtLog.Handle, 20))
        form.CheckAllToolStripMenuItem.PerformClick()
        Return (form, logger)
    End Function

    ''' <summary>Starts the lookup services' stand-in at the LOOKUP_PORT setting, once.</summary>
    Friend Shared Sub Serve()
        If server Is Nothing Then
            server = New LookupServer.Server(AppDomain.CurrentDomain.BaseDirectory)
            server.Start(CInt(Environment.GetEnvironmentVariable("LOOKUP_PORT")))
        End If
    End Sub

    ''' <summary>Selects the service in the menu; one already checked is first unchecked.</summary>
    Friend Shared Sub Choose(item As ToolStripMenuItem)
        If item.Checked Then item.PerformClick()
        item.PerformClick()
    End Sub

    ''' <summary>Selects QRZxml with the stand-in's user and waits for the login.</summary>
    Private Shared Sub LogInToQRZxml(form As frmMain)
        Module1.userName = "qrzuser"
        Module1.passWord = "qrz&pass"
        Choose(form.QRZxmlToolStripMenuItem1)
        Assert.True(WaitFor(Function() form.Label12.BackColor = Color.LightGreen))
    End Sub

    ''' <summary>The call typed into Logger32 and sent for lookup.</summary>
    Friend Shared Sub Lookup(logger As Logger32, callsign As String)
        logger.txtCall.Text = callsign
        logger.btnCall.PerformClick()
    End Sub

    <Fact>
    Sub ConnectsOnTheNextNameAfterARejection()
        UI.Run(Sub()
                   Dim c = Connect("Logger32 1", lookupOnStartup:=True)
                   Assert.Equal("Connected to Logger32 using RegisteredWindowsMessage: Logger32 2", c.Main.Label2.Text)
                   Assert.Equal(Color.LightGreen, c.Main.Label4.BackColor)
                   Assert.Equal("<APP_RADIO_MODE:3>FT8", c.Main.RichTextBox1.Text)
                   ' Lookup on startup: the first APP_RADIO_MODE asks Logger32 for the call (29).
                   Assert.True(WaitFor(Function() c.Logger.lstMessages.Items.Contains("Message 29")))
               End Sub)
    End Sub

    <Fact>
    Sub CommandsAndExitReachLogger32()
        UI.Run(Sub()
                   Dim c = Connect()
                   c.Main.sndText.Text = "hello"
                   c.Main.Command1.PerformClick()
                   Assert.Equal("hello", c.Logger.txtLog.Text)
                   c.Main.Command4.PerformClick()
                   c.Main.Command3.PerformClick()
                   c.Main.Command2.PerformClick()
                   c.Main.Command5.PerformClick()
                   c.Main.Button1.PerformClick()
                   Dim expected = {"Message 11", "Message 12", "Message 25", "Message 26", "Message 25", "Message 26", "Message 29"}
                   Assert.True(WaitFor(Function() c.Logger.lstMessages.Items.Count = expected.Length))
                   Assert.Equal(expected, c.Logger.lstMessages.Items.Cast(Of String)())
                   c.Main.ToolStripMenuItem4.PerformClick()
                   Assert.Equal("Message 4", c.Logger.lstMessages.Items(expected.Length))
               End Sub)
    End Sub

    <Fact>
    Sub TransfersOnlyWithAutoTransferAndNoLogbookUpdate()
        UI.Run(Sub()
                   Dim c = Connect()
                   LogInToQRZxml(c.Main)
                   If c.Main.AutoTransferOnLookupToolStripMenuItem1.Checked Then c.Main.AutoTransferOnLookupToolStripMenuItem1.PerformClick()
                   Dim adif = "<NAME:4>Jack<QTH:6>Boston<STATE:2>MA<CNTY:7>Suffolk<GRIDSQUARE:6>FN42aa<IOTA:6>NA-046"

                   Lookup(c.Logger, "K1ABC")
                   Assert.True(WaitFor(Function() c.Main.Label9.Text = adif))
                   Assert.Equal("K1ABC", Module1.searchCall)
                   Assert.Equal("", c.Logger.txtLog.Text)

                   c.Main.AutoTransferOnLookupToolStripMenuItem1.PerformClick()
                   Lookup(c.Logger, "K1ABC")
                   Assert.True(WaitFor(Function() c.Logger.txtLog.Text = adif))

                   ' A logbook update searches at once, with the window's buttons, and sends nothing.
                   c.Logger.txtLog.Text = ""
                   c.Main.Label9.Text = ""
                   c.Logger.btnUpdate.PerformClick()
                   Assert.True(Module1.flagUpdate)
                   Assert.True(WaitFor(Function() c.Main.Label9.Text = adif))
                   Dim window = LookupMaster.My.MyProject.Forms.frmQRZxml
                   Assert.Equal(366, window.Height)
                   Assert.True(window.Button1.Enabled AndAlso window.Button3.Enabled AndAlso window.TextBox1.Enabled)
                   Application.DoEvents()
                   Assert.Equal("", c.Logger.txtLog.Text)
                   c.Main.AutoTransferOnLookupToolStripMenuItem1.PerformClick()
               End Sub)
    End Sub

    <Fact>
    Sub ClearsFromLogger32AndToLogger32()
        UI.Run(Sub()
                   Dim c = Connect()
                   LogInToQRZxml(c.Main)
                   Lookup(c.Logger, "K1ABC")
                   Dim window = LookupMaster.My.MyProject.Forms.frmQRZxml
                   Assert.True(WaitFor(Function() window.Visible AndAlso window.Label1.Text = "Jack"))

                   c.Logger.btnEOR.PerformClick()
                   Assert.False(window.Visible)
                   Assert.Equal("", window.Label1.Text)
                   Assert.Equal("", c.Main.Label5.Text)

                   c.Main.ClearToolStripMenuItem1.PerformClick()
                   Assert.Equal("<EOR>", c.Logger.txtLog.Text)
               End Sub)
    End Sub
End Class
