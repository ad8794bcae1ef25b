Imports LookupMaster
Imports WinApi
Imports Tests.Logger32Tests

''' <summary>
''' Each service's login, hit, miss and login errors as frmMain's DocumentCompleted handlers read
''' them, through the WebBrowser controls, the engine stand-in and the lookup services' stand-in.
''' </summary>
Public Class LookupTests

    ''' <summary>
    ''' Joins the texts of the form's LabelN controls with '|', in the order given, so one assert
    ''' checks many fields. Controls(key) searches only the form's direct children, so each label
    ''' must sit on the form itself.
    ''' </summary>
    Private Shared Function Labels(window As Form, ParamArray numbers As Integer()) As String
        Return String.Join("|", numbers.Select(Function(n) window.Controls("Label" & n).Text))
    End Function

    ''' <summary>
    ''' Gives one character per label: 'G' for a LightGreen background and '-' for anything else.
    ''' For example, "GG-" means the first two labels given are green and the third is not.
    ''' </summary>
    Private Shared Function Green(window As Form, ParamArray numbers As Integer()) As String
        Return String.Join("", numbers.Select(Function(n) If(window.Controls("Label" & n).BackColor = Color.LightGreen, "G", "-")))
    End Function

    <Fact>
    Sub QRZxml()
        UI.Run(Sub()
                   Dim c = Connect()
                   Module1.userName = "qrzuser"
                   ' A wrong password must turn Label12 red and show the service's own error text
                   ' in Label13.
                   Module1.passWord = "wrong"
                   Choose(c.Main.QRZxmlToolStripMenuItem1)
                   Assert.True(WaitFor(Function() c.Main.Label13.Text = " Username/password incorrect"))
                   Assert.Equal(Color.Red, c.Main.Label12.BackColor)

                   ' The accepted password holds '&', which would end a query-string or form value
                   ' if sent unescaped, so a good login shows that it reaches the service intact.
                   Module1.passWord = "qrz&pass"
                   Choose(c.Main.QRZxmlToolStripMenuItem1)
                   Assert.True(WaitFor(Function() c.Main.Label12.BackColor = Color.LightGreen))
                   ' A good login also fills the setup window's Label1 from the reply.
                   Assert.Equal("Dec 31 2026", LookupMasterTests.Setup().Label1.Text)

                   Lookup(c.Logger, "K1ABC")
                   Assert.True(WaitFor(Function() c.Main.Label5.Text = "K1ABC found"))
                   Dim window = LookupMaster.My.MyProject.Forms.frmQRZxml
                   ' Label1 holds the short name and Label2 the full name. The transfer string
                   ' below uses the short one, giving <NAME:4>Jack.
                   Assert.Equal("Jack|John Smith|Boston|MA|Suffolk|FN42aa|NA-046|United States|W1QSL", Labels(window, 1, 2, 3, 4, 5, 6, 7, 18, 21))
                   Assert.Equal("GG-", Green(window, 8, 9, 10))
                   Assert.True(window.Button2.Enabled)
                   Assert.Equal("Biography for K1ABC", Module1.strBio)
                   ' The address is asserted character for character, including the two spaces
                   ' before the state; the HamQTHadif version below has one.
                   Assert.Equal("To: K1ABC,John Smith,12 Main St,Boston  MA 02101,United States", window.TextBox1.Text)
                   Assert.Equal("<NAME:4>Jack<QTH:6>Boston<STATE:2>MA<CNTY:7>Suffolk<GRIDSQUARE:6>FN42aa<IOTA:6>NA-046", c.Main.Label9.Text)

                   ' A four-character grid ends at its closing tag.
                   Lookup(c.Logger, "W1AW")
                   Assert.True(WaitFor(Function() c.Main.Label5.Text = "W1AW found"))
                   Assert.Equal("FN31", window.Label6.Text)
                   ' The length tag is 4 here, where K1ABC gave 6, so the value and its length are
                   ' taken afresh on each lookup.
                   Assert.Contains("<GRIDSQUARE:4>FN31<", c.Main.Label9.Text)

                   Lookup(c.Logger, "N0XYZ")
                   Assert.True(WaitFor(Function() c.Main.Label5.Text = "N0XYZ not found"))

                   ' A key the service did not issue times out; a new login and the search follow.
                   Module1.idString = "expired"
                   Lookup(c.Logger, "DL1ABC")
                   Assert.True(WaitFor(Function() c.Main.Label13.Text = "Session Timeout"))
                   ' The longer 15-second wait covers the error, the new login and the repeated
                   ' search in turn.
                   Assert.True(WaitFor(Function() c.Main.Label5.Text = "DL1ABC found", 15))
                   Assert.Equal("Hans", window.Label1.Text)
               End Sub)
    End Sub

    <Fact>
    Sub HamQTHxml()
        UI.Run(Sub()
                   Dim c = Connect()
                   Module1.userName2 = "hamqth"
                   Module1.passWord2 = "wrong"
                   Choose(c.Main.HamQTHxmlToolStripMenuItem1)
                   ' HamQTH reports a different error text from QRZ, so each handler is checked
                   ' against its own wording.
                   Assert.True(WaitFor(Function() c.Main.Label13.Text = "Username or Password error"))
                   Assert.Equal(Color.Red, c.Main.Label12.BackColor)

                   Module1.passWord2 = "hq&pass"
                   Choose(c.Main.HamQTHxmlToolStripMenuItem1)
                   Assert.True(WaitFor(Function() c.Main.Label12.BackColor = Color.LightGreen))

                   Lookup(c.Logger, "DL1ABC")
                   Assert.True(WaitFor(Function() c.Main.Label5.Text = "DL1ABC found"))
                   Dim window = LookupMaster.My.MyProject.Forms.frmHamQTHxml
                   ' Germany: the DOK gives state and county.
                   Assert.Equal("Hans|Hans Meier|Berlin|D|01|JO62qm||Germany|D01", Labels(window, 1, 2, 3, 4, 5, 6, 7, 18, 22))
                   ' The DOK in Label22 is D01. Its first letter becomes state D and the rest
                   ' county 01, which the transfer string below shows with lengths 1 and 2.
                   Assert.Equal("G-G", Green(window, 8, 9, 10))
                   ' The empty IOTA is still sent, as <IOTA:0>, rather than left out.
                   Assert.Equal("<NAME:4>Hans<QTH:6>Berlin<STATE:1>D<CNTY:2>01<GRIDSQUARE:6>JO62qm<IOTA:0>", c.Main.Label9.Text)

                   Lookup(c.Logger, "N0XYZ")
                   Assert.True(WaitFor(Function() c.Main.Label5.Text = "N0XYZ not found"))
                   ' On a miss the result window is hidden, so the previous hit's data is not left
                   ' on screen.
                   Assert.False(window.Visible)

                   Module1.idString = "expired"
                   ' An expired session logs in again and searches once more.
                   Lookup(c.Logger, "UA3ABC")
                   Assert.True(WaitFor(Function() c.Main.Label5.Text = "UA3ABC found", 15))
                   ' The new login replaces the session key, so it no longer equals the one
                   ' planted above.
                   Assert.NotEqual("expired", Module1.idString)
                   ' Russia: state and county from the district.
                   Assert.Equal("MO|12", Labels(window, 4, 5))
               End Sub)
    End Sub

    <Fact>
    Sub HamQTHadif()
        UI.Run(Sub()
                   Dim c = Connect()
                   ' Unlike the XML services, this one is chosen before the credentials are set,
                   ' and the login error appears on the first lookup.
                   Choose(c.Main.HamQTHadifToolStripMenuItem1)
                   Module1.userName3 = "hamqth"
                   Module1.passWord3 = "wrong"
                   Lookup(c.Logger, "K1ABC")
                   Assert.True(WaitFor(Function() c.Main.Label13.Text = "Username or Password error"))
                   Assert.Equal(Color.Red, c.Main.Label12.BackColor)

                   Module1.passWord3 = "hq&pass"
                   Lookup(c.Logger, "K1ABC")
                   Assert.True(WaitFor(Function() c.Main.Label5.Text = "K1ABC found"))
                   Dim window = LookupMaster.My.MyProject.Forms.frmHamQTHadif
                   Assert.Equal("Jack|John Smith|Boston|MA|Suffolk|FN42aa|NA-046|United States", Labels(window, 1, 2, 3, 4, 5, 6, 7, 18))
                   Assert.Equal("GG-", Green(window, 8, 9, 10))
                   ' This address ends at the ZIP code, with no country line, unlike QRZ's.
                   Assert.Equal("To: K1ABC,John Smith,12 Main St,Boston MA 02101", window.TextBox1.Text)
                   Assert.Equal("<NAME:4>Jack<QTH:6>Boston<STATE:2>MA<CNTY:7>Suffolk<GRIDSQUARE:6>FN42aa<IOTA:6>NA-046", c.Main.Label9.Text)

                   Lookup(c.Logger, "N0XYZ")
                   Assert.True(WaitFor(Function() c.Main.Label5.Text = "N0XYZ not found"))
                   Assert.False(window.Visible)
               End Sub)
    End Sub

    <Fact>
    Sub HamCall()
        UI.Run(Sub()
                   Dim c = Connect()
                   Choose(c.Main.HamCallToolStripMenuItem1)
                   Module1.userName4 = "hamcall"
                   Module1.passWord4 = "wrong"
                   Lookup(c.Logger, "K1ABC")
                   Assert.True(WaitFor(Function() c.Main.Label13.Text = "Log in error or expired"))
                   Assert.Equal(Color.Red, c.Main.Label12.BackColor)

                   Module1.passWord4 = "hc&pass"
                   Lookup(c.Logger, "K1ABC")
                   Assert.True(WaitFor(Function() c.Main.Label5.Text = "K1ABC found"))
                   Dim window = LookupMaster.My.MyProject.Forms.frmHamCall
                   ' Here Label1 shows the call and Label2 only the first name. Label21 is empty
                   ' for K1ABC, as the trailing '|' shows.
                   Assert.Equal("K1ABC|John|Boston|MA|Suffolk|FN42aa|NA-046|USA|W1QSL|", Labels(window, 1, 2, 3, 4, 5, 6, 7, 18, 20, 21))
                   Assert.Equal("<NAME:4>John<QTH:6>Boston<STATE:2>MA<CNTY:7>Suffolk<GRIDSQUARE:6>FN42aa<IOTA:6>NA-046", c.Main.Label9.Text)

                   ' Outside the USA the state slot holds the QTH, and there is no state.
                   Lookup(c.Logger, "UA3ABC")
                   Assert.True(WaitFor(Function() c.Main.Label5.Text = "UA3ABC found"))
                   ' Label4 and Label7, which held MA and NA-046 for K1ABC, are empty for the
                   ' Russian call.
                   Assert.Equal("Ivan|Moscow|||R3ABC", Labels(window, 2, 3, 4, 7, 21))

                   Lookup(c.Logger, "N0XYZ")
                   Assert.True(WaitFor(Function() c.Main.Label5.Text = "N0XYZ not found"))
               End Sub)
    End Sub

    <Fact>
    Sub QRZRUxml()
        UI.Run(Sub()
                   Dim c = Connect()
                   Module1.userName5 = "ruuser"
                   Module1.passWord5 = "ru&pass"
                   Choose(c.Main.QRZRUxmlToolStripMenuItem1)
                   ' Only the good login is tried for this service.
                   Assert.True(WaitFor(Function() c.Main.Label12.BackColor = Color.LightGreen))

                   Lookup(c.Logger, "UA3ABC")
                   Assert.True(WaitFor(Function() c.Main.Label5.Text = "UA3ABC found"))
                   Dim window = LookupMaster.My.MyProject.Forms.frmQRZRUxml
                   Assert.Equal("UA3ABC|Ivan|MO|12|KO85sr|R3ABC", Labels(window, 1, 2, 4, 5, 6, 18))
                   Assert.Equal("-GG", Green(window, 8, 9, 10))
                   ' No QTH comes back for this call, so the field is sent empty as <QTH:0>.
                   Assert.Equal("<NAME:4>Ivan<QTH:0><STATE:2>MO<CNTY:2>12<GRIDSQUARE:6>KO85sr<IOTA:0>", c.Main.Label9.Text)

                   ' Without an English name the first word of the name is kept.
                   Lookup(c.Logger, "K1ABC")
                   Assert.True(WaitFor(Function() c.Main.Label5.Text = "K1ABC found"))
                   Assert.Equal("John", window.Label2.Text)

                   Lookup(c.Logger, "N0XYZ")
                   Assert.True(WaitFor(Function() c.Main.Label5.Text = "N0XYZ not found"))
               End Sub)
    End Sub

    <Fact>
    Sub QRZCQxml()
        UI.Run(Sub()
                   Dim c = Connect()
                   Module1.userName6 = "cquser"
                   Module1.passWord6 = "wrong"
                   Choose(c.Main.QRZCQxmlToolStripMenuItem1)
                   Assert.True(WaitFor(Function() c.Main.Label13.Text = "Password incorrect"))
                   Assert.Equal(Color.Red, c.Main.Label12.BackColor)

                   Module1.passWord6 = "cq&pass"
                   Choose(c.Main.QRZCQxmlToolStripMenuItem1)
                   Assert.True(WaitFor(Function() c.Main.Label12.BackColor = Color.LightGreen))
                   ' The good login fills Label22 of the setup window, and the same value appears
                   ' in Label22 of the result window below.
                   Assert.Equal("2027-06-30", LookupMasterTests.Setup().Label22.Text)

                   Lookup(c.Logger, "K1ABC")
                   ' This service's found text has two spaces before 'found', and the waits match
                   ' it exactly.
                   Assert.True(WaitFor(Function() c.Main.Label5.Text = "K1ABC  found"))
                   Dim window = LookupMaster.My.MyProject.Forms.frmQRZCQxml
                   Assert.Equal("K1ABC|John|Boston|MA|Suffolk|FN42aa|United States|2027-06-30", Labels(window, 1, 2, 3, 4, 5, 6, 18, 22))
                   ' Label23 is checked first here, so the pattern reads in the order 23, 8, 9,
                   ' 10.
                   Assert.Equal("GGG-", Green(window, 23, 8, 9, 10))
                   Assert.Equal("<NAME:4>John<QTH:6>Boston<STATE:2>MA<CNTY:7>Suffolk<GRIDSQUARE:6>FN42aa<IOTA:0>", c.Main.Label9.Text)

                   Lookup(c.Logger, "W1AW")
                   Assert.True(WaitFor(Function() c.Main.Label5.Text = "W1AW  found"))
                   Assert.Equal("FN31", window.Label6.Text)

                   Lookup(c.Logger, "N0XYZ")
                   Assert.True(WaitFor(Function() c.Main.Label5.Text = "N0XYZ not found"))

                   ' A key the service did not issue times out, and a new login follows without the search.
                   Module1.idString = "expired"
                   Lookup(c.Logger, "K1ABC")
                   Assert.True(WaitFor(Function() c.Main.Label12.BackColor = Color.LightGreen AndAlso Module1.idString <> "expired"))
                   ' Label5 read 'N0XYZ not found' before this lookup, so an empty Label5 shows
                   ' that the lookup cleared it and wrote no result.
                   Assert.Equal("", c.Main.Label5.Text)
               End Sub)
    End Sub

    <Fact>
    Sub DownloadsTheAGListFromEQSL()
        ' The file is made and then deleted, so its folder exists but the file itself must come
        ' from the download.
        Dim target = TempFile("AG.txt", "")
        File.Delete(target)
        UI.Run(Sub()
                   Serve()
                   Dim form = LookupMasterTests.Main()
                   ' Answers the save dialog with the target file, as a user would.
                   Dim answer As New Timer With {.Interval = 200}
                   ' PerformClick below does not return while the dialog is open modally. The
                   ' dialog runs its own message loop, so this timer keeps ticking and can find
                   ' the dialog as the open form with Modal set.
                   AddHandler answer.Tick,
                       Sub()
                           Dim dialog = Application.OpenForms.Cast(Of Form)().FirstOrDefault(Function(f) f.Modal)
                           If dialog Is Nothing Then Exit Sub
                           ' Stopping first means a later tick cannot act on another form.
                           answer.Stop()
                           ' The dialog is a Form with ordinary controls. The file-name combo box
                           ' is found by its proposed name, and its text is replaced with the
                           ' target path.
                           dialog.Controls.OfType(Of ComboBox)().First(Function(b) b.Text = "AGMemberListDated.txt").Text = target
                           dialog.Controls.OfType(Of Button)().First(Function(b) b.Text = "Save").PerformClick()
                       End Sub
                   answer.Start()
                   form.ToolStripMenuItem3.PerformClick()
               End Sub)
        ' This runs after Run has returned, once the click and the save have finished.
        Assert.Equal(File.ReadAllText(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "AGMemberListDated.txt")), File.ReadAllText(target))
    End Sub
End Class
