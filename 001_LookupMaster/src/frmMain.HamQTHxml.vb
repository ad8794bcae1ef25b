' Turns a HamQTH XML reply held in TextBox2 into labels on frmHamQTHxml, ADIF-style field strings
' and a mailing-address line, and starts an ADIF lookup in WebBrowser3. Read_HamQTHxml finds each
' tag's opening and closing positions with InStr and cuts the text between them with Mid, storing
' results in form-level fields shared with the rest of frmMain. It calls StateCNTYCheck only after
' country and district are read, because that routine derives state and county from them per
' country. The parser only turns the QSL flag labels green, so they return to gray only through
' HamQTHxmlAllClear.
Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Each tag is read independently, and posFrom and posTo are reused for every tag, so each
    ''' block depends only on its own InStr calls.
    ''' </summary>
    Private Sub Read_HamQTHxml()
        If InStr(TextBox2.Text, "<callsign>") <> 0 And InStr(TextBox2.Text, "</callsign>") <> 0 Then
            posFrom = InStr(TextBox2.Text, "<callsign>")
            posTo = InStr(TextBox2.Text, "</callsign>")
            ' Subtracting 10, the length of "<callsign>", gives the inner text length: for
            ' "<callsign>OK1ABC</callsign>", posFrom is 1 and posTo is 17, so the length is 6 and
            ' Mid starts at 11.
            lenCall = posTo - posFrom - 10
            strCall = Mid(TextBox2.Text, posFrom + 10, lenCall)
            strCall = UCase(strCall)
            ' ADIF fields are written as "<NAME:length>value", so the length is taken after
            ' upper-casing, from the final text.
            adifCall = "<CALLSIGN:" & CStr(Len(strCall)) & ">" & strCall
            Label5.Text = strCall & " found"
            Label6.Text = strCall & " found"
            Label5.BackColor = Color.LightYellow
            frmHamQTHxml.Show()
            ' The result window is taller when flagUpdate is True.
            If flagUpdate = True Then
                frmHamQTHxml.Height = 342
            Else
                frmHamQTHxml.Height = 233
            End If
            ' Timer5 is switched on by HamQTHadifSearch; it is turned off here once a callsign is
            ' found.
            Timer5.Enabled = False
        Else
        End If

        If InStr(TextBox2.Text, "<nick>") <> 0 Then
            posFrom = InStr(TextBox2.Text, "<nick>")
            posTo = InStr(TextBox2.Text, "</nick>")
            lenFname = posTo - posFrom - 6
            strFname = Mid(TextBox2.Text, posFrom + 6, lenFname)
            ' Commas become spaces and "*", "(" and ")" are dropped, so Split on spaces keeps only
            ' the first word: "Jan (Honza)" becomes "Jan Honza", giving "Jan".
            strFname = Replace(strFname, ",", " ")
            strFname = Replace(strFname, "*", "")
            strFname = Replace(strFname, "(", "")
            strFname = Replace(strFname, ")", "")
            Dim Fnames() As String = Split(strFname)
            strFname = Fnames(0)
        Else
            strFname = ""
        End If
        adifName = "<NAME:" & CStr(Len(strFname)) & ">" & strFname

        If InStr(TextBox2.Text, "<qth>") <> 0 Then
            posFrom = InStr(TextBox2.Text, "<qth>")
            posTo = InStr(TextBox2.Text, "</qth>")
            lenQTH = posTo - posFrom - 5
            strQTH = Mid(TextBox2.Text, posFrom + 5, lenQTH)
        Else
            strQTH = ""
        End If
        adifQTH = "<QTH:" & CStr(Len(strQTH)) & ">" & strQTH

        If InStr(TextBox2.Text, "<country>") <> 0 Then
            posFrom = InStr(TextBox2.Text, "<country>")
            posTo = InStr(TextBox2.Text, "</country>")
            lenCountry = posTo - posFrom - 9
            strCountry = Mid(TextBox2.Text, posFrom + 9, lenCountry)
        Else
            strCountry = ""
        End If

        If InStr(TextBox2.Text, "<country>") <> 0 Then
            posFrom = InStr(TextBox2.Text, "<country>")
            posTo = InStr(TextBox2.Text, "</country>")
            lenCountry = posTo - posFrom - 9
            strCountry = Mid(TextBox2.Text, posFrom + 9, lenCountry)
        Else
            strCountry = ""
        End If

        If InStr(TextBox2.Text, "<district>") <> 0 Then
            posFrom = InStr(TextBox2.Text, "<district>")
            posTo = InStr(TextBox2.Text, "</district>")
            lenDistrict = posTo - posFrom - 10
            strDistrict = Mid(TextBox2.Text, posFrom + 10, lenDistrict)
        Else
            strDistrict = ""
        End If

        ' This must follow the country and district reads because StateCNTYCheck branches on
        ' strCountry and uses strDistrict and lenDistrict.
        StateCNTYCheck()
        adifState = "<STATE:" & CStr(Len(strState)) & ">" & strState
        adifCNTY = "<CNTY:" & CStr(Len(strCounty)) & ">" & strCounty

        If InStr(TextBox2.Text, "<grid>") <> 0 Then
            posFrom = InStr(TextBox2.Text, "<grid>")
            posTo = InStr(TextBox2.Text, "</grid>")
            lenGrid = posTo - posFrom - 6
            strGrid = Mid(TextBox2.Text, posFrom + 6, lenGrid)
        Else
            strGrid = ""
        End If
        adifGrid = "<GRIDSQUARE:" & CStr(Len(strGrid)) & ">" & strGrid

        If InStr(TextBox2.Text, "<iota>") <> 0 Then
            posFrom = InStr(TextBox2.Text, "<iota>")
            ' IOTA takes a fixed six characters after the tag without looking for the closing tag.
            lenIOTA = 6
            strIOTA = Mid(TextBox2.Text, posFrom + 6, lenIOTA)
        Else
            strIOTA = ""
        End If
        adifIOTA = "<IOTA:" & CStr(Len(strIOTA)) & ">" & strIOTA

        ' Matching "<qsl>Y" only tests that the value starts with Y.
        If InStr(TextBox2.Text, "<qsl>Y") <> 0 Then
            frmHamQTHxml.Label8.BackColor = Color.LightGreen
        End If

        If InStr(TextBox2.Text, "<lotw>Y") <> 0 Then
            frmHamQTHxml.Label9.BackColor = Color.LightGreen
        End If

        If InStr(TextBox2.Text, "<eqsl>Y") <> 0 Then
            frmHamQTHxml.Label10.BackColor = Color.LightGreen
        End If

        If InStr(TextBox2.Text, "<adr_name>") <> 0 Then
            posFrom = InStr(TextBox2.Text, "<adr_name>")
            posTo = InStr(TextBox2.Text, "</adr_name>")
            lenaddr_name = posTo - posFrom - 10
            addr_name = Mid(TextBox2.Text, posFrom + 10, lenaddr_name)
        Else
            addr_name = ""
        End If

        If InStr(TextBox2.Text, "<adr_street1>") <> 0 Then
            posFrom = InStr(TextBox2.Text, "<adr_street1>")
            posTo = InStr(TextBox2.Text, "</adr_street1>")
            lenaddr_street1 = posTo - posFrom - 13
            addr_street1 = Mid(TextBox2.Text, posFrom + 13, lenaddr_street1)
            ' Commas are replaced because TextBox1 uses commas to separate address lines.
            addr_street1 = Replace(addr_street1, ",", " ")
        Else
            addr_street1 = ""
        End If

        If InStr(TextBox2.Text, "<adr_street1>") <> 0 Then
            posFrom = InStr(TextBox2.Text, "<adr_street1>")
            posTo = InStr(TextBox2.Text, "</adr_street1>")
            lenaddr_street1 = posTo - posFrom - 13
            addr_street1 = Mid(TextBox2.Text, posFrom + 13, lenaddr_street1)
            addr_street1 = Replace(addr_street1, ",", " ")
        Else
            addr_street1 = ""
        End If

        If InStr(TextBox2.Text, "<adr_city>") <> 0 Then
            posFrom = InStr(TextBox2.Text, "<adr_city>")
            posTo = InStr(TextBox2.Text, "</adr_city>")
            lenaddr_city = posTo - posFrom - 10
            addr_city = Mid(TextBox2.Text, posFrom + 10, lenaddr_city)
            addr_city = Replace(addr_city, ",", " ")
            addr_city = Replace(addr_city, ";", " ")
        Else
            addr_city = ""
        End If

        If InStr(TextBox2.Text, "<adr_zip>") <> 0 Then
            posFrom = InStr(TextBox2.Text, "<adr_zip>")
            posTo = InStr(TextBox2.Text, "</adr_zip>")
            lenaddr_zip = posTo - posFrom - 9
            addr_zip = Mid(TextBox2.Text, posFrom + 9, lenaddr_zip)
        Else
            addr_zip = ""
        End If

        With frmHamQTHxml
            .Label1.Text = strFname
            .Label2.Text = addr_name
            .Label3.Text = strQTH
            .Label18.Text = strCountry
            ' strDistrict is shown after StateCNTYCheck, so for Ukraine the label shows the
            ' stripped form.
            .Label20.Text = strDistrict
            ' strDOK is set only for Germany; for other countries it keeps whatever
            ' HamQTHxmlAllClear or an earlier lookup left.
            .Label22.Text = strDOK
            .Label4.Text = strState
            .Label5.Text = strCounty
            .Label6.Text = strGrid
            .Label7.Text = strIOTA
            .Text = strCall
            ' Only "United States" puts the state between city and zip; Hawaii and Alaska get
            ' state and county too but use the other format.
            If strCountry = "United States" Then
                .TextBox1.Text = "To: " & strCall & "," & addr_name & "," & addr_street1 & "," & addr_city & "  " & strState & " " & addr_zip & "," & strCountry
            Else
                .TextBox1.Text = "To: " & strCall & "," & addr_name & "," & addr_street1 & "," & addr_city & "  " & addr_zip & "," & strCountry
            End If
            ' Putting the caret after the text leaves the end of the address in view.
            .TextBox1.SelectionStart = Len(.TextBox1.Text)
        End With
        TransferCheck()

        ' Transfer runs straight away when the auto-transfer menu item is checked, after
        ' TransferCheck has run in every case.
        If AutoTransferOnLookupToolStripMenuItem1.Checked = True Then
            Transfer()
        End If
    End Sub

    ''' <summary>
    ''' Sets strState and strCounty from strCountry and strDistrict or from extra tags; for
    ''' countries not listed, both keep their earlier values.
    ''' </summary>
    Private Sub StateCNTYCheck()
        Select Case strCountry
            Case "Canada"
                If strDistrict <> "" Then
                    strState = strDistrict
                Else
                    strState = ""
                End If
                strCounty = ""
            ' A four-character district such as "AB12" gives state "AB" and county "12"; any other
            ' length skips the third character, so "AB-12" gives county "12" too.
            Case "Russia (European)", "Russia (Asiatic)"
                If strDistrict <> "" Then
                    strState = Mid(strDistrict, 1, 2)
                    If lenDistrict = 4 Then
                        strCounty = Mid(strDistrict, 3, 2)
                    Else
                        strCounty = Mid(strDistrict, 4, 2)
                    End If
                Else
                    strState = ""
                    strCounty = ""
                End If

            Case "United States", "Hawaii", "Alaska"
                ' The state is a fixed two characters after the ten-character "<us_state>" tag.
                If InStr(TextBox2.Text, "<us_state>") <> 0 Then
                    posFrom = InStr(TextBox2.Text, "<us_state>")
                    lenState = 2
                    strState = Mid(TextBox2.Text, posFrom + 10, lenState)
                Else
                    strState = ""
                End If

                If InStr(TextBox2.Text, "<us_county>") <> 0 Then
                    posFrom = InStr(TextBox2.Text, "<us_county>")
                    posTo = InStr(TextBox2.Text, "</us_county>")
                    ' Eleven is the length of "<us_county>".
                    lenCounty = posTo - posFrom - 11
                    strCounty = Mid(TextBox2.Text, posFrom + 11, lenCounty)
                Else
                    strCounty = ""
                End If

            Case "Germany"
                If InStr(TextBox2.Text, "<dok>") <> 0 Then
                    posFrom = InStr(TextBox2.Text, "<dok>")
                    posTo = InStr(TextBox2.Text, "</dok>")
                    lenDOK = posTo - posFrom - 5
                    strDOK = Mid(TextBox2.Text, posFrom + 5, lenDOK)
                    ' The first DOK character is the state; a three-character DOK like "B12" gives
                    ' county "12", and a two-character "B5" is padded to "05".
                    strState = Mid(strDOK, 1, 1)
                    If lenDOK = 3 Then strCounty = Mid(strDOK, 2, 2)
                    If lenDOK = 2 Then strCounty = "0" & Mid(strDOK, 2, 1)
                Else
                    strState = ""
                    strCounty = ""
                End If

            Case "Japan"
                If strDistrict <> "" Then
                    strState = Mid(strDistrict, 1, 2)
                    ' Lengths 5 and 6 take everything from the third character; a four-character
                    ' district takes two characters, which gives the same result.
                    If lenDistrict = 4 Then
                        strCounty = Mid(strDistrict, 3, 2)
                    ElseIf lenDistrict = 6 Then
                        strCounty = Mid(strDistrict, 3)
                    ElseIf lenDistrict = 5 Then
                        strCounty = Mid(strDistrict, 3)
                    End If
                Else
                    strState = ""
                    strCounty = ""
                End If

            Case "Ukraine"
                If strDistrict <> "" Then
                    ' "URDA", dashes and spaces are stripped before cutting, so "URDA AB-12"
                    ' becomes "AB12", giving state "AB" and county "12".
                    strDistrict = Replace(strDistrict, "URDA", "")
                    strDistrict = Replace(strDistrict, "-", "")
                    strDistrict = Replace(strDistrict, " ", "")
                    strState = Mid(strDistrict, 1, 2)
                    strCounty = Mid(strDistrict, 3, 2)
                Else
                    strState = ""
                    strCounty = ""
                End If
        End Select

        ' A county is never kept without a state.
        If strState = "" And strCounty <> "" Then
            strCounty = ""
        End If
    End Sub

    ''' <summary>
    ''' Resets the parsed fields, the status labels and every label on frmHamQTHxml, and sets the
    ''' three QSL flags back to gray.
    ''' </summary>
    Public Sub HamQTHxmlAllClear()
        strCall = ""
        strFname = ""
        strCountry = ""
        strState = ""
        strCounty = ""
        strGrid = ""
        strIOTA = ""
        strDistrict = ""
        strDOK = ""
        Label5.Text = ""
        Label13.Text = "LookupMaster"
        Label6.Text = "HamQTHxml"
        addr_name = ""
        addr_street1 = ""
        addr_city = ""
        addr_zip = ""
        With frmHamQTHxml
            .Label1.Text = ""
            .Label2.Text = ""
            .Label3.Text = ""
            .Label4.Text = ""
            .Label5.Text = ""
            .Label6.Text = ""
            .Label7.Text = ""
            .Label18.Text = ""
            .Label20.Text = ""
            .Label22.Text = ""
            .Text = "hamQTHxml"
            ' Gray here is the only reset for the green that Read_HamQTHxml sets on these flags.
            .Label8.BackColor = Color.Gray
            .Label9.BackColor = Color.Gray
            .Label10.BackColor = Color.Gray
        End With
    End Sub

    ''' <summary>
    ''' Starts an ADIF lookup for searchCall using the userName3 and passWord3 credentials.
    ''' </summary>
    Public Sub HamQTHadifSearch()
        ' An empty callsign sends no request and leaves the previous results on screen.
        If searchCall = "" Then
            Exit Sub
        End If
        HamQTHadifAllClear()

        Label5.Text = "Searching..."
        Label6.Text = "Searching..."
        ' Timer5 is turned back off by Read_HamQTHxml when a callsign is found in the reply.
        Timer5.Enabled = True
        TextBox3.Text = ""
        ' The callsign, user name and password are each passed through Uri.EscapeDataString so
        ' characters such as "&" or "/" cannot break the query string.
        callString = "callsign=" & Uri.EscapeDataString(searchCall)

        WebBrowser3.Navigate("https://hamqth.com/adif.php?u=" & Uri.EscapeDataString(userName3) & "&p=" & Uri.EscapeDataString(passWord3) & "&" & callString)
    End Sub
End Class
