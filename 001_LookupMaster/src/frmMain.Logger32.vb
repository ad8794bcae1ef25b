' Connects the main form to an external logger through registered window messages and turns the
' text the logger writes into call-sign lookups. On load, settings are restored and
' connectToLogger32 starts the handshake. Timer_Tick then registers a message name and posts a
' request. WndProc handles the replies: a rejection re-arms the timer so the next name is tried,
' and an acceptance hands RichTextBox1 to the logger. From then on, RichTextBox1_TextChanged
' parses the text the logger writes to set searchCall, and lookup, eQSLCheck and the provider
' search routines work from that value. The shared state is module-level, including L32hWnd,
' L32Msg, Connected, searchCall and the flag variables.
Option Strict Off
Option Explicit On

Imports System.IO

Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Only messages whose Msg equals the registered L32Msg are handled here; every message,
    ''' handled or not, still goes on to MyBase.WndProc so normal form processing is kept.
    ''' </summary>
    Protected Overrides Sub WndProc(ByRef m As System.Windows.Forms.Message)
        ' The WParam value selects the kind of reply and LParam carries its data; codes with empty
        ' Case bodies are accepted and ignored.
        If m.Msg = L32Msg Then
            Select Case m.WParam
                Case 0
                    Label2.Text = Label2.Text + vbCrLf + "Logger32 replied with " + CStr(CInt(m.LParam))
                    ' An LParam of 0 means the request was refused. The timer is restarted with
                    ' the short rejectRetry interval, which no longer equals isLogger32There, so
                    ' Timer_Tick moves on to the next registered name rather than looking for the
                    ' window again.
                    If m.LParam = 0 Then
                        Connected = False
                        Timer.Interval = rejectRetry
                        Timer.Enabled = True
                    Else
                        ' Both posts go out only after acceptance, because L32Msg is now the name
                        ' the logger agreed to use.
                        Connected = True
                        Label2.Text = "Connected to Logger32 using RegisteredWindowsMessage: " + tBuffer
                        Label4.BackColor = Color.LightGreen
                        'Following code takes over display in Logger32 windows.
                        PostMessage(L32hWnd, L32Msg, 2, RichTextBox1.Handle)
                        'Following code tells Logger32 to send us messages by writting into its window - similar to DDE code.
                        PostMessage(L32hWnd, L32Msg, 3, 0)
                    End If
                Case 1
                Case 3
                    ' The handle kept here is what Command1_Click needs; until this reply arrives
                    ' it stays 0 and Command1 sends nothing.
                    Logger32TextBoxhWnd = m.LParam
                Case 99
                    RadioInUse = "Using Radio " + CStr(CInt(m.LParam))
                Case 100
                Case 101
                Case 105
                    Label3.Text = "Received message 105"
                Case 109
                    ' Clearing flagUpdate ends the update mode that RichTextBox1_TextChanged turns
                    ' on for an APP_QSO_UPDATE record.
                    flagUpdate = False
                    frmQRZxml.Height = 259
                    frmHamQTHxml.Height = 233
                    frmHamQTHadif.Height = 226
                    Timer2.Enabled = True
                Case Else
            End Select
        End If
        MyBase.WndProc(m)
    End Sub

    ''' <summary>
    ''' Runs the optional CheckCall file check first. It then runs exactly one provider search,
    ''' chosen by the first checked menu item in this order; each branch ends with Exit Sub so later
    ''' providers are never reached.
    ''' </summary>
    Private Sub lookup()
        If ToolStripMenuItem2.Checked = True And boolFile_Exists = True Then
            eQSLCheck()
        End If

        If QRZxmlToolStripMenuItem1.Checked = True Then
            ' The XML providers search only while Label12 is LightGreen. When it is not, the
            ' branch still exits, so no other provider is tried as a fallback.
            If Label12.BackColor = Color.LightGreen Then
                QRZSearch()
            End If
            Exit Sub
        End If

        If HamQTHxmlToolStripMenuItem1.Checked = True Then
            If Label12.BackColor = Color.LightGreen Then
                HamQTHxmlSearch()
            End If
            Exit Sub
        End If

        ' The HamQTHadif and HamCall searches are not gated on Label12.
        If HamQTHadifToolStripMenuItem1.Checked = True Then
            HamQTHadifSearch()
            Exit Sub
        End If

        If HamCallToolStripMenuItem1.Checked = True Then
            HamCallSearch()
            Exit Sub
        End If

        If QRZRUxmlToolStripMenuItem1.Checked = True Then
            If Label12.BackColor = Color.LightGreen Then
                QRZRUSearch()
            End If
            Exit Sub
        End If

        If QRZCQxmlToolStripMenuItem1.Checked = True Then
            If Label12.BackColor = Color.LightGreen Then
                QRZCQSearch()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Scans the whole CheckCall file for lines whose first token equals searchCall, case for case.
    ''' All matching lines are collected, not just the first, and the result is shown in both
    ''' frmEQSL and frmCheckCall.
    ''' </summary>
    Private Sub eQSLCheck()

        ' An empty searchCall would match blank lines, because Split of an empty line gives a
        ' single empty field, so the check is skipped.
        If searchCall = "" Then Exit Sub

        Dim fields() As String
        Dim textLine, sBuffer As String
        Dim boolFound As Boolean = False
        Dim sMessage As String = ""
        ' Encoding.Default reads the file in the system ANSI code page.
        'open text file for reading
        Using sr As New StreamReader(FileName, System.Text.Encoding.Default)
            'Loop through all lines of the text file
            While sr.Peek() > -1
                'Read a single line from the text file
                textLine = sr.ReadLine()
                'replace delimiters
                sBuffer = Replace(textLine, "=", ",")
                'replace within a line of text
                sBuffer = Replace(sBuffer, " ", ",")

                'split on the defined delimiters
                fields = Split(sBuffer, ",")
                'fields(0) should contain the trimmed call sign to be searched 
                If fields(0) = searchCall Then	'after comma is name so don't search it - only call field
                    ' For example, the line "W1ABC=John Smith" becomes "W1ABC,John,Smith", so
                    ' fields(0) is "W1ABC"; it is stored as "W1ABC John Smith" followed by a line
                    ' break.
                    boolFound = True
                    sBuffer = Replace(sBuffer, ",", " ")
                    sBuffer = sBuffer.TrimEnd()
                    sMessage = sMessage + sBuffer + vbCrLf
                End If
            End While
            If boolFound Then
                Label7.Text = searchCall + " found"
                frmEQSL.Label1.Text = sMessage
                frmCheckCall.Label1.Text = sMessage
                frmCheckCall.Text = FileTitle
                ' The window size follows the label size, with 20 pixels added to the width and 50
                ' to the height as a margin.
                frmCheckCall.Width = frmCheckCall.Label1.Width + 20
                frmCheckCall.Height = frmCheckCall.Label1.Height + 50
                frmCheckCall.Show()
            Else
                ' On a miss, frmCheckCall gets its text and size but Show is not called, so it
                ' becomes visible only if it is already shown.
                frmEQSL.Label1.Text = searchCall + " NOT user"
                frmCheckCall.Label1.Text = searchCall + " not found"
                Label7.Text = searchCall + " not found"

                frmCheckCall.Text = FileTitle
                frmCheckCall.Width = frmCheckCall.Label1.Width + 20
                frmCheckCall.Height = frmCheckCall.Label1.Height + 50
            End If
            sr.Close()
        End Using
    End Sub

    ''' <summary>
    ''' The text is sent only when it is not empty and the logger has supplied its text-box handle
    ''' through reply code 3. AppActivate then brings the window titled "Logger32" to the front in
    ''' either case.
    ''' </summary>
    Private Sub Command1_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Command1.Click
        Dim sStuff As String
        'send text to Logger32:
        sStuff = sndText.Text
        If Len(sStuff) > 0 And Logger32TextBoxhWnd <> 0 Then
            ' SendMessage is synchronous, so the string stays valid until the logger has processed
            ' message 12.
            SendMessage(Logger32TextBoxhWnd, 12, &H0, sStuff)
        End If
        AppActivate("Logger32")
    End Sub

    Private Sub Command2_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Command2.Click
        ' Command2 and Command5 post the same pair of codes, 25 and 26, differing only in LParam:
        ' 1 here and 0 in Command5.
        PostMessage(L32hWnd, L32Msg, 25, 1)
        PostMessage(L32hWnd, L32Msg, 26, 1)
        AppActivate("Logger32")
    End Sub

    Private Sub Command3_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Command3.Click
        PostMessage(L32hWnd, L32Msg, 12, 0)
        AppActivate("Logger32")
    End Sub
    Private Sub Command4_Click(eventSender As Object, eventArgs As EventArgs) Handles Command4.Click
        PostMessage(L32hWnd, L32Msg, 11, 0)
        AppActivate("Logger32")
    End Sub
    Private Sub Command5_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Command5.Click
        PostMessage(L32hWnd, L32Msg, 25, 0)
        PostMessage(L32hWnd, L32Msg, 26, 0)
        AppActivate("Logger32")
    End Sub

    ''' <summary>
    ''' Setup order matters here. GhW must hold the form handle before connectToLogger32 runs,
    ''' because Timer_Tick posts GhW as the reply address in each connection request.
    ''' </summary>
    Private Sub frmMain_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        flagInitLookup = True
        'get handle of this window
        GhW = Me.Handle

        Timer.Enabled = False
        ' rejectRetry is kept different from isLogger32There, and Timer_Tick relies on that
        ' difference to tell a window search from a retry after a rejection.
        rejectRetry = 200
        isLogger32There = 5000

        connectToLogger32()

        'set variables
        userName = My.Settings.userName
        passWord = My.Settings.passWord
        userName2 = My.Settings.userName2
        passWord2 = My.Settings.password2
        userName3 = My.Settings.userName3
        passWord3 = My.Settings.passWord3
        userName4 = My.Settings.userName4
        passWord4 = My.Settings.passWord4
        userName5 = My.Settings.userName5
        passWord5 = My.Settings.passWord5
        userName6 = My.Settings.userName6
        passWord6 = My.Settings.passWord6
        AutoTransferOnLookupToolStripMenuItem1.Checked = My.Settings.AutoTransfer
        QRZxmlToolStripMenuItem1.Checked = My.Settings.QRZxml
        HamQTHxmlToolStripMenuItem1.Checked = My.Settings.HamQTHxml
        HamQTHadifToolStripMenuItem1.Checked = My.Settings.HamQTHadif
        HamCallToolStripMenuItem1.Checked = My.Settings.HamCall
        QRZRUxmlToolStripMenuItem1.Checked = My.Settings.QRZRUxml
        QRZCQxmlToolStripMenuItem1.Checked = My.Settings.QRZCQxml
        NameToolStripMenuItem1.Checked = My.Settings.TransferName
        QTHToolStripMenuItem1.Checked = My.Settings.TransferQTH
        StateToolStripMenuItem1.Checked = My.Settings.TransferState
        CNTYToolStripMenuItem1.Checked = My.Settings.TransferCNTY
        GridToolStripMenuItem1.Checked = My.Settings.TransferGrid
        IOTAToolStripMenuItem1.Checked = My.Settings.TransferIOTA
        OverwriteOnLogbookUpdateToolStripMenuItem1.Checked = My.Settings.Overwrite
        ToolStripMenuItem2.Checked = My.Settings.EnableEQSLCheck
        ToolStripMenuItem5.Checked = My.Settings.EnableLookupOnStartup

        'Set the CheckCall window's initial font and color
        frmCheckCall.Label1.Font = My.Settings.CheckCallWindowFont
        frmCheckCall.Label1.ForeColor = My.Settings.CheckCallWindowColor

        ' Each checked provider whose credentials are missing opens frmSetup and leaves Load at
        ' once. The CheckCall file setup, the form sizing and Timer1 below are then skipped for
        ' this session.
        If QRZxmlToolStripMenuItem1.Checked = True Then
            Label6.Text = "QRZxml"
            ' If several providers are checked, each is logged in or prepared in turn, and Label6
            ' keeps the name of the last one.
            If userName = "" Or passWord = "" Then
                frmSetup.Show()
                Exit Sub
            Else
                QRZLogIn()
            End If
        End If
        If HamQTHxmlToolStripMenuItem1.Checked = True Then
            Label6.Text = "HamQTHxml"
            If userName2 = "" Or passWord2 = "" Then
                frmSetup.Show()
                Exit Sub
            Else
                HamQTHxmlLogIn()
            End If
        End If
        If HamQTHadifToolStripMenuItem1.Checked = True Then
            Label6.Text = "HamQTHadif"
            If userName3 = "" Or passWord3 = "" Then
                frmSetup.Show()
                Exit Sub
            Else
                Label5.Text = ""
                Label13.Text = "LookupMaster"
            End If
        End If
        If HamCallToolStripMenuItem1.Checked = True Then
            Label6.Text = "HamCall"
            If userName4 = "" Or passWord4 = "" Then
                frmSetup.Show()
                Exit Sub
            Else
                Label5.Text = ""
                Label13.Text = "LookupMaster"
            End If
        End If
        If QRZRUxmlToolStripMenuItem1.Checked = True Then
            Label6.Text = "QRZRUxml"
            If userName5 = "" Or passWord5 = "" Then
                frmSetup.Show()
                Exit Sub
            Else
                QRZRULogIn()
            End If
        End If
        If QRZCQxmlToolStripMenuItem1.Checked = True Then
            Label6.Text = "QRZCQxml"
            ' The QRZCQ branch checks the first credential pair, userName and passWord, not a pair
            ' of its own.
            If userName = "" Or passWord = "" Then
                frmSetup.Show()
                Exit Sub
            Else
                'QRZCQLogin made on 2022/12/29 to make login a bit easier since the website uses the same email and passwrord as Logger32 does (userName)
                QRZCQLogin()
            End If
        End If

        FileName = frmSetup.TextBox13.Text
        strPath = Application.StartupPath
        ' boolFile_Exists is set once here; lookup reads it later, so a file created after startup
        ' is not picked up until the next load.
        Module1.boolFile_Exists = File.Exists(FileName)
        If ToolStripMenuItem2.Checked = True Then
            If Module1.boolFile_Exists = False Then
                frmEQSL.Label1.Text = "eQSL file not found"
                frmCheckCall.Label1.Text = "CheckCall text file not found"
                frmCheckCall.Show()
            Else
                Label10.BackColor = Color.LightGreen
            End If
            ' The form is taller while the CheckCall check is enabled, presumably to make room for
            ' the extra status line.
            Me.Height = 63
            Label4.Height = 40
        Else
            Me.Height = 42
            Label4.Height = 20
        End If
        FileTitle = Path.GetFileName(Module1.FileName)
        ToolStripMenuItem1.Text = "Selected CheckCall text file is " + FileTitle
        Label7.Text = FileTitle
        flagUpdate = False
        Me.Width = 238
        Timer1.Enabled = True


    End Sub

    ''' <summary>
    ''' Saves every menu choice back to My.Settings, then releases the logger connection and closes
    ''' the helper forms.
    ''' </summary>
    Private Sub frmMain_FormClosed(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        My.Settings.AutoTransfer = AutoTransferOnLookupToolStripMenuItem1.Checked
        My.Settings.QRZxml = QRZxmlToolStripMenuItem1.Checked
        My.Settings.HamQTHxml = HamQTHxmlToolStripMenuItem1.Checked
        My.Settings.HamQTHadif = HamQTHadifToolStripMenuItem1.Checked
        My.Settings.HamCall = HamCallToolStripMenuItem1.Checked
        My.Settings.QRZRUxml = QRZRUxmlToolStripMenuItem1.Checked
        My.Settings.QRZCQxml = QRZCQxmlToolStripMenuItem1.Checked
        My.Settings.TransferName = NameToolStripMenuItem1.Checked
        My.Settings.TransferQTH = QTHToolStripMenuItem1.Checked
        My.Settings.TransferState = StateToolStripMenuItem1.Checked
        My.Settings.TransferCNTY = CNTYToolStripMenuItem1.Checked
        My.Settings.TransferGrid = GridToolStripMenuItem1.Checked
        My.Settings.TransferIOTA = IOTAToolStripMenuItem1.Checked
        My.Settings.Overwrite = OverwriteOnLogbookUpdateToolStripMenuItem1.Checked
        My.Settings.EnableEQSLCheck = ToolStripMenuItem2.Checked
        My.Settings.EnableLookupOnStartup = ToolStripMenuItem5.Checked
        If Connected = True Then
            ' SendMessage waits until the logger has handled code 4, so the release completes
            ' before the form and its handles go away. It is sent only after a successful
            ' handshake, since L32hWnd and L32Msg are otherwise not agreed on.
            SendMessage(L32hWnd, L32Msg, 4, 0)
        End If
        frmSetup.Close()
        frmQRZxml.Close()
        frmHamQTHxml.Close()
        frmHamQTHadif.Close()
        frmHamCall.Close()
        frmQRZRUxml.Close()
        frmQRZCQxml.Close()
        frmUpdateCheck.Close()
        frmEQSL.Close()
        frmCheckCall.Close()
    End Sub

    Private Sub TextBox_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles TextBox.TextChanged
        If TextBox.Text <> "" Then
            ' Moves the caret to the end after each change, so the newest text is where the caret
            ' sits.
            TextBox.SelectionStart = Len(TextBox.Text)
        End If
    End Sub

    ''' <summary>
    ''' The logger writes a whole record into this box. The text "&lt;EOR&gt;" on its own clears the
    ''' active provider's display, and any other record is checked for the startup trigger, a call
    ''' sign, or an update request.
    ''' </summary>
    Private Sub RichTextBox1_TextChanged(sender As Object, e As EventArgs) Handles RichTextBox1.TextChanged
        If RichTextBox1.Text = "<EOR>" Then
            If QRZxmlToolStripMenuItem1.Checked = True Then
                QRZxmlAllClear()
                frmQRZxml.Hide()
            ElseIf HamQTHxmlToolStripMenuItem1.Checked = True Then
                HamQTHxmlAllClear()
                frmHamQTHxml.Hide()
            ElseIf HamQTHadifToolStripMenuItem1.Checked = True Then
                HamQTHadifAllClear()
                frmHamQTHadif.Hide()
            ElseIf HamCallToolStripMenuItem1.Checked = True Then
                HamCallAllClear()
                ' The HamCall, QRZRU and QRZCQ forms are closed here while the first three
                ' providers' forms are only hidden.
                frmHamCall.Close()
            ElseIf QRZRUxmlToolStripMenuItem1.Checked = True Then
                QRZRUAllClear()
                frmQRZRUxml.Close()
            ElseIf QRZCQxmlToolStripMenuItem1.Checked = True Then
                QRZCQAllClear()
                frmQRZCQxml.Close()
            End If
            Label8.Text = ""
            Label5.BackColor = Color.LightYellow
            frmEQSL.Hide()
            frmCheckCall.Hide()
            Label7.Text = FileTitle
        End If

        ' The first record that contains APP_RADIO_MODE posts code 29 once, and only when lookup
        ' on startup is enabled; clearing flagInitLookup stops it from being posted again.
        If InStr(RichTextBox1.Text, "<APP_RADIO_MODE:") <> 0 And flagInitLookup = True And ToolStripMenuItem5.Checked Then
            PostMessage(L32hWnd, L32Msg, 29, 0)
            flagInitLookup = False
        Else
            posCall = InStr(RichTextBox1.Text, "<CALL:")
            If posCall <> 0 Then
                ' The call is parsed only when "<CALL:" starts the record. If it appears further
                ' in, posCall is non-zero but searchCall keeps its previous value.
                If Mid(RichTextBox1.Text, 1, 6) = "<CALL:" Then
                    ' The length is one digit if '>' is at position 8. For example,
                    ' "<CALL:5>W1ABC" gives lenCall 5 and reads from position 9, giving "W1ABC".
                    ' For "<CALL:10>..." the length is read from positions 7 and 8 and the call
                    ' starts at 10. A non-numeric length gives Val 0, and Mid then returns an
                    ' empty call.
                    If Mid(RichTextBox1.Text, 8, 1) = ">" Then
                        lenCall = Val(Mid(RichTextBox1.Text, 7, 1))
                        posCall = 9
                        searchCall = Mid(RichTextBox1.Text, posCall, lenCall)
                    Else
                        lenCall = Val(Mid(RichTextBox1.Text, 7, 2))
                        posCall = 10
                        searchCall = Mid(RichTextBox1.Text, posCall, lenCall)
                    End If
                End If
            End If

            'Following is for APP_QSO_UPDATE - begin
            posCallUpdate = InStr(RichTextBox1.Text, "<APP_QSO_UPDATE:")
            ' The same rule is applied after the 16-character "<APP_QSO_UPDATE:" tag: a one-digit
            ' length sits at position 17 with the call from 19, and a two-digit length sits at 17
            ' and 18 with the call from 20.
            If Mid(RichTextBox1.Text, 1, 16) = "<APP_QSO_UPDATE:" Then
                flagUpdate = True
                'make sure the search upates the save call sign
                If Mid(RichTextBox1.Text, 18, 1) = ">" Then
                    lenCall = Val(Mid(RichTextBox1.Text, 17, 1))
                    posCall = 19
                    searchCall = Mid(RichTextBox1.Text, posCall, lenCall)
                Else
                    lenCall = Val(Mid(RichTextBox1.Text, 17, 2))
                    posCall = 20
                    searchCall = Mid(RichTextBox1.Text, posCall, lenCall)
                End If
                ' Unlike lookup, this path re-enables the active provider's form controls and
                ' searches directly. It does not check Label12 or run the CheckCall file check.
                If QRZxmlToolStripMenuItem1.Checked = True Then
                    frmQRZxml.Button1.Enabled = True
                    frmQRZxml.Button3.Enabled = True
                    frmQRZxml.Button4.Enabled = True
                    frmQRZxml.TextBox1.Enabled = True
                    QRZSearch()
                ElseIf HamQTHxmlToolStripMenuItem1.Checked = True Then
                    frmHamQTHxml.Button1.Enabled = True
                    frmHamQTHxml.Button2.Enabled = True
                    frmHamQTHxml.Button3.Enabled = True
                    frmHamQTHxml.TextBox1.Enabled = True
                    HamQTHxmlSearch()
                ElseIf HamQTHadifToolStripMenuItem1.Checked = True Then
                    frmHamQTHadif.Button1.Enabled = True
                    frmHamQTHadif.Button2.Enabled = True
                    frmHamQTHadif.Button3.Enabled = True
                    frmHamQTHadif.TextBox1.Enabled = True
                    HamQTHadifSearch()
                ElseIf HamCallToolStripMenuItem1.Checked = True Then
                    frmHamCall.Button1.Enabled = True
                    frmHamCall.Button2.Enabled = True
                    HamCallSearch()
                ElseIf QRZRUxmlToolStripMenuItem1.Checked = True Then
                    frmQRZRUxml.Button1.Enabled = True
                    frmQRZRUxml.Button2.Enabled = True
                    QRZRUSearch()
                ElseIf QRZCQxmlToolStripMenuItem1.Checked = True Then
                    frmQRZCQxml.Button1.Enabled = True
                    frmQRZCQxml.Button2.Enabled = True
                    QRZCQSearch()
                End If
            End If
        End If
    End Sub


    'register window message to use for conversing with Logger32
    'after registering we then ask Logger32 to get the message to which this program will respond
    Private Sub Timer_Tick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Timer.Tick
        ' Runs in two modes. With the long isLogger32There interval it polls for the window, and
        ' with any other interval it advances to the next registered name after a rejection.
        Dim L32lpClassName As String = Nothing
        Dim L32lpWindowName As String = Nothing

        If Timer.Interval = Module1.isLogger32There Then
            L32lpWindowName = "Logger32"
            L32hWnd = FindWindow(L32lpClassName, L32lpWindowName)
            ' When no window is found, Exit Sub skips the Timer.Enabled = False at the end, so
            ' polling goes on every tick until the window appears.
            If L32hWnd = 0 Then
                'Logger32 isn't open
                Exit Sub
            Else
                'disable timer
                Timer.Enabled = False
                L32lpWindowName = "Logger32 1"
                ' RegisterWindowMessage returns the same value for the same string within a
                ' session, so both programs get matching message numbers. The ElseIf tests below
                ' rely on this to tell which name is current.
                L32Msg = RegisterWindowMessage(L32lpWindowName)
                tBuffer = "Logger32 1"
                'ask Logger32 to turn the registered message into a message recognized by Logger32 for DDE communications
                'when Logger32 receives the request it will respond with a message for us to pick-up on as well
                PostMessage(L32hWnd, L32Msg, 1, GhW)

            End If
        ElseIf L32Msg = RegisterWindowMessage("Logger32 1") Then
            ' Each rejection moves one step along the chain "Logger32 1" to "Logger32 5", because
            ' the rejection in WndProc resets the interval to rejectRetry. For example, a second
            ' rejection finds L32Msg equal to the value for "Logger32 2" and tries "Logger32 3".
            tBuffer = "Logger32 2"
            L32lpWindowName = "Logger32 2"
            L32Msg = RegisterWindowMessage(L32lpWindowName)
            PostMessage(L32hWnd, L32Msg, 1, GhW)
            Label2.Text = "Attempting connection with Logger32 2"
        ElseIf L32Msg = RegisterWindowMessage("Logger32 2") Then
            tBuffer = "Logger32 3"
            L32lpWindowName = "Logger32 3"
            L32Msg = RegisterWindowMessage(L32lpWindowName)
            PostMessage(L32hWnd, L32Msg, 1, GhW)
            Label2.Text = "Attempting connection with Logger32 3"
        ElseIf L32Msg = RegisterWindowMessage("Logger32 3") Then
            tBuffer = "Logger32 4"
            L32lpWindowName = "Logger32 4"
            L32Msg = RegisterWindowMessage(L32lpWindowName)
            PostMessage(L32hWnd, L32Msg, 1, GhW)
            Label2.Text = "Attempting connection with Logger32 4"
        ElseIf L32Msg = RegisterWindowMessage("Logger32 4") Then
            tBuffer = "Logger32 5"
            L32lpWindowName = "Logger32 5"
            L32Msg = RegisterWindowMessage(L32lpWindowName)
            PostMessage(L32hWnd, L32Msg, 1, GhW)
            Label2.Text = "Attempting connection with Logger32 5"
        ElseIf L32Msg = RegisterWindowMessage("Logger32 5") Then
            Timer.Enabled = False
            ' After the fifth name is rejected the chain stops; the timer is disabled and nothing
            ' re-arms it.
            MsgBox("Unable to connect to Logger32.  I tried 5 different registered messages and all were rejected", MsgBoxStyle.OkOnly, "Too busy")
            Label2.Text = "Failed to connect to Logger32"
            Exit Sub
        End If

        ' Each step runs once. Only another rejection in WndProc enables the timer again.
        Timer.Enabled = False
    End Sub

    Private Sub SetupToolStripMenuItem1_Click(sender As Object, e As EventArgs) Handles SetupToolStripMenuItem1.Click
        frmSetup.Show()
    End Sub

    Public Sub QRZLogIn()
        TextBox1.Text = ""
        ' Both credentials are escaped, so characters such as ';' or '&' in them cannot split the
        ' query string.
        WebBrowser1.Navigate("https://xmldata.qrz.com/xml/?username=" & Uri.EscapeDataString(userName) & ";password=" & Uri.EscapeDataString(passWord))
    End Sub
    Private Sub QRZSearch()
        ' With an empty searchCall, no request is made and the previous display is left as it is.
        If searchCall = "" Then Exit Sub
        QRZxmlAllClear()
        Label5.Text = "Searching..."
        Label6.Text = "Searching"
        TextBox1.Text = ""
        callString = "callsign=" & searchCall
        ' The request is built from idString together with the call sign; idString is not set
        ' anywhere in this file.
        WebBrowser1.Navigate("https://xmldata.qrz.com/xml/current/?s=" & idString & ";" & callString)
        ' The flag is set after Navigate returns. Navigation is asynchronous, so the flag is
        ' already raised by the time the page finishes loading.
        flagQRZsearch = True
    End Sub

End Class
