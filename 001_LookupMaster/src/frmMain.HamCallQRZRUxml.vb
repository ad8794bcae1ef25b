' Looks up callsigns on three online services through WebBrowser controls. Each login or search
' navigates a browser, and that browser's DocumentCompleted handler parses the returned page text
' into shared string fields. It turns those fields into ADIF-style strings (tag, value length,
' value) and shows them on a result form for the service. It then runs TransferCheck and, if the
' auto-transfer menu item is checked, Transfer. The QRZ.ru and QRZCQ searches both send idString,
' which the WebBrowser5 handler fills from a QRZ.ru login reply, so that reply must have arrived
' before a search can carry a session id.
Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

    Private Sub WebBrowser4_DocumentCompleted(sender As Object, e As WebBrowserDocumentCompletedEventArgs) Handles WebBrowser4.DocumentCompleted
        ' The page body HTML is copied into TextBox4, and every later search works on that text.
        ' The first two checks exit early, so an error or not-found page is never parsed for
        ' fields.
        TextBox4.Text = WebBrowser4.Document.Body.InnerHtml

        ' The error check runs before the not-found check. On error Label12 turns red and no field
        ' is changed, so the shared strings keep their previous values.
        If InStr(TextBox4.Text, "ERROR") <> 0 Then
            Label5.Text = "Log in error or expired"
            Label13.Text = "Log in error or expired"
            Label12.BackColor = Color.Red
            Exit Sub
        Else
            Label12.BackColor = Color.LightYellow
        End If

        'Call not found checking step
        If InStr(TextBox4.Text, "NOT FOUND") <> 0 Then
            Label5.Text = searchCall & " not found"
            Label6.Text = searchCall & " not found"
            Label5.BackColor = Color.LightYellow
            Exit Sub
        End If

        'Name checking step
        ascii = 181
        ascii = 184
        ' Each field step uses the same scheme. It finds the first occurrence of a start marker
        ' character, then tries the ten character codes after it in turn and cuts the text between
        ' the marker and the first of those found. Example: a marker at position 10 and the next
        ' found code at position 16 gives Mid(text, 11, 5), the five characters between them. If
        ' the marker is missing, the field is left unchanged.
        posFrom = InStr(TextBox4.Text, Chr(ascii))
        If posFrom <> 0 Then
            For cntChr = 1 To 10
                posTo = InStr(TextBox4.Text, Chr(ascii + cntChr))
                If posTo <> 0 Then
                    strFname = Mid(TextBox4.Text, posFrom + 1, posTo - posFrom - 1)
                    Exit For
                End If
            Next cntChr
        Else
        End If

        'Full name checking step
        ascii = 186
        posFrom = InStr(TextBox4.Text, Chr(ascii))
        If posFrom <> 0 Then
            For cntChr = 1 To 10
                posTo = InStr(TextBox4.Text, Chr(ascii + cntChr))
                If posTo <> 0 Then
                    strFullname = Mid(TextBox4.Text, posFrom + 1, posTo - posFrom - 1)
                    Exit For
                End If
            Next cntChr
            ' Only the first space-separated word is kept, so "Ann Marie Lee" becomes "Ann". Split
            ' on a zero-length string still returns one element, so spl(0) exists.
            Dim spl = Split(strFullname, " ")
            strFullname = spl(0)
        End If

        'Country checking step
        ascii = 188
        ascii = 189
        posFrom = InStr(TextBox4.Text, Chr(ascii))
        If posFrom <> 0 Then
            For cntChr = 1 To 10
                posTo = InStr(TextBox4.Text, Chr(ascii + cntChr))
                If posTo <> 0 Then
                    strCountry = Mid(TextBox4.Text, posFrom + 1, posTo - posFrom - 1)
                    Exit For
                End If
            Next cntChr
        Else
        End If

        'City checking step
        ascii = 191
        posFrom = InStr(TextBox4.Text, Chr(ascii))
        If posFrom <> 0 Then
            For cntChr = 1 To 10
                posTo = InStr(TextBox4.Text, Chr(ascii + cntChr))
                If posTo <> 0 Then
                    strCity = Mid(TextBox4.Text, posFrom + 1, posTo - posFrom - 1)
                    Exit For
                End If
            Next cntChr
        Else
        End If


        'State checking step
        ascii = 192
        posFrom = InStr(TextBox4.Text, Chr(ascii))
        If posFrom <> 0 Then
            For cntChr = 1 To 10
                posTo = InStr(TextBox4.Text, Chr(ascii + cntChr))
                If posTo <> 0 Then
                    strState = Mid(TextBox4.Text, posFrom + 1, posTo - posFrom - 1)
                    Exit For
                End If
            Next cntChr
        Else
        End If


        'County checking step
        ascii = 193
        ascii = 198
        posFrom = InStr(TextBox4.Text, Chr(ascii))
        If posFrom <> 0 Then
            For cntChr = 1 To 10
                posTo = InStr(TextBox4.Text, Chr(ascii + cntChr))
                If posTo <> 0 Then
                    strCounty = Mid(TextBox4.Text, posFrom + 1, posTo - posFrom - 1)
                    Exit For
                End If
            Next cntChr
        Else
        End If

        'GridSquare checking step
        ascii = 202
        posFrom = InStr(TextBox4.Text, Chr(ascii))
        If posFrom <> 0 Then
            For cntChr = 1 To 10
                posTo = InStr(TextBox4.Text, Chr(ascii + cntChr))
                If posTo <> 0 Then
                    strGrid = Mid(TextBox4.Text, posFrom + 1, posTo - posFrom - 1)
                    ' CStr gives the length with no padding, so a 4-character grid
                    ' gives "<GRIDSQUARE:4>" followed by the grid.
                    adifGrid = "<GRIDSQUARE:" & CStr(Len(strGrid)) & ">" & strGrid
                    Exit For
                End If
            Next cntChr
        Else
            ' With no grid marker, adifGrid is emptied rather than set to "<GRIDSQUARE:0>", unlike
            ' the name, QTH, state and county strings below, which are always rebuilt. If the
            ' marker is found but none of the ten end codes is, adifGrid keeps its earlier value.
            adifGrid = ""
        End If

        'Other Call checking step
        ascii = 204
        posFrom = InStr(TextBox4.Text, Chr(ascii))
        If posFrom <> 0 Then
            For cntChr = 1 To 10
                posTo = InStr(TextBox4.Text, Chr(ascii + cntChr))
                If posTo <> 0 Then
                    strOtherCall = Mid(TextBox4.Text, posFrom + 1, posTo - posFrom - 1)
                    Exit For
                End If
            Next cntChr
        End If

        'QSL Manager checking step
        ascii = 208
        posFrom = InStr(TextBox4.Text, Chr(ascii))
        If posFrom <> 0 Then
            For cntChr = 1 To 10
                posTo = InStr(TextBox4.Text, Chr(ascii + cntChr))
                If posTo <> 0 Then
                    strQSLMgr = Mid(TextBox4.Text, posFrom + 1, posTo - posFrom - 1)
                    Exit For
                End If
            Next cntChr
        End If

        'IOTA checking step
        ascii = 218
        posFrom = InStr(TextBox4.Text, Chr(ascii))
        If posFrom <> 0 Then
            ' IOTA has no end-marker search. It takes exactly the six characters after the marker,
            ' or fewer if the text ends first, and the ADIF length counts what was actually taken.
            strIOTA = Mid(TextBox4.Text, posFrom + 1, 6)
            adifIOTA = "<IOTA:" & CStr(Len(strIOTA)) & ">" & strIOTA
        Else
            strIOTA = ""
            adifIOTA = ""
        End If

        ' The country chooses the name and place fields. USA takes the first-name field and the
        ' city and keeps state and county. Canada and Australia take the first word of the full
        ' name and the city and drop the county. Any other country also uses the first word of the
        ' full name.
        If strCountry = "USA" Then
            strName = strFname
            strQTH = strCity
        ElseIf strCountry = "CANADA" Then
            strName = strFullname
            strQTH = strCity
            strCounty = ""
        ElseIf strCountry = "AUSTRALIA" Then
            strName = strFullname
            strQTH = strCity
            strCounty = ""
        Else
            strName = strFullname
            strQTH = strState    ' for other countries, strState has the QTH info
            strState = ""
            strCounty = ""
        End If

        ' Every field is rebuilt, even when it is empty. An empty name gives "<NAME:0>".
        adifName = "<NAME:" & CStr(Len(strName)) & ">" & strName
        adifQTH = "<QTH:" & CStr(Len(strQTH)) & ">" & strQTH
        adifState = "<STATE:" & CStr(Len(strState)) & ">" & strState
        adifCNTY = "<CNTY:" & CStr(Len(strCounty)) & ">" & strCounty

        ' The result form shows the plain values, not the ADIF strings.
        With frmHamCall
            .Label1.Text = searchCall
            .Label2.Text = strName
            .Label3.Text = strQTH
            .Label4.Text = strState
            .Label5.Text = strCounty
            .Label18.Text = strCountry
            .Label6.Text = strGrid
            .Label7.Text = strIOTA
            .Label18.Text = strCountry
            .Label20.Text = strQSLMgr
            .Label21.Text = strOtherCall
        End With

        ' Results are shown and the form is displayed before TransferCheck and the optional
        ' Transfer run, so both see every shared field and ADIF string for this lookup already in
        ' place.
        Label5.Text = searchCall & " found"
        Label6.Text = searchCall & " found"
        Label5.BackColor = Color.LightYellow
        frmHamCall.Show()
        TransferCheck()
        If AutoTransferOnLookupToolStripMenuItem1.Checked = True Then
            Transfer()
        End If
    End Sub

    ''' <summary>
    ''' Resets every shared str field and the frmHamCall labels, and sets Label6 to "HamCall". The
    ''' adif strings are not reset here, so they keep their last values until the next successful
    ''' lookup rebuilds them.
    ''' </summary>
    Sub HamCallAllClear()
        'being set back to default after other program is used

        strCall = ""
        strFname = ""
        strFullname = ""
        strName = ""
        strQTH = ""
        strCountry = ""
        strState = ""
        strCounty = ""
        strGrid = ""
        strIOTA = ""
        strQSLMgr = ""
        strOtherCall = ""

        Label5.Text = ""
        Label13.Text = "LookupMaster"
        Label6.Text = "HamCall"

        With frmHamCall
            .Label1.Text = ""
            .Label2.Text = ""
            .Label3.Text = ""
            .Label4.Text = ""
            .Label5.Text = ""
            .Label6.Text = ""
            .Label7.Text = ""

            .Label18.Text = ""
            .Label20.Text = ""
            .Label21.Text = ""
        End With

    End Sub

    Sub QRZRULogIn()
        ' The credentials are escaped with Uri.EscapeDataString so characters such as & or spaces
        ' stay inside their query parameters. The reply arrives in WebBrowser5_DocumentCompleted,
        ' which extracts the session id.
        Me.WebBrowser5.Navigate("https://api.qrz.ru/login?u=" & Uri.EscapeDataString(userName5) & "&p=" & Uri.EscapeDataString(passWord5) & "&agent=GALRENIA_Logger32")
    End Sub

    Private Sub QRZRUSearch()
        ' An empty call stops before anything is cleared, so the previous result stays on screen.
        If searchCall = "" Then Exit Sub

        QRZRUAllClear()
        Label5.Text = "Searching..."
        Me.TextBox5.Text = ""

        ' The request sends idString from the last login reply. Clearing first means the QSL flag
        ' labels start grey for this call.
        callString = "callsign=" & searchCall
        WebBrowser5.Navigate("https://api.qrz.ru/callsign?id=" & idString & "&" & callString & "&agent=GALRENIA_Logger32")

    End Sub

    Private Sub WebBrowser5_DocumentCompleted(sender As Object, e As WebBrowserDocumentCompletedEventArgs) Handles WebBrowser5.DocumentCompleted
        ' The same handler receives both the login reply and the callsign reply. It looks for a
        ' session id first and call data second. A reply without <call> ends at the Exit Sub
        ' further down.
        TextBox5.Text = WebBrowser5.Document.Body.InnerText

        'session ID for qrz.ru
        If InStr(TextBox5.Text, "<session_id>") <> 0 And InStr(TextBox5.Text, "</session_id>") <> 0 Then
            posFrom = InStr(TextBox5.Text, "<session_id>")
            ' 12 is the length of "<session_id>", so posFrom lands on the first character of the
            ' id. Example: an opening tag at 1 gives posFrom 13, and a closing tag at 45 gives a
            ' length of 32.
            posFrom = posFrom + 12
            posTo = InStr(TextBox5.Text, "</session_id>")
            lenSessionID = posTo - posFrom
            idString = Mid(TextBox5.Text, posFrom, lenSessionID)
            Label12.BackColor = Color.LightGreen
            Label5.Text = ""           'clearing RU seach in progress indicator
            Label13.Text = "LookupMaster"
        End If

        'QRZ.ru call not found region
        If InStr(TextBox5.Text, "HTTP 404") <> 0 Then
            ' A 404 reply ends the handler before any field is read, leaving the fields as the
            ' preceding clear set them.
            Label5.Text = searchCall & " not found"
            Label5.BackColor = Color.LightYellow
            Exit Sub
        End If

        If InStr(TextBox5.Text, "<call>") <> 0 Then
            ' Adding 6 skips "<call>". The length runs to the first "</call>", and the call is
            ' wrapped as a CALLSIGN ADIF field.
            posFrom = InStr(TextBox5.Text, "<call>") + 6
            lenCall = InStr(TextBox5.Text, "</call>") - posFrom
            strCall = Mid(TextBox5.Text, posFrom, lenCall)
            adifCall = "<CALLSIGN:" & CStr(Len(strCall)) & ">" & strCall
            Label5.Text = strCall & " found"
            Label5.BackColor = Color.LightYellow
        Else
            Exit Sub
        End If

        '<fname> or <name> for first name of call's owner; <fname> is not always obtainable
        'So, getting the the first word of <name>

        If InStr(TextBox5.Text, " <name>") <> 0 Then
            ' The presence test looks for the tag preceded by a space, while the extraction uses
            ' the first "<name>" anywhere. Periods and ", " become spaces, and *, ( and ) are
            ' removed before the first word is kept, so "Alex (Sasha)" gives "Alex".
            posFrom = InStr(TextBox5.Text, "<name>") + 6
            lenName = InStr(TextBox5.Text, "</name>") - posFrom
            strName = Mid(TextBox5.Text, posFrom, lenName)
            strName = Replace(strName, ".", " ")
            strName = Replace(strName, ", ", " ")
            strName = Replace(strName, "*", "")
            strName = Replace(strName, "(", "")
            strName = Replace(strName, ")", "")
            Dim spl = Split(strName, " ")
            strName = spl(0)
        Else
            strName = ""
        End If


        '<ename> for English NAME
        If InStr(TextBox5.Text, "<ename>") <> 0 Then
            ' When <ename> exists, this step runs after the <name> step and replaces strName with
            ' the whole text between the tags, not just its first word. 7 is the length of
            ' "<ename>".
            posFrom = InStr(TextBox5.Text, "<ename>")
            posTo = InStr(TextBox5.Text, "</ename>")
            lenEName = posTo - posFrom - 7
            strName = Mid(TextBox5.Text, posFrom + 7, lenEName)
        End If

        If InStr(TextBox5.Text, "<country_id>") <> 0 Then            'bulk section won't work for Russian callsigns
            posFrom = InStr(TextBox5.Text, "<country_id>") + 12
            lenCountry = InStr(TextBox5.Text, "</country_id>") - posFrom
            strCountry = Mid(TextBox5.Text, posFrom, lenCountry)
        End If

        '<state> for State in US callsigns; ex: NS for Nova Scotia
        'County data in <state> can be discarded (for DXCC claim and DXCC club status purposes)
        If InStr(TextBox5.Text, "<state>") <> 0 Then                    'bulk section won't work for Russian callsigns
            posFrom = InStr(TextBox5.Text, "<state>") + 7
            lenState = InStr(TextBox5.Text, "</state>") - posFrom
            tempState = Mid(TextBox5.Text, posFrom, lenState)
            ' This depends on strCountry from the <country_id> step above, so that step must come
            ' first. For id "1" the first two characters become the state and characters four and
            ' five the county, so "AB,CD" gives "AB" and "CD". For "116" only the state is kept,
            ' and any other id clears both.
            If strCountry = "1" Then       'For other countries, state data is "more parameters"
                strState = Mid(tempState, 1, 2)
                strCounty = Mid(tempState, 4, 2)
            ElseIf strCountry = "116" Then
                strState = Mid(tempState, 1, 2)
                strCounty = ""
            Else
                strState = ""
                strCounty = ""
            End If
        End If

        If InStr(TextBox5.Text, "<qthloc>") <> 0 Then
            posFrom = InStr(TextBox5.Text, "<qthloc>") + 8
            lenGrid = InStr(TextBox5.Text, "</qthloc>") - posFrom
            strGrid = Mid(TextBox5.Text, posFrom, lenGrid)
        End If

        If InStr(TextBox5.Text, "<is_mailqsl>Y") <> 0 Then
            ' The three QSL flag labels only turn green here. They go back to grey only in
            ' QRZRUAllClear.
            frmQRZRUxml.Label8.BackColor = Color.LightGreen
        End If

        If InStr(TextBox5.Text, "<is_lotw>Y") <> 0 Then
            frmQRZRUxml.Label9.BackColor = Color.LightGreen
        End If

        If InStr(TextBox5.Text, "<is_eqsl>Y") <> 0 Then
            frmQRZRUxml.Label10.BackColor = Color.LightGreen
        End If

        If InStr(TextBox5.Text, "<othercall>") <> 0 Then
            posFrom = InStr(TextBox5.Text, "<othercall>") + 11
            lenOtherCall = InStr(TextBox5.Text, "</othercall>") - posFrom
            strOtherCall = Mid(TextBox5.Text, posFrom, lenOtherCall)
        End If

        adifQTH = ""

        adifIOTA = ""


        ' This handler never fills strQTH or strIOTA, so after a search they give "<QTH:0>" and
        ' "<IOTA:0>". Unlike the HamCall path, the grid is always rebuilt, giving "<GRIDSQUARE:0>"
        ' when no <qthloc> was found.
        adifName = "<NAME:" & CStr(Len(strName)) & ">" & strName
        adifQTH = "<QTH:" & CStr(Len(strQTH)) & ">" & strQTH
        adifState = "<STATE:" & CStr(Len(strState)) & ">" & strState
        adifCNTY = "<CNTY:" & CStr(Len(strCounty)) & ">" & strCounty
        adifGrid = "<GRIDSQUARE:" & CStr(Len(strGrid)) & ">" & strGrid
        adifIOTA = "<IOTA:" & CStr(Len(strIOTA)) & ">" & strIOTA

        ' Label3 and Label7 are not filled, so they stay as QRZRUAllClear left them.
        With frmQRZRUxml
            .Label1.Text = strCall
            .Label2.Text = strName
            .Label4.Text = strState
            .Label5.Text = strCounty
            .Label6.Text = strGrid
            .Label18.Text = strOtherCall
        End With

        frmQRZRUxml.Show()
        TransferCheck()
        If AutoTransferOnLookupToolStripMenuItem1.Checked = True Then
            Transfer()
        End If


    End Sub

    ''' <summary>
    ''' Does the same resets as HamCallAllClear, but for frmQRZRUxml. It sets Label6 to "QRZRUxml"
    ''' and the three QSL flag labels back to grey.
    ''' </summary>
    Sub QRZRUAllClear()
        'being set back to default after other program is used

        strCall = ""
        strFname = ""
        strFullname = ""
        strName = ""
        strQTH = ""
        strCountry = ""
        strState = ""
        strCounty = ""
        strGrid = ""
        strIOTA = ""
        strQSLMgr = ""
        strOtherCall = ""

        Label5.Text = ""
        Label13.Text = "LookupMaster"
        Label6.Text = "QRZRUxml"

        With frmQRZRUxml
            .Label1.Text = ""
            .Label2.Text = ""
            .Label3.Text = ""
            .Label4.Text = ""
            .Label5.Text = ""
            .Label6.Text = ""
            .Label7.Text = ""
            .Label8.BackColor = Color.Gray
            .Label9.BackColor = Color.Gray
            .Label10.BackColor = Color.Gray
            .Label18.Text = ""
        End With

    End Sub

    Sub QRZCQLogin()
        ' The credentials are escaped as in QRZRULogIn. The reply is delivered to WebBrowser6, not
        ' the QRZ.ru browser.
        Me.WebBrowser6.Navigate("https://ssl.qrzcq.com/xml?username=" & Uri.EscapeDataString(userName6) & "&password=" & Uri.EscapeDataString(passWord6) & "&agent=Program")
    End Sub

    Private Sub QRZCQSearch()
        If searchCall = "" Then Exit Sub

        QRZCQAllClear()
        Label5.Text = "Searching..."
        Label6.Text = "Searching..."
        Me.TextBox6.Text = ""
        ' The search sends idString, the session field shared with the QRZ.ru path. Both status
        ' labels show "Searching..." until a reply is handled.
        Me.WebBrowser6.Navigate("https://ssl.qrzcq.com/xml?s=" & idString & "&callsign=" & searchCall & "&agent=Program")


    End Sub

End Class
