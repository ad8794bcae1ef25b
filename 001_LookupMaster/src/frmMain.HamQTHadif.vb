' Reads a callsign lookup reply in ADIF form that WebBrowser3 has loaded, shows the result, and
' sets up the form-level fields used to transfer it. Each field is found by its "<TAG:n>" marker,
' and n characters are read after the closing ">". The values go into the frmHamQTHadif popup and
' into matching "<TAG:len>value" strings (adifCall, adifName, adifState and so on) that
' TransferCheck and Transfer use afterwards. HamQTHadifAllClear resets those shared strings and
' the popup. HamCallSearch starts a separate lookup through WebBrowser4.
Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Runs each time WebBrowser3 finishes loading. It copies the page body into TextBox3, then
    ''' reads every tag from that text with InStr and Mid, which both count from 1.
    ''' </summary>
    Private Sub WebBrowser3_DocumentCompleted(ByVal sender As Object, ByVal e As WebBrowserDocumentCompletedEventArgs) Handles WebBrowser3.DocumentCompleted
        TextBox3.Text = WebBrowser3.Document.Body.InnerHtml
        ' The login error is checked first, so a rejected request stops here and nothing is parsed
        ' from the error page.
        If InStr(TextBox3.Text, "Wrong user name or password") Then
            Label13.Text = "Username or Password error"
            Label12.BackColor = Color.Red
            Exit Sub
        End If
        ' A miss stops Timer5 and hides the popup, so details from an earlier lookup are not left
        ' on screen.
        If InStr(TextBox3.Text, "Callsign not found") Then
            Label5.Text = searchCall & " not found"
            Label6.Text = searchCall & " not found"
            Timer5.Enabled = False
            Label5.BackColor = Color.LightYellow
            frmHamQTHadif.Hide()
            Exit Sub
        End If
