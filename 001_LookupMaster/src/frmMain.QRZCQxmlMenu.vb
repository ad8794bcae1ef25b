' Turns the text of a callsign lookup reply shown in WebBrowser6 into display fields and ADIF
' field strings, and also holds the menu, timer and drag handlers of the main form. The reply
' handler works on shared form fields: it fills the str* values and builds the matching adif*
' strings. TransferCheck then blanks each adif string whose menu item is unchecked and joins the
' rest into sendADIF. Transfer posts sendADIF to the external logger's text box. The order matters
' because Transfer sends whatever sendADIF already holds and then empties the adif strings. The
' source menu items uncheck one another, so one click leaves at most one of the six checked.
Imports IWshRuntimeLibrary
Imports System.Threading
Imports System.Net
Imports System.Xml.Serialization


Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Copies the reply body into TextBox6, and every later search reads that copy. InStr returns 0
    ''' when a tag is absent and a position of 1 or more otherwise, so "If InStr(...)" treats a
    ''' nonzero position as True. The three error checks run before any field is read, so an error
    ''' reply never reaches the lookup window.
    ''' </summary>
    Private Sub WebBrowser6_DocumentCompleted(sender As Object, e As WebBrowserDocumentCompletedEventArgs) Handles WebBrowser6.DocumentCompleted
        TextBox6.Text = WebBrowser6.Document.Body.InnerText

        ' A wrong password stops here with no new login, and the red Label12 marks the session
        ' state.
        If InStr(TextBox6.Text, "<Error>Password Incorrect</Error>") Then
            Label13.Text = "Password incorrect"
            Label12.BackColor = Color.Red
            Exit Sub
        End If

        ' On a timeout a new login starts and this reply is dropped without parsing, so the call
        ' has to be looked up again.
        If InStr(TextBox6.Text, "<Error>Session Timeout</Error>") Then
            Label13.Text = "Session Timeout"
            Label12.BackColor = Color.Red
            QRZCQLogin()
            Exit Sub
        End If

        ' Reaching this line means neither login error was found, so the session indicator turns
        ' green even when the call turns out to be unknown.
        Label12.BackColor = Color.LightGreen

        ' Leaving here skips reading the key, so idString and ExpDateString keep the values from
        ' the last reply that carried them.
        If InStr(TextBox6.Text, "<Error>Not found") <> 0 Then
            Label5.Text = searchCall + " not found"
            Label5.BackColor = Color.LightYellow
            Exit Sub
        End If

        'Get SessionID & Expire Date
        posFrom = InStr(TextBox6.Text, "<Key>")
        ' posFrom points at the "<" of "<Key>", and adding the tag's five characters moves it to
        ' the first character of the value. If "<Key>" starts at 10, the value starts at 15; with
        ' "</Key>" at 47 the length is 47 - 15 = 32.
        If posFrom <> 0 Then
            posFrom = posFrom + 5
            posTo = InStr(TextBox6.Text, "</Key>")
            lenSessionID = posTo - posFrom
            idString = Mid(TextBox6.Text, posFrom, lenSessionID)

            'Get Expire Date
            posFrom = InStr(TextBox6.Text, "<SubExp>")
            ' Eight is the length of "<SubExp>". The expiry text goes to the setup form here and
            ' to the lookup window further down.
            posFrom = posFrom + 8
            posTo = InStr(TextBox6.Text, "</SubExp>")
            lenExpDate = posTo - posFrom
            ExpDateString = Mid(TextBox6.Text, posFrom, lenExpDate)

            Label12.BackColor = Color.LightGreen
            Label5.Text = ""
            Label13.Text = "LookupMaster"
            frmSetup.Label22.Text = ExpDateString
        End If

        'Search for <call> </call>
        If InStr(TextBox6.Text, "<call>") <> 0 And InStr(TextBox6.Text, "</call>") <> 0 Then
            ' Both call tags must be present, or the handler exits above. A reply that carries a
            ' session key but no call therefore updates the session fields and stops without
            ' opening the lookup window.
            posFrom = InStr(TextBox6.Text, "<call>")
            posTo = InStr(TextBox6.Text, "</call>")
            ' Six is the length of "<call>". For "<call>k1abc</call>" at position 1, "</call>"
            ' sits at 12, so the length is 12 - 1 - 6 = 5, and Mid from 7 gives "k1abc", which is
            ' then uppercased to "K1ABC".
            lenCall = posTo - posFrom - 6
            strCall = Mid(TextBox6.Text, posFrom + 6, lenCall)
            strCall = UCase(strCall)
            ' CStr gives the length with no padding, so a four-character call
            ' gives "<CALLSIGN:4>" followed by the call.
            adifCall = "<CALLSIGN:" & CStr(Len(strCall)) & ">" & strCall
            ' Both status labels show searchCall, the call that was asked for, not the strCall
            ' text taken from the reply.
            Label5.Text = searchCall + "  found"
            Label6.Text = searchCall + "  found"
            Label5.BackColor = Color.LightYellow
        Else
            Exit Sub
        End If
        'Search for <country> </country>
        If InStr(TextBox6.Text, "<country>") Then
            ' The country is used only for display, and no ADIF string is built from it.
            posFrom = InStr(TextBox6.Text, "<country>")
            posTo = InStr(TextBox6.Text, "</country>")
            ' Nine is the length of "<country>", which is subtracted from the gap between the
            ' opening and closing tags.
            lenCountry = posTo - posFrom - 9
            strCountry = Mid(TextBox6.Text, posFrom + 9, lenCountry)
        Else
            strCountry = ""
        End If
        'Search for <name> </name>
        If InStr(TextBox6.Text, "<name>") Then
            posFrom = InStr(TextBox6.Text, "<name>") + 6
            posTo = InStr(TextBox6.Text, "</name>")
            lenName = posTo - posFrom
            strName = Mid(TextBox6.Text, posFrom, lenName)
            ' Commas become spaces and asterisks and parentheses are dropped. Split then breaks
            ' the text on spaces and only the first word is kept. "John (Jack)" becomes "John
            ' Jack" and then "John". An empty name, or one that starts with a space, leaves "".
            strName = Replace(strName, ",", " ")
            strName = Replace(strName, "*", "")
            strName = Replace(strName, "(", "")
            strName = Replace(strName, ")", "")
            Dim names As String() = Split(strName)

            strName = names(0)

        Else
            strName = ""
        End If
        ' The NAME field is built even when no name was found, giving "<NAME:0>". "John" gives
        ' "<NAME:4>John".
        adifName = "<NAME:" & CStr(Len(strName)) & ">" & strName
        'Search for <city> </city>
        If InStr(TextBox6.Text, "<city>") Then
            ' The city tag is what fills the QTH field. Its value starts just past the
            ' six-character "<city>".
            posFrom = InStr(TextBox6.Text, "<city>") + 6
            posTo = InStr(TextBox6.Text, "</city>")
            lenQTH = posTo - posFrom
            strQTH = Mid(TextBox6.Text, posFrom, lenQTH)
        Else
            strQTH = ""
        End If
        adifQTH = "<QTH:" & CStr(Len(strQTH)) & ">" & strQTH
        'Search for <dxcc> </dxcc>
        If InStr(TextBox6.Text, "<dxcc>") Then
            ' The DXCC value is zero-padded to three characters so it can be compared against the
            ' three-digit cases below. "<dxcc>6</dxcc>" gives length 1 and "006", and a two-digit
            ' value gets one leading zero.
            posFrom = InStr(TextBox6.Text, "<dxcc>")
            posTo = InStr(TextBox6.Text, "</dxcc>")
            lenDXCC = posTo - posFrom - 6
            strDXCC = Mid(TextBox6.Text, posFrom + 6, lenDXCC)
            If lenDXCC = 1 Then strDXCC = "00" & strDXCC
            If lenDXCC = 2 Then strDXCC = "0" & strDXCC
        End If

        ' Only the three listed codes go on to read state and county. Any other value blanks the
        ' state and jumps to the label that blanks the county.
        Select Case strDXCC
            Case "006", "110", "291"

            Case Else

                strState = ""
                GoTo SkipRest

        End Select

        'Search for <state> </state>
        If InStr(TextBox6.Text, "<state>") Then
            ' The state is taken as exactly two characters after the seven-character "<state>",
            ' and the closing tag is not looked for. "<state>MA</state>" gives "MA", and a longer
            ' value is cut to its first two characters.
            posFrom = InStr(TextBox6.Text, "<state>")
            lenState = 2
            strState = Mid(TextBox6.Text, posFrom + 7, lenState)
        Else
            strState = ""
        End If
        'search for <county> </county>
        If InStr(TextBox6.Text, "<county>") Then
            posFrom = InStr(TextBox6.Text, "<county>")
            posTo = InStr(TextBox6.Text, "</county>")
            ' Eight is the length of "<county>", so the value runs from just past the tag up to
            ' "</county>".
            lenCounty = posTo - posFrom - 8
            strCounty = Mid(TextBox6.Text, posFrom + 8, lenCounty)
        Else
