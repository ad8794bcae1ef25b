' Handles the XML replies of two callsign lookup web services, which are loaded into WebBrowser
' controls. Each DocumentCompleted handler copies the page body text into a text box, checks it
' for error markers, captures the session key and, when a record is present, hands off to a
' parser. ReadData finds each QRZ field by searching for its opening and closing tags as plain
' text, builds ADIF-style fields such as "<QTH:n>value" and fills the frmQRZxml labels. The
' position, length and field variables, including idString, are shared by both handlers and by
' ReadData. HamQTHxmlLogIn must produce a session id before HamQTHxmlSearch can send it.
Imports System.Data.OleDb
Imports System.Xml
Imports System.Data.Odbc

Partial Public Class frmMain

    Inherits System.Windows.Forms.Form


    Private Sub WebBrowser1_DocumentCompleted(sender As Object, e As WebBrowserDocumentCompletedEventArgs) Handles WebBrowser1.DocumentCompleted

        ' The reply is handled as flat text, and every check below is a substring search on it.
        ' Each error branch exits early, so no key or record is read from an error reply.
        TextBox1.Text = WebBrowser1.Document.Body.InnerText
        If InStr(TextBox1.Text, "<Error>Session Timeout</Error>") <> 0 Then
            Label5.Text = "Sessiont Timeout !"
            Label13.Text = "Session Timeout"
            Label12.BackColor = Color.Red
            ' Timer6 is started here; what it does next is handled elsewhere.
            Timer6.Enabled = True
            Exit Sub
        End If

        If InStr(TextBox1.Text, "<Error>Username/password incorrect</Error>") <> 0 Then
            Label5.Text = " Username/password incorrect"
            Label13.Text = " Username/password incorrect"
            Label12.BackColor = Color.Red
            ' Bad credentials open the setup form so they can be corrected.
            frmSetup.Show()
            Exit Sub
        End If

        If InStr(TextBox1.Text, "<Error>Not found") <> 0 Then
            Label5.Text = searchCall & " not found"
            Label6.Text = searchCall & " not found"
            Label5.BackColor = Color.LightYellow
            Exit Sub
        End If

        ' posFrom is moved past the five characters of "<Key>", so the length is posTo minus
        ' posFrom. For "<Key>abc</Key>", posFrom becomes 1+5=6, posTo is 9, and Mid takes 3
        ' characters, "abc".
        posFrom = InStr(TextBox1.Text, "<Key>")
        If posFrom <> 0 Then
            posFrom = posFrom + 5
            posTo = InStr(TextBox1.Text, "</Key>")
            lenSessionID = posTo - posFrom
            idString = Mid(TextBox1.Text, posFrom, lenSessionID)

            posFrom = InStr(TextBox1.Text, "<SubExp>")
            posFrom = posFrom + 8
            posTo = InStr(TextBox1.Text, "</SubExp>")
            lenExpDate = posTo - posFrom
            ExpDateString = Mid(TextBox1.Text, posFrom, lenExpDate)
            ' The expiry text is split on spaces, and only the second, third and fifth words are
            ' kept. This needs at least five words in the text.
            strArryDate = Split(ExpDateString, " ")
            ExpDateString = strArryDate(1) & " " & strArryDate(2) & " " & strArryDate(4)
            Label12.BackColor = Color.LightGreen
            Label5.Text = ""
            Label13.Text = "LookupMaster"
            frmSetup.Label1.Text = ExpDateString
        End If

        If InStr(TextBox1.Text, "<Callsign>") <> 0 Then

            ReadData()
            Label5.Text = searchCall & " found"
            Label6.Text = searchCall & " found"
            Label5.BackColor = Color.LightYellow

            frmQRZxml.Show()
            ' The result form is made taller when flagUpdate is set.
            If flagUpdate = True Then
                frmQRZxml.Height = (366)
            Else
                frmQRZxml.Height = (259)
            End If

        End If

    End Sub

    ''' <summary>
    ''' Each field is read by finding its opening tag, skipping the tag's length and taking the
    ''' characters up to the closing tag. Fields whose tag is missing are mostly set to empty, so
    ''' values from an earlier lookup do not carry over.
    ''' </summary>
    Private Sub ReadData()
        If InStr(TextBox1.Text, "<call>") <> 0 And InStr(TextBox1.Text, "</call>") <> 0 Then
            posFrom = InStr(TextBox1.Text, "<call>")
            posTo = InStr(TextBox1.Text, "</call>")
            ' The 6 is the length of "<call>". For "<call>ab1c</call>", posFrom=1, posTo=11,
            ' length 11-1-6=4, and Mid from 7 gives "ab1c". This is then upper-cased to "AB1C",
            ' and adifCall becomes "<CALLSIGN:4>AB1C".
            lenCall = posTo - posFrom - 6
            strCall = Mid(TextBox1.Text, posFrom + 6, lenCall)
            strCall = UCase(strCall)
            adifCall = "<CALLSIGN:" & CStr(Len(strCall)) & ">" & strCall
        End If

        If InStr(TextBox1.Text, "<nickname>") <> 0 Then
            posFrom = InStr(TextBox1.Text, "<nickname>")
            posTo = InStr(TextBox1.Text, "</nickname>")
            lenNickname = posTo - posFrom - 10
            nickName = Mid(TextBox1.Text, posFrom + 10, lenNickname)
        Else
            nickName = ""
        End If

        Dim tmpPos As String()
        If InStr(TextBox1.Text, "<fname>") <> 0 Then
            posFrom = InStr(TextBox1.Text, "<fname>")
            posTo = InStr(TextBox1.Text, "</fname>")
            lenFname = posTo - posFrom - 7
            strFname = Mid(TextBox1.Text, posFrom + 7, lenFname)
            ' Commas and stars are dropped, brackets are removed and only the first
            ' space-separated word is kept. For "A,B", this gives "A B" and then "A".
            strFname = Replace(strFname, ",", " ")
            strFname = Replace(strFname, "*", "")
            strFname = Replace(strFname, "(", "")
            strFname = Replace(strFname, ")", "")
            tmpPos = Split(strFname, " ")
            strFname = tmpPos(0)
        Else
            strFname = ""
        End If


        If InStr(TextBox1.Text, "<name>") <> 0 Then
            posFrom = InStr(TextBox1.Text, "<name>")
            posTo = InStr(TextBox1.Text, "</name>")
            lenlname = posTo - posFrom - 6
            lname = Mid(TextBox1.Text, posFrom + 6, lenlname)
        Else
            lname = ""
        End If


        If InStr(TextBox1.Text, "<name_fmt>") <> 0 Then
            posFrom = InStr(TextBox1.Text, "<name_fmt>")
            posTo = InStr(TextBox1.Text, "</name_fmt>")
            lennamefmt = posTo - posFrom - 10
            namefmt = Mid(TextBox1.Text, posFrom + 10, lennamefmt)
        Else
            namefmt = ""
        End If

        If InStr(TextBox1.Text, "<addr1>") <> 0 Then
            posFrom = InStr(TextBox1.Text, "<addr1>")
            posTo = InStr(TextBox1.Text, "</addr1>")
            lenaddr1 = posTo - posFrom - 7
            addr1 = Mid(TextBox1.Text, posFrom + 7, lenaddr1)
        Else
            addr1 = ""
        End If

        If InStr(TextBox1.Text, "<addr2>") <> 0 Then
            posFrom = InStr(TextBox1.Text, "<addr2>")
            posTo = InStr(TextBox1.Text, "</addr2>")
            lenQTH = posTo - posFrom - 7
            strQTH = Mid(TextBox1.Text, posFrom + 7, lenQTH)
        Else
            strQTH = ""
        End If
        ' adifQTH is built even when addr2 is missing, which gives "<QTH:0>".
        adifQTH = "<QTH:" & CStr(Len(strQTH)) & ">" & strQTH

        If InStr(TextBox1.Text, "<zip>") <> 0 Then
            posFrom = InStr(TextBox1.Text, "<zip>")
            posTo = InStr(TextBox1.Text, "</zip>")
            lenzip = posTo - posFrom - 5
            zip = Mid(TextBox1.Text, posFrom + 5, lenzip)
        Else
            zip = ""
        End If

        If InStr(TextBox1.Text, "<dxcc>") <> 0 Then
            posFrom = InStr(TextBox1.Text, "<dxcc>")
            posTo = InStr(TextBox1.Text, "</dxcc>")
            lenDXCC = posTo - posFrom - 6
            strDXCC = Mid(TextBox1.Text, posFrom + 6, lenDXCC)
            ' The code is zero-padded to three digits, so "1" becomes "001" and adifDXCC becomes
            ' "<DXCC:3>001". When the dxcc tag is missing, strDXCC keeps its previous value.
            If lenDXCC = 1 Then
                strDXCC = "00" & strDXCC
            ElseIf lenDXCC = 2 Then
                strDXCC = "0" & strDXCC
            End If
        End If
        adifDXCC = "<DXCC:" & CStr(Len(strDXCC)) & ">" & strDXCC


        ' State and county are read only for the listed codes. For any other code, strState and
        ' strCounty keep whatever value they already had; QRZxmlAllClear empties them.
        Select Case strDXCC

            'Oddball DXCC countries that use state or county
            Case "006", "110", "291"

                If InStr(TextBox1.Text, "<state>") <> 0 Then
                    posFrom = InStr(TextBox1.Text, "<state>")
                    lenState = 2
                    ' Exactly two characters after "<state>" are taken, without looking for the
                    ' closing tag.
                    strState = Mid(TextBox1.Text, posFrom + 7, lenState)
                Else
                    strState = ""
                End If

                If InStr(TextBox1.Text, "<county>") <> 0 Then
                    posFrom = InStr(TextBox1.Text, "<county>")
                    posTo = InStr(TextBox1.Text, "</county>")
                    lenCounty = posTo - posFrom - 8
                    strCounty = Mid(TextBox1.Text, posFrom + 8, lenCounty)
                Else
                    strCounty = ""
                End If

            Case Else

        End Select

        ' A county is kept only when there is also a state.
        If strState = "" Then strCounty = ""

        adifState = "<STATE:" & CStr(Len(strState)) & ">" & strState
        adifCNTY = "<CNTY:" & CStr(Len(strCounty)) & ">" & strCounty

        If InStr(TextBox1.Text, "<land>") <> 0 Then
            posFrom = InStr(TextBox1.Text, "<land>")
            posTo = InStr(TextBox1.Text, "</land>")
            lenCountry = posTo - posFrom - 6
            strCountry = Mid(TextBox1.Text, posFrom + 6, lenCountry)
        Else
            strCountry = ""
        End If

        If InStr(TextBox1.Text, "<grid>") <> 0 Then
            posFrom = InStr(TextBox1.Text, "<grid>")
            posTo = InStr(TextBox1.Text, "</grid>")
            ' Takes the characters up to "</grid>", at most six.
            lenGrid = Math.Min(posTo - posFrom - 6, 6)
            strGrid = Mid(TextBox1.Text, posFrom + 6, lenGrid)
        Else
            strGrid = ""
        End If
        adifGrid = "<GRIDSQUARE:" & CStr(Len(strGrid)) & ">" & strGrid

        If InStr(TextBox1.Text, "<iota>") <> 0 Then
            posFrom = InStr(TextBox1.Text, "<iota>")
            lenIOTA = 6
            ' IOTA is read as a fixed six characters after its tag, with no closing-tag search.
            strIOTA = Mid(TextBox1.Text, posFrom + 6, lenIOTA)
        Else
            strIOTA = ""
        End If
        adifIOTA = "<IOTA:" & CStr(Len(strIOTA)) & ">" & strIOTA


        ' A flag counts as set when its value starts with 1. ReadData only turns these labels
        ' green; QRZxmlAllClear sets them back to gray.
        If InStr(TextBox1.Text, "<mqsl>1") <> 0 Then
            frmQRZxml.Label8.BackColor = Color.LightGreen
        End If

        If InStr(TextBox1.Text, "<lotw>1") <> 0 Then
            frmQRZxml.Label9.BackColor = Color.LightGreen
        End If

        If InStr(TextBox1.Text, "<eqsl>1") <> 0 Then
            frmQRZxml.Label10.BackColor = Color.LightGreen
        End If

        ' A biography counts as absent when the tag is missing or reads exactly 0. Otherwise, the
        ' biography button is enabled.
        If InStr(TextBox1.Text, "<bio>0</bio>") <> 0 Or InStr(TextBox1.Text, "<bio>") = 0 Then
            strBio = "No biography for " & strCall
        Else
            strBio = "Biography for " & strCall
            frmQRZxml.Button2.Enabled = True
        End If

        If InStr(TextBox1.Text, "<qslmgr>") <> 0 Then
            posFrom = InStr(TextBox1.Text, "<qslmgr>")
            posTo = InStr(TextBox1.Text, "</qslmgr>")
            lenQSLMgr = posTo - posFrom - 8
            strQSLMgr = Mid(TextBox1.Text, posFrom + 8, lenQSLMgr)
        Else
            strQSLMgr = ""
        End If


        fname = strFname
        ' Commas inside the address parts become spaces, because commas separate the parts of the
        ' composed addr string below.
        addr1 = Replace(addr1, ",", " ")
        addr2 = Replace(strQTH, ",", " ")
        country = strCountry


        ' When name_fmt is present, it replaces the first and last name in the address line.
        If namefmt = "" Then
            addr = "To: " & strCall & "," & fname & " " & lname & "," & addr1 & "," & addr2 & "  " & strState & " " & zip & "," & country
        Else
            addr = "To: " & strCall & "," & namefmt & "," & addr1 & "," & addr2 & "  " & strState & " " & zip & "," & country
        End If

        With frmQRZxml
            If nickName <> "" Then
                .Label1.Text = nickName
            Else
                .Label1.Text = strFname
            End If
            .Label2.Text = strFname & " " & lname
            .Label3.Text = strQTH
            .Label4.Text = strState
            .Label5.Text = strCounty
            .Label6.Text = strGrid
            .Label7.Text = strIOTA

            .Label18.Text = strCountry
            .Label21.Text = strQSLMgr

            .Text = strCall


            .TextBox1.Text = addr
            ' The caret is placed at the end of the address text.
            .TextBox1.SelectionStart = (Len(.TextBox1.Text))

        End With

        ' The ADIF name comes from Label1, so it is the nickname when there is one and otherwise
        ' the first name.
        adifName = "<NAME:" & CStr(Len(frmQRZxml.Label1.Text)) & ">" & frmQRZxml.Label1.Text

        ' TransferCheck always runs, but Transfer runs only when automatic transfer on lookup is
        ' checked in the menu.
        TransferCheck()
        If AutoTransferOnLookupToolStripMenuItem1.Checked = True Then Transfer()
    End Sub

    ''' <summary>
    ''' Resets the QRZ fields and the result form to their empty state: it grays the flag labels,
    ''' disables the biography button and restores the default captions.
    ''' </summary>
    Public Sub QRZxmlAllClear()
        strCall = ""
        strFname = ""
        strCountry = ""
        strState = ""
        strCounty = ""
        strGrid = ""
        strIOTA = ""
        strQSLMgr = ""
        fname = ""
        lname = ""
        namefmt = ""
        addr1 = ""
        addr2 = ""
        zip = ""
        country = ""
        nickName = ""
        Label5.Text = ""
        Label13.Text = "LookupMaster"
        Label6.Text = "QRZxml"
        With frmQRZxml
            .Label1.Text = ""
            .Label2.Text = ""
            .Label3.Text = ""
            .Label4.Text = ""
            .Label5.Text = ""
            .Label6.Text = ""
            .Label7.Text = ""
            .Label18.Text = ""
            .Label21.Text = ""
            .Label8.BackColor = Color.Gray
            .Label9.BackColor = Color.Gray
            .Label10.BackColor = Color.Gray
            .Button2.Enabled = False

            .TextBox1.Text = ""
            .Text = "QRZxml"
        End With
    End Sub

    Public Sub HamQTHxmlLogIn()
        ' The stopwatch and Timer4 are stopped before logging in again. They restart only when
        ' WebBrowser2_DocumentCompleted receives a new session id.
        sw.Stop()
        Timer4.Enabled = False
        sw.Reset()
        ' The credentials are escaped so that characters such as & or = cannot break the query
        ' string.
        WebBrowser2.Navigate("https://hamqth.com/xml.php?u=" & Uri.EscapeDataString(userName2) & "&p=" & Uri.EscapeDataString(passWord2))
    End Sub

    Private Sub HamQTHxmlSearch()
        ' An empty callsign sends no request.
        If searchCall = "" Then Exit Sub
        HamQTHxmlAllClear()
        Label5.Text = "Searching..."
        Label6.Text = "Searching..."
        ' Timer5 runs while a search is pending. The not-found branch of
        ' WebBrowser2_DocumentCompleted turns it off.
        Timer5.Enabled = True
        TextBox2.Text = ""
        callString = "callsign=" & searchCall
        ' Sends the session id stored in idString, which the QRZ handler also writes.
        WebBrowser2.Navigate("https://hamqth.com/xml.php?id=" & idString & "&" & callString & "&prg=TOUR_PROGRAM_NAME")
    End Sub

    Private Sub WebBrowser2_DocumentCompleted(sender As Object, e As WebBrowserDocumentCompletedEventArgs) Handles WebBrowser2.DocumentCompleted
        TextBox2.Text = WebBrowser2.Document.Body.InnerText
        ' This marker is searched with a leading space.
        If InStr(TextBox2.Text, " <error>Wrong user name or password</error>") <> 0 Then

            Label13.Text = "Username or Password error"
            Label12.BackColor = Color.Red
            Exit Sub
        End If

        If InStr(TextBox2.Text, "<error>Session does not exist or expired</error>") <> 0 Then
            Label5.Text = "Sessiont timeout"
            Label13.Text = "Sessiont timeout"
            Label12.BackColor = Color.Red
            Label8.Text = ""
            ' An expired session triggers a new login right away, and Timer3 is started.
            HamQTHxmlLogIn()
            Timer3.Enabled = True

            Exit Sub
        End If


        ' A not-found reply must also contain a session block to be treated as a miss. It stops
        ' Timer5 and hides the HamQTH result form.
        If InStr(TextBox2.Text, "<session>") <> 0 And InStr(TextBox2.Text, "<error>Callsign not found</error>") <> 0 Then
            Label5.Text = searchCall & " not found"
            Label6.Text = searchCall & " not found"
            Label5.BackColor = Color.LightYellow
            Timer5.Enabled = False
            frmHamQTHxml.Hide()
            Exit Sub
        End If

        If InStr(TextBox2.Text, "<session>") <> 0 Then
            ' The 12 is the length of "<session_id>". For "<session_id>abc</session_id>", posFrom
            ' becomes 13, posTo is 16, and the length is 3.
            posFrom = InStr(TextBox2.Text, "<session_id>")
            posFrom = posFrom + 12
            posTo = InStr(TextBox2.Text, "</session_id>")
            lenSessionID = posTo - posFrom
            idString = Mid(TextBox2.Text, posFrom, lenSessionID)
            ' The stopwatch and Timer4 are restarted from the moment a session id arrives.
            sw.Start()
            Timer4.Enabled = True
            Label12.BackColor = Color.LightGreen
            Label5.Text = ""
            Label13.Text = "LookupMaster"
        Else
        End If
        ' A record is parsed only when the reply contains a search block. Login-only replies stop
        ' after the session id is stored.
        If InStr(TextBox2.Text, "<search>") <> 0 Then Read_HamQTHxml()
    End Sub

End Class