#Region "General Search"
        ' The length is one or two digits, and the character after the first digit tells which.
        ' For "<CALL:5>K1ABC" at position p, p+6 is "5" and p+7 is ">", so five characters are
        ' read from p+8. For a two-digit length, the ">" is at p+8 and the value starts at p+9.
        posFrom = InStr(TextBox3.Text, "<CALL:")
        If posFrom <> 0 Then
            If Mid(TextBox3.Text, posFrom + 7, 1) = ">" Then
                lenCall = Val(Mid(TextBox3.Text, posFrom + 6, 1))
                strCall = Mid(TextBox3.Text, posFrom + 8, lenCall)
            Else
                lenCall = Val(Mid(TextBox3.Text, posFrom + 6, 2))
                strCall = Mid(TextBox3.Text, posFrom + 9, lenCall)
            End If
            strCall = UCase(strCall)
            ' CStr gives the length with no padding, so the tag reads like
            ' "<CALLSIGN:5>K1ABC".
            adifCall = "<CALLSIGN:" & CStr(Len(strCall)) & ">" & strCall
            Label5.Text = strCall & " found"
            Label6.Text = strCall & " found"
            Label5.BackColor = Color.LightYellow
            frmHamQTHadif.Show()
            ' flagUpdate only chooses which of two fixed popup heights is used.
            If flagUpdate = True Then
                frmHamQTHadif.Height = 339
            Else
                frmHamQTHadif.Height = 226
            End If
            Timer5.Enabled = False
        End If

        ' The NICKNAME value becomes the NAME field. Without the tag, the result is "<NAME:0>", an
        ' empty field with a valid length.
        posFrom = InStr(TextBox3.Text, "<NICKNAME:")
        If posFrom <> 0 Then
            If Mid(TextBox3.Text, posFrom + 11, 1) = ">" Then
                lenFname = Val(Mid(TextBox3.Text, posFrom + 10, 1))
                strFname = Mid(TextBox3.Text, posFrom + 12, lenFname)
            Else
                lenFname = Val(Mid(TextBox3.Text, posFrom + 10, 2))
                strFname = Mid(TextBox3.Text, posFrom + 13, lenFname)
            End If
        Else
            strFname = ""
        End If
        adifName = "<NAME:" & CStr(Len(strFname)) & ">" & strFname

        posFrom = InStr(TextBox3.Text, "<COUNTRY:")
        If posFrom <> 0 Then
            If Mid(TextBox3.Text, posFrom + 10, 1) = ">" Then
                lenCountry = Val(Mid(TextBox3.Text, posFrom + 9, 1))
                strCountry = Mid(TextBox3.Text, posFrom + 11, lenCountry)
            Else
                lenCountry = Val(Mid(TextBox3.Text, posFrom + 9, 2))
                strCountry = Mid(TextBox3.Text, posFrom + 12, lenCountry)
            End If
        Else
            strCountry = ""
        End If

        ' State and county are kept only for these country strings, which must match exactly. For
        ' every other country both are cleared.
        If strCountry = "United States" Or strCountry = "Hawaii" Or strCountry = "Alaska" Or strCountry = "Russia (European)" Or strCountry = "Russia (Asiatic)" Or strCountry = "Canada" Then
            ' Only a two-character state is accepted. A state tag with any other length counts as
            ' no state.
            If InStr(TextBox3.Text, "<STATE:2>") Then
                posFrom = InStr(TextBox3.Text, "<STATE:2>")
                lenState = 2
                strState = Mid(TextBox3.Text, posFrom + 9, lenState)
            Else
                strState = ""
            End If
            If InStr(TextBox3.Text, "<CNTY:") Then
                posFrom = InStr(TextBox3.Text, "<CNTY:")
                If Mid(TextBox3.Text, posFrom + 7, 1) = ">" Then
                    lenCounty = Val(Mid(TextBox3.Text, posFrom + 6, 1))
                    strCounty = Mid(TextBox3.Text, posFrom + 8, lenCounty)
                Else
                    lenCounty = Val(Mid(TextBox3.Text, posFrom + 6, 2))
                    strCounty = Mid(TextBox3.Text, posFrom + 9, lenCounty)
                End If
            Else
                strCounty = ""
            End If
        Else
            strState = ""
            strCounty = ""
        End If
        ' A county is never kept without a state.
        If strState = "" Then
            strCounty = ""
        End If
        adifState = "<STATE:" & CStr(Len(strState)) & ">" & strState
        adifCNTY = "<CNTY:" & CStr(Len(strCounty)) & ">" & strCounty

        posFrom = InStr(TextBox3.Text, "<QTH:")
        If posFrom <> 0 Then
            If Mid(TextBox3.Text, posFrom + 6, 1) = ">" Then
                lenQTH = Val(Mid(TextBox3.Text, posFrom + 5, 1))
                strQTH = Mid(TextBox3.Text, posFrom + 7, lenQTH)
            Else
                lenQTH = Val(Mid(TextBox3.Text, posFrom + 5, 2))
                strQTH = Mid(TextBox3.Text, posFrom + 8, lenQTH)
            End If
        Else
            strQTH = ""
        End If
        adifQTH = "<QTH:" & CStr(Len(strQTH)) & ">" & strQTH
        ' The six-character grid tag is tried first. The four-character tag is used only when no
        ' six-character one is found.
        posFrom = InStr(TextBox3.Text, "<GRIDSQUARE:6>")
        If posFrom <> 0 Then
            lenGrid = 6
            strGrid = Mid(TextBox3.Text, posFrom + 14, lenGrid)
        Else
            posFrom = InStr(TextBox3.Text, "<GRIDSQUARE:4>")
            If posFrom <> 0 Then
                lenGrid = 4
                strGrid = Mid(TextBox3.Text, posFrom + 14, lenGrid)
            Else
                strGrid = ""
            End If
        End If
        adifGrid = "<GRIDSQUARE:" & CStr(Len(strGrid)) & ">" & strGrid

        ' Only a six-character IOTA tag is read. Other lengths give "<IOTA:0>".
        posFrom = InStr(TextBox3.Text, "<IOTA:6>")
        If posFrom <> 0 Then
            lenIOTA = 6
            strIOTA = Mid(TextBox3.Text, posFrom + 8, lenIOTA)
        Else
            strIOTA = ""
        End If
        adifIOTA = "<IOTA:" & CStr(Len(strIOTA)) & ">" & strIOTA
        ' These badges are only ever turned green here. HamQTHadifAllClear sets them back to gray,
        ' so a lookup without that call keeps the earlier greens.
        If InStr(TextBox3.Text, "<QSL:1>Y") <> 0 Then
            frmHamQTHadif.Label8.BackColor = Color.LightGreen
        End If
        If InStr(TextBox3.Text, "<LOTW:1>Y") <> 0 Then
            frmHamQTHadif.Label9.BackColor = Color.LightGreen
        End If
        If InStr(TextBox3.Text, "<EQSL:1>Y") <> 0 Then
            frmHamQTHadif.Label10.BackColor = Color.LightGreen
        End If

        ' The address length can have up to three digits. For "<ADDRESS:120>" at p, neither p+10
        ' nor p+11 is ">", so three digits are read from p+9 and the text starts at p+13.
        If InStr(TextBox3.Text, "<ADDRESS:") <> 0 Then
            posFrom = InStr(TextBox3.Text, "<ADDRESS:")
            If Mid(TextBox3.Text, posFrom + 10, 1) = ">" Then
                lenaddress = Val(Mid(TextBox3.Text, posFrom + 9, 1))
                address = Mid(TextBox3.Text, posFrom + 11, lenaddress)
                address2 = Mid(TextBox3.Text, posFrom + 11, lenaddress)
            ElseIf Mid(TextBox3.Text, posFrom + 11, 1) = ">" Then
                lenaddress = Val(Mid(TextBox3.Text, posFrom + 9, 2))
                address = Mid(TextBox3.Text, posFrom + 12, lenaddress)
                address2 = Mid(TextBox3.Text, posFrom + 12, lenaddress)
            Else
                lenaddress = Val(Mid(TextBox3.Text, posFrom + 9, 3))
                address = Mid(TextBox3.Text, posFrom + 13, lenaddress)
                address2 = Mid(TextBox3.Text, posFrom + 13, lenaddress)
            End If
            ' Only the TextBox copy gets the "To: CALLSIGN," prefix. address2 stays as the plain
            ' text.
            address = "To: " & strCall & "," & address
        Else
            address = ""
        End If

        Dim address2Array() As String

        ' Label2 shows only the part before the first comma. When no ADDRESS tag is found,
        ' address2 is not set in this method and keeps its earlier value.
        address2Array = Split(address2, ",")

        address2 = address2Array(0)

        With frmHamQTHadif
            .Label1.Text = strFname
            .Label2.Text = address2
            .Label3.Text = strQTH

            .Label4.Text = strState
            .Label5.Text = strCounty
            .Label6.Text = strGrid
            .Label7.Text = strIOTA
            .Label18.Text = strCountry
            .Text = strCall
            .TextBox1.Text = address
            ' Putting the caret at the end shows the end of the address text.
            .TextBox1.SelectionStart = Len(.TextBox1.Text)
        End With
        ' This runs after every adif string has been built. TransferCheck always runs, and
        ' Transfer also runs when the auto-transfer menu item is checked.
        Call TransferCheck()
        If AutoTransferOnLookupToolStripMenuItem1.Checked = True Then
            Call Transfer()
        End If
