Imports System.Reflection
Imports LookupMaster

''' <summary>LookupMaster's jobs that need neither Logger32 nor a lookup service.</summary>
Public Class LookupMasterTests

    ''' <summary>frmMain as the program makes it: the default instance, shown.</summary>
    Friend Shared Function Main() As frmMain
        ' Reads the VB default instance, which is created anew once the previous one has been
        ' closed and disposed. Show is called only when the form is hidden, so repeated calls
        ' within a test reuse the same visible form.
        Dim form = LookupMaster.My.MyProject.Forms.frmMain
        If Not form.Visible Then form.Show()
        Return form
    End Function

    ''' <summary>
    ''' Returns the default setup form without showing it, so each caller decides whether it is
    ''' visible.
    ''' </summary>
    Friend Shared Function Setup() As frmSetup
        Return LookupMaster.My.MyProject.Forms.frmSetup
    End Function

    <Fact>
    Sub CheckCallShowsTheMatchingLinesOrNotFound()
        ' The file mixes separators. The K1ABC lines with '=' and ',' are expected back with the
        ' separator turned into a space. K1ABCD=Other must not match, although it starts with
        ' K1ABC.
        Dim file = TempFile("checkcall.txt", "K1ABC=John Smith" & vbCrLf & "W1AW Hiram" & vbCrLf & "K1ABC,second line" & vbCrLf & "K1ABCD=Other" & vbCrLf)
        UI.Run(Sub()
                   Dim form = Main()
                   Setup().Show()
                   Setup().TextBox13.Text = file
                   Setup().Button1.PerformClick()
                   Assert.True(Module1.boolFile_Exists)
                   ' The menu item toggles, so it is clicked only when unchecked; an earlier test
                   ' on the shared form may have left it on.
                   If Not form.ToolStripMenuItem2.Checked Then form.ToolStripMenuItem2.PerformClick()
                   Assert.Equal(Color.LightGreen, form.Label10.BackColor)
                   Dim check = LookupMaster.My.MyProject.Forms.frmCheckCall

                   form.RichTextBox1.Text = "<CALL:5>K1ABC"
                   ' The call is given as an ADIF field in RichTextBox1, and Timer2 is enabled so
                   ' that its tick handles it. WaitFor keeps pumping messages until that tick has
                   ' set Label7.
                   form.Timer2.Enabled = True
                   Assert.True(WaitFor(Function() form.Label7.Text = "K1ABC found"))
                   Assert.Equal("K1ABC John Smith" & vbCrLf & "K1ABC second line" & vbCrLf, check.Label1.Text)
                   Assert.True(check.Visible)
                   Assert.Equal("checkcall.txt", check.Text)

                   form.RichTextBox1.Text = "<CALL:5>N0XYZ"
                   form.Timer2.Enabled = True
                   Assert.True(WaitFor(Function() form.Label7.Text = "N0XYZ not found"))
                   Assert.Equal("N0XYZ not found", check.Label1.Text)
               End Sub)
    End Sub

    <Fact>
    Sub SetupSavesToSettingsAndModule1()
        UI.Run(Sub()
                   Main()
                   Dim setup = LookupMasterTests.Setup()
                   setup.Show()
                   setup.TextBox1.Text = "qrzuser"
                   setup.TextBox2.Text = "qrzpass"
                   setup.TextBox12.Text = "cqpass"
                   setup.Button1.PerformClick()
                   Assert.False(setup.Visible)
                   ' Reload reads the persisted settings back, so the asserts check what Button1
                   ' saved rather than what is held in memory.
                   LookupMaster.My.MySettings.Default.Reload()
                   Assert.Equal("qrzuser", LookupMaster.My.MySettings.Default.userName)
                   Assert.Equal("cqpass", LookupMaster.My.MySettings.Default.passWord6)
                   Assert.Equal("qrzpass", Module1.passWord)
                   Assert.Equal("cqpass", Module1.passWord6)

                   ' After Close the default instance is disposed, so Setup() makes a new form
                   ' whose text boxes must be filled from the saved settings.
                   setup.Close()
                   setup = LookupMasterTests.Setup()
                   setup.Show()
                   Assert.Equal("qrzuser", setup.TextBox1.Text)
                   Assert.Equal("cqpass", setup.TextBox12.Text)
                   setup.Hide()
               End Sub)
    End Sub

    <Fact>
    Sub CountyImpliesStateAndTransferCheckLeavesOutUntickedFields()
        UI.Run(Sub()
                   Dim form = Main()
                   ' Starting from nothing ticked, ticking county ticks state too, and unticking
                   ' state unticks county, so county is never kept without state.
                   form.UncheckAllToolStripMenuItem1.PerformClick()
                   form.CNTYToolStripMenuItem1.PerformClick()
                   Assert.True(form.StateToolStripMenuItem1.Checked)
                   form.StateToolStripMenuItem1.PerformClick()
                   Assert.False(form.CNTYToolStripMenuItem1.Checked)

                   form.NameToolStripMenuItem1.PerformClick()
                   form.GridToolStripMenuItem1.PerformClick()
                   Module1.adifName = "<NAME:3>Bob"
                   Module1.adifQTH = "<QTH:6>Boston"
                   Module1.adifState = "<STATE:2>MA"
                   Module1.adifCNTY = "<CNTY:7>Suffolk"
                   Module1.adifGrid = "<GRIDSQUARE:6>FN42aa"
                   Module1.adifIOTA = "<IOTA:6>NA-046"
                   ' TransferCheck is not public, so it is called through reflection. With only
                   ' Name and Grid ticked, the six ADIF fields set above reduce to those two, in
                   ' field order.
                   GetType(frmMain).GetMethod("TransferCheck", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(form, Nothing)
                   Assert.Equal("<NAME:3>Bob<GRIDSQUARE:6>FN42aa", form.Label9.Text)
                   ' Ticks every field again, because the default frmMain lives on into the later
                   ' tests that share this UI thread.
                   form.CheckAllToolStripMenuItem.PerformClick()
               End Sub)
    End Sub

    <Fact>
    Sub StartLoadsTheSettingsAndOpensSetupForACheckedServiceWithoutCredentials()
        UI.Run(Sub()
                   ' Closing frmMain makes Main() build a new form, whose load reads the settings
                   ' written below.
                   LookupMaster.My.MyProject.Forms.frmMain.Close()
                   Setup().Hide()
                   With LookupMaster.My.MySettings.Default
                       .QRZxml = False
                       .HamQTHxml = False
                       .HamQTHadif = False
                       .HamCall = True
                       .QRZRUxml = False
                       .QRZCQxml = False
                       .userName4 = ""
                       .TransferGrid = False
                   End With
                   Dim form = Main()
                   Assert.True(form.HamCallToolStripMenuItem1.Checked)
                   Assert.False(form.GridToolStripMenuItem1.Checked)
                   Assert.Equal("HamCall", form.Label6.Text)
                   Assert.True(Setup().Visible)
                   form.CheckAllToolStripMenuItem.PerformClick()
               End Sub)
    End Sub
End Class