' Both routes meet here: the reply had no county tag, or the DXCC code was outside the three
' listed, and the state was blanked before the jump. The county is blanked, so the ADIF carries a
' zero-length CNTY field rather than a leftover from an earlier lookup.
SkipRest:
            strCounty = ""

        End If
        ' Both strings are built after the two paths rejoin. Outside the listed codes the output
        ' is therefore "<STATE:0>" and "<CNTY:0>".
        adifState = "<STATE:" & CStr(Len(strState)) & ">" & strState
        adifCNTY = "<CNTY:" & CStr(Len(strCounty)) & ">" & strCounty

        'Search for <locator> </locator>
        If InStr(TextBox6.Text, "<locator>") Then
            posFrom = InStr(TextBox6.Text, "<locator>")
            posTo = InStr(TextBox6.Text, "</locator>")
            ' An eight-character locator such as "FN42ab12" gives a length of 8, which Math.Min
            ' cuts to 6, so the result is "FN42ab".
            lenGrid = Math.Min(posTo - posFrom - 9, 6)
            ' Takes the characters between the 9-character "<locator>" tag and "</locator>", at
            ' most six.
            strGrid = Mid(TextBox6.Text, posFrom + 9, lenGrid)
        Else
            strGrid = ""
        End If
        adifGrid = "<GRIDSQUARE:" & CStr(Len(strGrid)) & ">" & strGrid

        ' IOTA is never read from the reply, so checking its menu item adds only the empty field
        ' "<IOTA:0>".
        strIOTA = ""
        adifIOTA = "<IOTA:" & CStr(Len(strIOTA)) & ">" & strIOTA


        '<mqsl>1</mqsl>
        If InStr(TextBox6.Text, "<mqsl>1") <> 0 Then
            ' The QSL flag labels are only ever turned green here. QRZCQAllClear is what returns
            ' them to gray between lookups.
            frmQRZCQxml.Label23.BackColor = Color.LightGreen
        End If
        '<bqsl>1</bqsl>
        If InStr(TextBox6.Text, "<bqsl>1") <> 0 Then
            frmQRZCQxml.Label8.BackColor = Color.LightGreen
        End If
        '<lotw>1</lotw>
        If InStr(TextBox6.Text, "<lotw>1") <> 0 Then
            frmQRZCQxml.Label9.BackColor = Color.LightGreen
        End If
        '<eqsl>1</eqsl>
        If InStr(TextBox6.Text, "<eqsl>1") <> 0 Then
            frmQRZCQxml.Label10.BackColor = Color.LightGreen
        End If


        With frmQRZCQxml
            .Label1.Text = strCall
            .Label2.Text = strName
            .Label3.Text = strQTH
            .Label4.Text = strState
            .Label5.Text = strCounty
            .Label6.Text = strGrid
            .Label18.Text = strCountry
            .Label22.Text = ExpDateString
        End With
        ' TransferCheck runs before Transfer because Transfer sends whatever sendADIF holds.
        ' Without auto-transfer, sendADIF is built and shown but not sent.
        frmQRZCQxml.Show()
        TransferCheck()
        If AutoTransferOnLookupToolStripMenuItem1.Checked = True Then Transfer()
    End Sub

    ''' <summary>
    ''' Resets the parsed values and empties the lookup window, including turning the four QSL flag
    ''' labels back to gray. strName, strQTH and the adif strings are left as they are.
    ''' </summary>
    Public Sub QRZCQAllClear()
        strCall = ""
        strFname = ""
        strCountry = ""
        strState = ""
        strCounty = ""
        strGrid = ""
        strIOTA = ""
        ExpDateString = ""

        Label5.Text = ""
        Label13.Text = "LookupMaster"
        Label6.Text = "QRZCQxml"
        With frmQRZCQxml
            .Label1.Text = ""
            .Label2.Text = ""
            .Label3.Text = ""
            .Label4.Text = ""
            .Label5.Text = ""
            .Label6.Text = ""
            .Label7.Text = ""
            .Label18.Text = ""
            .Label22.Text = ""
            .Label8.BackColor = Color.Gray
            .Label9.BackColor = Color.Gray
            .Label10.BackColor = Color.Gray
            .Label23.BackColor = Color.Gray
        End With
    End Sub
    ''' <summary>
    ''' Overwrites each unchecked field's adif string with "". Checking a menu item again afterwards
    ''' does not bring the field back until a new reply rebuilds it. The joined result is also shown
    ''' on Label9.
    ''' </summary>
    Private Sub TransferCheck()

        If QTHToolStripMenuItem1.Checked = False Then adifQTH = ""
        If StateToolStripMenuItem1.Checked = False Then adifState = ""
        If CNTYToolStripMenuItem1.Checked = False Then adifCNTY = ""
        If GridToolStripMenuItem1.Checked = False Then adifGrid = ""
        If IOTAToolStripMenuItem1.Checked = False Then adifIOTA = ""
        If NameToolStripMenuItem1.Checked = False Then adifName = ""

        ' The callsign string is never part of this text. With only Name and Grid checked the
        ' result looks like "<NAME:3>Bob<GRIDSQUARE:6>" followed by the grid.
        sendADIF = adifName & adifQTH & adifState & adifCNTY & adifGrid & adifIOTA
        Label9.Text = sendADIF

    End Sub
    ''' <summary>
    ''' Sends only while flagUpdate is False. Message 12 is the Windows WM_SETTEXT message, which
    ''' replaces the whole text of the logger's text box with sendADIF, and the logger window is
    ''' then activated by its title. The adif strings are emptied whether or not anything was sent.
    ''' When flagUpdate is True, nothing is sent or cleared.
    ''' </summary>
    Private Sub Transfer()
        Select Case flagUpdate
            Case False
                ' Both conditions are needed: there must be text to send and a known window handle
                ' for the logger's text box.
                If Len(sendADIF) > 0 And Logger32TextBoxhWnd <> Nothing Then
                    SendMessage(Logger32TextBoxhWnd, 12, 0&, sendADIF)
                    AppActivate("Logger32")
                End If

                adifQTH = ""
                adifState = ""
                adifCNTY = ""
                adifGrid = ""
                adifIOTA = ""
                adifName = ""

            Case True


        End Select
    End Sub

    ''' <summary>
    ''' When the click leaves this item checked, the other five source items are unchecked and this
    ''' source's login starts. When it leaves the item unchecked, only the labels go back to
    ''' neutral. Unlike the other source handlers, this one stops Timer4 and resets sw only in the
    ''' checked branch.
    ''' </summary>
    Private Sub QRZxmlToolStripMenuItem1_Click(sender As Object, e As EventArgs) Handles QRZxmlToolStripMenuItem1.Click
        If QRZxmlToolStripMenuItem1.Checked = True Then
            Timer4.Enabled = False
            sw.Stop()
            sw.Reset()
            Label6.Text = "QRZxml"
            Label12.BackColor = Color.LightYellow
            Label5.Text = ""
            Label13.Text = "LookupMaster"
            HamQTHxmlToolStripMenuItem1.Checked = False
            HamQTHadifToolStripMenuItem1.Checked = False
            HamCallToolStripMenuItem1.Checked = False
            QRZRUxmlToolStripMenuItem1.Checked = False
            QRZCQxmlToolStripMenuItem1.Checked = False
            QRZLogIn()
            Exit Sub
        End If

        Label6.Text = "LookupMaster"
        Label12.BackColor = Color.LightYellow
        Label5.Text = ""
        Label13.Text = "LookupMaster"
    End Sub

    ''' <summary>
    ''' Same pattern for this source: Timer4 and the stopwatch stop on every click, and a login runs
    ''' only when the item ends up checked.
    ''' </summary>
    Private Sub HamQTHxmlToolStripMenuItem1_Click(sender As Object, e As EventArgs) Handles HamQTHxmlToolStripMenuItem1.Click
        Timer4.Enabled = False
        sw.Stop()
        sw.Reset()
        If HamQTHxmlToolStripMenuItem1.Checked = True Then
            Label6.Text = "HamQTHxml"
            Label12.BackColor = Color.LightYellow
            Label5.Text = ""
            Label13.Text = "LookupMaster"
            QRZxmlToolStripMenuItem1.Checked = False
            HamQTHadifToolStripMenuItem1.Checked = False
            HamCallToolStripMenuItem1.Checked = False
            QRZRUxmlToolStripMenuItem1.Checked = False
            QRZCQxmlToolStripMenuItem1.Checked = False
            HamQTHxmlLogIn()
            Exit Sub
        End If
        Label6.Text = "LookupMaster"
        Label12.BackColor = Color.LightYellow
        Label5.Text = ""
        Label13.Text = "LookupMaster"
    End Sub

    ''' <summary>
    ''' Choosing this source unchecks the others but starts no login.
    ''' </summary>
    Private Sub HamQTHadifToolStripMenuItem1_Click(sender As Object, e As EventArgs) Handles HamQTHadifToolStripMenuItem1.Click
        Timer4.Enabled = False
        sw.Stop()
        sw.Reset()
        If HamQTHadifToolStripMenuItem1.Checked = True Then
            Label6.Text = "HamQTHadif"
            Label12.BackColor = Color.LightYellow
            Label5.Text = ""
            Label13.Text = "LookupMaster"
            QRZxmlToolStripMenuItem1.Checked = False
            HamQTHxmlToolStripMenuItem1.Checked = False
            HamCallToolStripMenuItem1.Checked = False
            QRZRUxmlToolStripMenuItem1.Checked = False
            QRZCQxmlToolStripMenuItem1.Checked = False
            Exit Sub
        End If
        Label6.Text = "LookupMaster"
        Label12.BackColor = Color.LightYellow
        Label5.Text = ""
        Label13.Text = "LookupMaster"
    End Sub

    ''' <summary>
    ''' Choosing this source also unchecks the others without starting a login.
    ''' </summary>
    Private Sub HamCallToolStripMenuItem1_Click(sender As Object, e As EventArgs) Handles HamCallToolStripMenuItem1.Click
        Timer4.Enabled = False
        sw.Stop()
        sw.Reset()
        If HamCallToolStripMenuItem1.Checked = True Then
            Label6.Text = "HamCall"
            Label12.BackColor = Color.LightYellow
            Label5.Text = ""
            Label13.Text = "LookupMaster"
            QRZxmlToolStripMenuItem1.Checked = False
            HamQTHxmlToolStripMenuItem1.Checked = False
            HamQTHadifToolStripMenuItem1.Checked = False
            QRZRUxmlToolStripMenuItem1.Checked = False
            QRZCQxmlToolStripMenuItem1.Checked = False
            Exit Sub
        End If
        Label6.Text = "LookupMaster"
        Label12.BackColor = Color.LightYellow
        Label5.Text = ""
        Label13.Text = "LookupMaster"
    End Sub

    ''' <summary>
    ''' When checked, this item unchecks the other five sources and logs in through QRZRULogIn.
    ''' </summary>
    Private Sub QRZRUxmlToolStripMenuItem1_Click(sender As Object, e As EventArgs) Handles QRZRUxmlToolStripMenuItem1.Click
        Timer4.Enabled = False
        sw.Stop()
        sw.Reset()
        If QRZRUxmlToolStripMenuItem1.Checked = True Then
            Label6.Text = "QRZRUxml"
            Label12.BackColor = Color.LightYellow
            Label5.Text = ""
            Label13.Text = "LookupMaster"
            QRZxmlToolStripMenuItem1.Checked = False
            HamQTHxmlToolStripMenuItem1.Checked = False
            HamQTHadifToolStripMenuItem1.Checked = False
            HamCallToolStripMenuItem1.Checked = False
            QRZCQxmlToolStripMenuItem1.Checked = False
            QRZRULogIn()
            Exit Sub
        End If
        Label6.Text = "LookupMaster"
        Label12.BackColor = Color.LightYellow
        Label5.Text = ""
        Label13.Text = "LookupMaster"
    End Sub

    ''' <summary>
    ''' When checked, this item unchecks the others and logs in through QRZCQLogin, the same call
    ''' the reply handler uses after a session timeout.
    ''' </summary>
    Private Sub QRZCQxmlToolStripMenuItem1_Click(sender As Object, e As EventArgs) Handles QRZCQxmlToolStripMenuItem1.Click
        Timer4.Enabled = False
        sw.Stop()
        sw.Reset()
        If QRZCQxmlToolStripMenuItem1.Checked = True Then
            Label6.Text = "QRZCQxml"
            Label12.BackColor = Color.LightYellow
            Label5.Text = ""
            Label13.Text = "LookupMaster"
            QRZxmlToolStripMenuItem1.Checked = False
            HamQTHxmlToolStripMenuItem1.Checked = False
            HamQTHadifToolStripMenuItem1.Checked = False
            HamCallToolStripMenuItem1.Checked = False
            QRZRUxmlToolStripMenuItem1.Checked = False
            QRZCQLogin()
            Exit Sub
        End If
        Label6.Text = "LookupMaster"
        Label12.BackColor = Color.LightYellow
        Label5.Text = ""
        Label13.Text = "LookupMaster"
    End Sub

    ''' <summary>
    ''' Sends "&lt;EOR&gt;" to the logger's text box, replacing its text through the same message
    ''' Transfer uses. Setting flagUpdate to False lets the next Transfer send again. sendADIF is
    ''' emptied afterwards so the marker is not sent a second time.
    ''' </summary>
    Private Sub ClearToolStripMenuItem1_Click(sender As Object, e As EventArgs) Handles ClearToolStripMenuItem1.Click
        Label5.Text = ""
        Label13.Text = "LookupMaster"
        flagUpdate = False
        sendADIF = "<EOR>"
        If Len(sendADIF) > 0 And Logger32TextBoxhWnd <> Nothing Then
            SendMessage(Logger32TextBoxhWnd, 12, 0&, sendADIF)
            AppActivate("Logger32")
        End If
        sendADIF = ""
    End Sub

    Private Sub ToolStripMenuItem2_Click(sender As Object, e As EventArgs)

    End Sub

    ''' <summary>
    ''' Checking County also checks State, which keeps these menus from choosing a county field
    ''' without a state field.
    ''' </summary>
    Private Sub CNTYToolStripMenuItem1_Click(sender As Object, e As EventArgs) Handles CNTYToolStripMenuItem1.Click
        If CNTYToolStripMenuItem1.Checked = True Then
            If StateToolStripMenuItem1.Checked = False Then StateToolStripMenuItem1.Checked = True
        End If
    End Sub

    ''' <summary>
    ''' Unchecking State also unchecks County, the other half of the same pairing.
    ''' </summary>
    Private Sub StateToolStripMenuItem1_Click(sender As Object, e As EventArgs) Handles StateToolStripMenuItem1.Click
        If StateToolStripMenuItem1.Checked = False Then
            If CNTYToolStripMenuItem1.Checked = True Then CNTYToolStripMenuItem1.Checked = False
        End If
    End Sub
    ''' <summary>
    ''' Setting Checked from code does not raise Click, so the State and County pairing handlers do
    ''' not run here. Clearing both together keeps the pairing anyway.
    ''' </summary>
    Private Sub UncheckAllToolStripMenuItem1_Click(sender As Object, e As EventArgs) Handles UncheckAllToolStripMenuItem1.Click
        NameToolStripMenuItem1.Checked = False
        QTHToolStripMenuItem1.Checked = False
        StateToolStripMenuItem1.Checked = False
        CNTYToolStripMenuItem1.Checked = False
        GridToolStripMenuItem1.Checked = False
        IOTAToolStripMenuItem1.Checked = False
    End Sub

    Private Sub ToolStripMenuItem1_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem1.Click
        Me.Activate()
    End Sub

    Private Sub QRZToolStripMenuItem_Click(sender As Object, e As EventArgs)

    End Sub

    ''' <summary>
    ''' Records where the left button went down, in the coordinates of whichever control raised the
    ''' event, and this is the anchor for dragging the form.
    ''' </summary>
    Private Sub Label13_MouseDown(sender As Object, e As MouseEventArgs) Handles Label13.MouseDown, Me.MouseDown
        If (e.Button And System.Windows.Forms.MouseButtons.Left) = System.Windows.Forms.MouseButtons.Left Then
            mousePoint = New System.Drawing.Point(e.X, e.Y)
        End If
    End Sub

    ''' <summary>
    ''' While the left button is held, the form moves by the cursor's offset from the anchor. A
    ''' press at (10,5) and a move to (14,2) shifts the form by +4 and -3. Because the form follows
    ''' the cursor, later offsets stay small.
    ''' </summary>
    Private Sub Label13_MouseMove(sender As Object, e As MouseEventArgs) Handles Label13.MouseMove, Me.MouseMove

        If (e.Button And System.Windows.Forms.MouseButtons.Left) = System.Windows.Forms.MouseButtons.Left Then
            Me.Left = Me.Left + (e.X - mousePoint.X)
            Me.Top = Me.Top + (e.Y - mousePoint.Y)
        End If
    End Sub

    Private Sub OverwriteOnLogbookUpdateToolStripMenuItem1_Click(sender As Object, e As EventArgs) Handles OverwriteOnLogbookUpdateToolStripMenuItem1.Click

    End Sub

    ''' <summary>
    ''' Sizes are limited to 9 through 14 points. The dialog's result is not checked, and after
    ''' Cancel the Font property still holds the font it opened with, so that font is reapplied.
    ''' Each lookup window gets its own set of labels, and the chosen font is stored in the setting.
    ''' </summary>
    Private Sub LookupWindowDataFontToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles LookupWindowDataFontToolStripMenuItem.Click
        FontDialog1.Font = My.Settings.LookupWindowDatafont

        FontDialog1.MaxSize = 14
        FontDialog1.MinSize = 9

        FontDialog1.ShowDialog()
        With frmHamQTHadif
            .Label1.Font = FontDialog1.Font
            .Label2.Font = FontDialog1.Font
            .Label3.Font = FontDialog1.Font
            .Label4.Font = FontDialog1.Font
            .Label5.Font = FontDialog1.Font
            .Label6.Font = FontDialog1.Font
            .Label7.Font = FontDialog1.Font
            .Label18.Font = FontDialog1.Font
        End With
        With frmHamQTHxml
            .Label1.Font = FontDialog1.Font
            .Label2.Font = FontDialog1.Font
            .Label3.Font = FontDialog1.Font
            .Label4.Font = FontDialog1.Font
            .Label5.Font = FontDialog1.Font
            .Label6.Font = FontDialog1.Font
            .Label7.Font = FontDialog1.Font
            .Label18.Font = FontDialog1.Font
            .Label20.Font = FontDialog1.Font
            .Label22.Font = FontDialog1.Font
        End With
        With frmQRZxml
            .Label1.Font = FontDialog1.Font
            .Label2.Font = FontDialog1.Font
            .Label3.Font = FontDialog1.Font
            .Label4.Font = FontDialog1.Font
            .Label5.Font = FontDialog1.Font
            .Label6.Font = FontDialog1.Font
            .Label7.Font = FontDialog1.Font
            .Label18.Font = FontDialog1.Font
        End With
        With frmHamCall
            .Label1.Font = FontDialog1.Font
            .Label2.Font = FontDialog1.Font
            .Label3.Font = FontDialog1.Font
            .Label4.Font = FontDialog1.Font
            .Label5.Font = FontDialog1.Font
            .Label6.Font = FontDialog1.Font
            .Label7.Font = FontDialog1.Font
            .Label18.Font = FontDialog1.Font
        End With
        With frmQRZRUxml
            .Label1.Font = FontDialog1.Font
            .Label2.Font = FontDialog1.Font
            .Label3.Font = FontDialog1.Font
            .Label4.Font = FontDialog1.Font
            .Label5.Font = FontDialog1.Font
            .Label6.Font = FontDialog1.Font
            .Label7.Font = FontDialog1.Font
        End With
        With frmQRZCQxml
            .Label1.Font = FontDialog1.Font
            .Label2.Font = FontDialog1.Font
            .Label3.Font = FontDialog1.Font
            .Label4.Font = FontDialog1.Font
            .Label5.Font = FontDialog1.Font
            .Label6.Font = FontDialog1.Font
            .Label7.Font = FontDialog1.Font
        End With
        My.Settings.LookupWindowDatafont = FontDialog1.Font

    End Sub

    Private Sub CheckAllToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles CheckAllToolStripMenuItem.Click
        NameToolStripMenuItem1.Checked = True
        QTHToolStripMenuItem1.Checked = True
        StateToolStripMenuItem1.Checked = True
        CNTYToolStripMenuItem1.Checked = True
        GridToolStripMenuItem1.Checked = True
        IOTAToolStripMenuItem1.Checked = True
    End Sub
    ''' <summary>
    ''' A one-shot timer that switches itself off first so it fires once per start. It runs a lookup
    ''' only when there is a call to search for.
    ''' </summary>
    Private Sub Timer1_Tick(sender As Object, e As EventArgs) Handles Timer1.Tick
        Timer1.Enabled = False

        If searchCall <> "" Then lookup()

    End Sub

    ''' <summary>
    ''' The same one-shot pattern, but this lookup runs with no check on searchCall.
    ''' </summary>
    Private Sub Timer2_Tick(sender As Object, e As EventArgs) Handles Timer2.Tick
        Timer2.Enabled = False
        lookup()

    End Sub

    Private Sub Label8_Click(sender As Object, e As EventArgs) Handles Label8.Click

    End Sub

    ''' <summary>
    ''' One-shot timer that runs a single HamQTHxmlSearch.
    ''' </summary>
    Private Sub Timer3_Tick(sender As Object, e As EventArgs) Handles Timer3.Tick
        Timer3.Enabled = False
        HamQTHxmlSearch()
    End Sub

    Private Sub UtilityProgramForLogger32ToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles UtilityProgramForLogger32ToolStripMenuItem.Click
        Process.Start("http://utility.example/logger32/UtilityProgram/UtilityProgram.htm")
    End Sub

    Private Sub Label5_Click(sender As Object, e As EventArgs) Handles Label5.Click
    End Sub

    Private Sub Timer4_Tick(sender As Object, e As EventArgs) Handles Timer4.Tick

    End Sub


    ''' <summary>
    ''' Acts as a response timeout: if TextBox2 is still empty when the timer fires, no reply
    ''' arrived in time.
    ''' </summary>
    Private Sub Timer5_Tick(sender As Object, e As EventArgs) Handles Timer5.Tick
        Timer5.Enabled = False
        If TextBox2.Text = "" Then
            Label5.Text = "No response from HamQTH"
            Label12.BackColor = Color.LightYellow
        End If

    End Sub

    ''' <summary>
    ''' Logs in first and then starts Timer7, so the search begins one Timer7 interval after the
    ''' login call.
    ''' </summary>
    Private Sub Timer6_Tick(sender As Object, e As EventArgs) Handles Timer6.Tick
        Timer6.Enabled = False
        QRZLogIn()
        Timer7.Enabled = True

    End Sub

    ''' <summary>
    ''' The second half of the chain started by Timer6: it runs QRZSearch once.
    ''' </summary>
    Private Sub Timer7_Tick(sender As Object, e As EventArgs) Handles Timer7.Tick
        Timer7.Enabled = False

        QRZSearch()
    End Sub

    ''' <summary>
    ''' Offers a default file name and downloads only when the dialog returns OK. DownloadFile is
    ''' synchronous, so the form waits until the file is written to the chosen path.
    ''' </summary>
    Private Sub ToolStripMenuItem3_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem3.Click
        strPath = System.Windows.Forms.Application.StartupPath
        Dim s As New SaveFileDialog
        s.FileName = "AGMemberListDated.txt"
        If (s.ShowDialog() = Windows.Forms.DialogResult.OK) Then
            Dim MyWebClient As New WebClient()
            MyWebClient.DownloadFile("http://www.eqsl.cc/qslcard/DownloadedFiles/AGMemberListDated.txt", s.FileName)
        End If
    End Sub

End Class