#End Region
    End Sub
    ''' <summary>
    ''' Clears the parsed strings and resets the status labels and the popup's labels, badges and
    ''' title, so the next lookup starts with nothing from the previous one.
    ''' </summary>
    Public Sub HamQTHadifAllClear()
        strCall = ""
        strFname = ""
        strCountry = ""
        strState = ""
        strCounty = ""
        strGrid = ""
        strIOTA = ""
        address = ""
        address2 = ""
        Label5.Text = ""

        Label13.Text = "LookupMaster"
        Label6.Text = "HamQTHadif"
        With frmHamQTHadif
            .Label1.Text = ""
            .Label2.Text = ""
            .Label3.Text = ""

            .Label4.Text = ""
            .Label5.Text = ""
            .Label6.Text = ""
            .Label7.Text = ""
            .Label18.Text = ""
            .Label8.BackColor = Color.Gray
            .Label9.BackColor = Color.Gray
            .Label10.BackColor = Color.Gray
            .Text = "HamQTHadif"
        End With
    End Sub

    Private Sub TextBox3_TextChanged(ByVal sender As Object, ByVal e As EventArgs) Handles TextBox3.TextChanged
    End Sub
    ''' <summary>
    ''' Nothing happens when searchCall is empty. Otherwise it clears the HamCall display, shows
    ''' "Searching...", and loads the lookup request into WebBrowser4. The user name and password
    ''' are escaped with Uri.EscapeDataString, but the callsign is added as it is.
    ''' </summary>
    Private Sub HamCallSearch()
        If searchCall = "" Then Exit Sub
        Call HamCallAllClear()
        Label5.Text = "Searching..."
        Label6.Text = "Searching..."
        TextBox4.Text = ""
        WebBrowser4.Navigate("https://hamcall.net/call?username=" & Uri.EscapeDataString(userName4) & "&password=" & Uri.EscapeDataString(passWord4) & "&rawlookup=1&callsign=" & searchCall & "&PROGRAM=Logger32")
    End Sub

End Class
