' Reads an ADIF logbook as text, one record per line, and summarises its FT8 contacts as worked
' and confirmed counts of DXCC, WAZ, WAS and GRID codes, plus one row of counts per year. Control
' runs from Form1_Load to ReadADIF, which calls Check for each FT8 line, then to ShowResult, which
' fills both grids and calls Chart, which calls GetData. All of these share class fields: the
' current line, running totals, and newline-joined strings of codes already counted. ReadADIF
' resets the overall totals but not the per-year fields, and opening another file closes the form,
' so the parse runs once per form lifetime. The window height is kept in an INI file beside the
' executable.
Imports System.IO
Imports Microsoft.VisualBasic.Interaction


''' <summary>
''' Parsing state lives in fields rather than locals, so Check reads the line that ReadADIF left in
''' strTemp and the year fields carry over from one call to the next.
''' </summary>
Public Class Form1

    ''' <summary>
    ''' strTemp holds the current log line, upper-cased by ReadADIF before Check scans it for tags.
    ''' </summary>
    Private FileName, strTemp, strLine As String
    Private posCall, lenCall, posMode, lenMode, posDXCC, lenDXCC As Integer
    Private strCall, strMode, strDXCC As String

    ''' <summary>
    ''' Check sets each of these to the position of its confirmation tag with value Y on the current
    ''' line, and to 0 when the record is not confirmed that way.
    ''' </summary>
    Private posQSL, posLoTW, posEQSL As Integer
    Private totalQSO As Integer
    Private isCorrectADIF As Boolean

    Private totalQSOFT8, totalQSOQSL, totalQSOLOTW, totalQSOEQSL, totalQSOQSL_LOTW As Integer
    ''' <summary>
    ''' Each temp string is a list of codes, each followed by CrLf. A code counts as new when InStr
    ''' finds it nowhere in the list; it is then appended and the matching total goes up by one, so
    ''' each total equals the number of entries in its list.
    ''' </summary>
    Private tempDXCC, tempDXCCQSL, tempDXCCLOTW, tempDXCCQSL_LOTW, tempDXCCEQSL As String
    Private totalDXCC, totalDXCCQSL, totalDXCCLOTW, totalDXCCQSL_LOTW, totalDXCCEQSL As Integer
    Private totalWAZ, totalWAZQSL, totalWAZLOTW, totalWAZQSL_LOTW, totalWAZEQSL As Integer
    Private posWAZ, LenWAZ As Integer
    Private strWAZ As String
    ''' <summary>
    ''' These zone lists work the same way as the DXCC lists, but hold two-digit zone codes.
    ''' </summary>
    Private tempWAZ, tempWAZQSL, tempWAZLOTW, tempWAZQSL_LOTW, tempWAZEQSL As String
    Private totalWAS, totalWASQSL, totalWASLOTW, totalWASQSL_LOTW, totalWASEQSL As Integer
    Private posWAS, LenWAS As Integer
    Private strWAS As String
    Private tempWAS, tempWASQSL, tempWASLOTW, tempWASQSL_LOTW, tempWASEQSL As String
    Private totalGRID, totalGRIDQSL, totalGRIDLOTW, totalGRIDQSL_LOTW, totalGRIDEQSL As Integer
    Private posGRID, LenGRID As Integer
    Private strGRID As String
    Private tempGRID, tempGRIDQSL, tempGRIDLOTW, tempGRIDQSL_LOTW, tempGRIDEQSL As String
    Private posDate As Integer
    Private strDate As String
    Private strYear, tempYear As String
    ''' <summary>
    ''' Per-year counters for the year named in tempYear. An empty tempYear means no FT8 record has
    ''' been processed yet.
    ''' </summary>
    Private numYear As Integer
    Private i As Integer
    Private numYearDXCC As Integer
    Private tempYearDXCC As String
    Private spanYear As Integer
    Private tempYearWAZ As String
    Private numYearWAZ As Integer
    Private tempYearWAS As String
    Private numYearWAS As Integer
    ''' <summary>
    ''' Check updates this only on lines whose DXCC code is 006, 110 or 291, and every test that
    ''' reads it also requires one of those codes. When it is True, strWAS was taken from the
    ''' current line.
    ''' </summary>
    Private flagWAS As Boolean
    Private tempYearGRID As String
    Private numYearGRID As Integer
    Private FileTitle As String
    ''' <summary>
    ''' One row per year, with columns Year, QSO, DXCC, WAZ, WAS and GRID. Check adds a row when the
    ''' year changes and ReadADIF adds the last one. Columns added by name only are String columns,
    ''' so the counts are stored as text.
    ''' </summary>
    Private DT As New DataTable
    Private DR As DataRow
    Private numRow, k As Integer

    Private FileNameINI As String


    ''' <summary>
    ''' The five row labels must stay in this order, because ShowResult writes totals by row index:
    ''' 0 worked, 1 QSL, 2 LoTW, 3 QSL or LoTW, 4 eQSL.
    ''' </summary>
    Private Sub Form1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        With DataGridView1
            .Rows.Add("Worked")
            .Rows.Add("Cfmd by QSL only")
            .Rows.Add("Cfmd by LoTW only")
            .Rows.Add("Cfmd by QSL&LoTW")
            .Rows.Add("Cfmd by eQSL only")
        End With

        DT.Columns.Add("Year")
        DT.Columns.Add("QSO")
        DT.Columns.Add("DXCC")
        DT.Columns.Add("WAZ")
        DT.Columns.Add("WAS")
        DT.Columns.Add("GRID")

        ' The INI file sits in the application folder. GetPrivateProfileInt returns 590 when the
        ' file or the Height key under User is missing. The width is pinned to 425, the same value
        ' Form1_Resize enforces.
        FileNameINI = My.Application.Info.DirectoryPath & "\" & "SummaryFT8Mini.ini" 'Name of File INI
        Me.Height = GetPrivateProfileInt("User", "Height", 590, FileNameINI)
        Me.Width = 425

        flagWAS = False

        ' The last path is read from the text boxes. Only when that file no longer exists is the
        ' user asked to pick one.
        FileName = TextBox1.Text     'Read FileName from the last using, Setting from Form Designer
        FileTitle = TextBox2.Text

        If Not File.Exists(FileName) Then
            Call OpenADIF()
        End If

        ' ReadADIF runs even if the dialog was cancelled. A file that cannot be opened is reported
        ' there, and the grids and chart are hidden.
        Call ReadADIF()     'Read file ADIF

    End Sub

    ''' <summary>
    ''' Copies the chosen path and its bare file name into the fields and text boxes that Form1_Load
    ''' and the title bar read.
    ''' </summary>
    Private Sub OpenADIF()
        'Open a file 

        Try
            OpenFileDialog1.ShowDialog()
            FileName = OpenFileDialog1.FileName
            FileTitle = Path.GetFileName(FileName)
            TextBox1.Text = FileName
            TextBox2.Text = FileTitle
        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Reads the file line by line, expecting each ADIF record on a single line, since every tag of
    ''' a record is looked up in the same string. Every line with a CALL tag counts toward totalQSO,
    ''' but only lines with the FT8 mode tag reach Check.
    ''' </summary>
    Private Sub ReadADIF()
        totalQSO = 0
        totalQSOFT8 = 0
        totalQSOQSL = 0
        totalQSOLOTW = 0
        totalQSOQSL_LOTW = 0
        totalQSOEQSL = 0

        totalDXCC = 0
        tempDXCC = ""
        totalDXCCQSL = 0
        tempDXCCQSL = ""
        totalDXCCLOTW = 0
        tempDXCCLOTW = ""
        totalDXCCQSL_LOTW = 0
        tempDXCCQSL_LOTW = ""
        totalDXCCEQSL = 0
        tempDXCCEQSL = ""

        totalWAZ = 0
        tempWAZ = ""
        totalWAZQSL = 0
        tempWAZQSL = ""
        totalWAZLOTW = 0
        tempWAZLOTW = ""
        totalWAZQSL_LOTW = 0
        tempWAZQSL_LOTW = ""
        totalWAZEQSL = 0
        tempWAZEQSL = ""

        totalWAS = 0
        tempWAS = ""
        totalWASQSL = 0
        tempWASQSL = ""
        totalWASLOTW = 0
        tempWASLOTW = ""
        totalWASQSL_LOTW = 0
        tempWASQSL_LOTW = ""
        totalWASEQSL = 0
        tempWASEQSL = ""

        totalGRID = 0
        tempGRID = ""
        totalGRIDQSL = 0
        tempGRIDQSL = ""
        totalGRIDLOTW = 0
        tempGRIDLOTW = ""
        totalGRIDQSL_LOTW = 0
        tempGRIDQSL_LOTW = ""
        totalGRIDEQSL = 0
        tempGRIDEQSL = ""


        ' The file is opened under the fixed VB file number 1, which EOF, LineInput and FileClose
        ' below must use too.
        Try
            FileOpen(1, FileName, OpenMode.Input)
        Catch ex As Exception
            MsgBox("Logbook ADIF Not found. Open correct Logbook ADIF.")
            DataGridView1.Visible = False
            DataGridView2.Visible = False
            Chart1.Visible = False
            Exit Sub
        End Try

        Do While Not EOF(1)
            strTemp = ""
            strTemp = LineInput(1)
            ' Upper-casing makes the tag search case-insensitive and also gives the state, grid
            ' and other values one case, so repeated codes compare equal.
            strTemp = strTemp.ToUpper

            ' totalQSO covers every mode and appears only in the window title, while the grids
            ' show FT8 counts.
            If InStr(strTemp, "<CALL:") <> 0 Then
                totalQSO = totalQSO + 1

                ' Only the exact tag text <MODE:3>FT8 matches, so for example <mode:3>ft8 still
                ' counts once upper-cased.
                posMode = InStr(strTemp, "<MODE:3>FT8")
                If posMode <> 0 Then
                    totalQSOFT8 = totalQSOFT8 + 1
                    Call Check()
                End If
            End If
        Loop
        FileClose(1)

        ' Check writes a year row only when a new year begins, so the year still open after the
        ' last line is written here. When no FT8 line was found, this row still gets added with
        ' zero counts.
        DT.Rows.Add(tempYear, numYear, numYearDXCC, numYearWAZ, numYearWAS, numYearGRID)

        ' ShowResult runs only after a successful read, because the open failure above exits
        ' early.
        Call ShowResult()

    End Sub

    ''' <summary>
    ''' Handles one FT8 record in strTemp. It first extracts the DXCC, zone, grid, date and (for
    ''' three DXCC codes) state values, then updates the worked lists, then the lists for each
    ''' confirmation type, and finally the per-year counts. The confirmation blocks reuse strWAS and
    ''' flagWAS, so the state extraction must come before them.
    ''' </summary>
    Private Sub Check()
        ' Only the one-character value Y counts as confirmed, for example <QSL_RCVD:1>Y; a tag
        ' with any other value leaves the position at 0.
        posQSL = InStr(strTemp, "<QSL_RCVD:1>Y")
        posLoTW = InStr(strTemp, "<LOTW_QSL_RCVD:1>Y")
        posEQSL = InStr(strTemp, "<EQSL_QSL_RCVD:1>Y")

        posDXCC = InStr(strTemp, "<DXCC:")
        ' The length is read from the single digit after "<DXCC:", so the value starts at posDXCC
        ' + 8; for "<DXCC:3>291" the length is 3 and the value is "291". A length of 10 or more
        ' would not be read in full. Without the tag the length is 0 and the code empty.
        lenDXCC = If(posDXCC = 0, 0, Val(Mid(strTemp, posDXCC + 6, 1)))
        ' With no DXCC tag, Mid starts at position 8 with length 0, so strDXCC is empty.
        strDXCC = Mid(strTemp, posDXCC + 8, lenDXCC)

        ' The length digit is the character right after "<CQZ:" and the value starts two
        ' characters later. For example, <CQZ:1>5 becomes "05" and <CQZ:2>14 stays "14". The
        ' padding keeps every zone two digits wide, so "05" is never found inside a list entry
        ' such as "15".
        posWAZ = InStr(strTemp, "<CQZ:") 'Zone Cqz
        If posWAZ <> 0 Then
            LenWAZ = Val(Mid(strTemp, posWAZ + 5, 1))
            If LenWAZ = 1 Then
                strWAZ = "0" & Mid(strTemp, posWAZ + 7, 1)
            Else
                strWAZ = (Mid(strTemp, posWAZ + 7, 2))
            End If
        Else
            strWAZ = ""
        End If

        ' The length digit follows the 12-character "<GRIDSQUARE:" and the value starts two
        ' characters later. Only the first four characters are kept, so <GRIDSQUARE:6>FN31PR
        ' counts as FN31.
        posGRID = InStr(strTemp, "<GRIDSQUARE:") 'GridSquare
        If posGRID <> 0 Then
            LenGRID = Val(Mid(strTemp, posGRID + 12, 1))
            strGRID = Mid(strTemp, posGRID + 14, LenGRID)
            strGRID = Mid(strGRID, 1, 4)
        Else
            strGRID = ""
        End If

        'QSO_Date
        posDate = InStr(strTemp, "<QSO_DATE:8:D>")
        ' The value after the 14-character tag is read as YYYYMMDD, so "20210315" gives the year
        ' "2021". Only the form with the :D type marker is recognised.
        strDate = Mid(strTemp, posDate + 14, 8)
        strYear = Mid(strDate, 1, 4)

        ' Pads to three digits so codes have equal width in the lists: "<DXCC:1>1" gives "001" and
        ' "<DXCC:2>91" gives "091", which is not found inside "291". A lone "0" is left as it is.
        If lenDXCC = 1 And strDXCC <> "0" Then
            strDXCC = "00" + strDXCC
        ElseIf lenDXCC = 2 Then
            strDXCC = "0" + strDXCC
        End If

        If InStr(tempDXCC, strDXCC) = 0 Then
            tempDXCC = tempDXCC & strDXCC & vbCrLf
            totalDXCC = totalDXCC + 1
        End If

        ' A zone read as "00" is left out of the worked and confirmed zone totals. The per-year
        ' zone count further down does not make this exception.
        If InStr(tempWAZ, strWAZ) = 0 And (strWAZ <> "00") Then
            tempWAZ = tempWAZ & strWAZ & vbCrLf
            totalWAZ = totalWAZ + 1
        End If

        ' WAS
        If (strDXCC = "006") Or (strDXCC = "110") Or (strDXCC = "291") Then
            ' The length digit follows the 7-character "<STATE:" and the value starts at +9, so
            ' <STATE:2>NY gives "NY". Without a STATE tag, flagWAS turns False and this record
            ' adds no state anywhere.
            posWAS = InStr(strTemp, "<STATE:")
            If posWAS <> 0 Then
                LenWAS = Val(Mid(strTemp, posWAS + 7, 1))
                strWAS = Mid(strTemp, posWAS + 9, LenWAS)

                If InStr(tempWAS, strWAS) = 0 Then
                    tempWAS = tempWAS & strWAS & vbCrLf
                    totalWAS = totalWAS + 1
                End If
                flagWAS = True 'Valid WAS
            Else
                flagWAS = False
            End If
        End If

        If InStr(tempGRID, strGRID) = 0 Then
            tempGRID = tempGRID & strGRID & vbCrLf
            totalGRID = totalGRID + 1
        End If

        'QSL
        If posQSL <> 0 Then
            ' Paper QSL confirmations. Records also confirmed by LoTW are counted here as well,
            ' since each confirmation block is checked on its own.
            totalQSOQSL = totalQSOQSL + 1
            If InStr(tempDXCCQSL, strDXCC) = 0 Then
                tempDXCCQSL = tempDXCCQSL & strDXCC & vbCrLf
                totalDXCCQSL = totalDXCCQSL + 1
            End If

            If InStr(tempWAZQSL, strWAZ) = 0 And (strWAZ <> "00") Then
                tempWAZQSL = tempWAZQSL & strWAZ & vbCrLf
                totalWAZQSL = totalWAZQSL + 1
            End If

            If InStr(tempWASQSL, strWAS) = 0 Then
                ' Requiring both the three DXCC codes and flagWAS makes sure strWAS came from this
                ' line and not from an earlier record.
                If ((strDXCC = "006") Or (strDXCC = "110") Or (strDXCC = "291")) And flagWAS Then
                    tempWASQSL = tempWASQSL & strWAS & vbCrLf
                    totalWASQSL = totalWASQSL + 1
                End If
            End If

            If InStr(tempGRIDQSL, strGRID) = 0 Then
                tempGRIDQSL = tempGRIDQSL & strGRID & vbCrLf
                totalGRIDQSL = totalGRIDQSL + 1
            End If
        End If

        'LoTW
        If posLoTW <> 0 Then
            ' LoTW confirmations, counted independently of the QSL block above.
            totalQSOLOTW = totalQSOLOTW + 1
            If InStr(tempDXCCLOTW, strDXCC) = 0 Then
                tempDXCCLOTW = tempDXCCLOTW & strDXCC & vbCrLf
                totalDXCCLOTW = totalDXCCLOTW + 1
            End If

            If InStr(tempWAZLOTW, strWAZ) = 0 And (strWAZ <> "00") Then
                tempWAZLOTW = tempWAZLOTW & strWAZ & vbCrLf
                totalWAZLOTW = totalWAZLOTW + 1
            End If

            If InStr(tempWASLOTW, strWAS) = 0 Then
                If ((strDXCC = "006") Or (strDXCC = "110") Or (strDXCC = "291")) And flagWAS Then
                    tempWASLOTW = tempWASLOTW & strWAS & vbCrLf
                    totalWASLOTW = totalWASLOTW + 1
                End If
            End If

            If InStr(tempGRIDLOTW, strGRID) = 0 Then
                tempGRIDLOTW = tempGRIDLOTW & strGRID & vbCrLf
                totalGRIDLOTW = totalGRIDLOTW + 1
            End If
        End If

        'QSL_LoTW
        If posQSL <> 0 Or posLoTW <> 0 Then
            ' A record confirmed by card, by LoTW, or by both is counted once here, because the
            ' test uses Or.
            totalQSOQSL_LOTW = totalQSOQSL_LOTW + 1
            If InStr(tempDXCCQSL_LOTW, strDXCC) = 0 Then
                tempDXCCQSL_LOTW = tempDXCCQSL_LOTW & strDXCC & vbCrLf
                totalDXCCQSL_LOTW = totalDXCCQSL_LOTW + 1
            End If

            If InStr(tempWAZQSL_LOTW, strWAZ) = 0 And (strWAZ <> "00") Then
                tempWAZQSL_LOTW = tempWAZQSL_LOTW & strWAZ & vbCrLf
                totalWAZQSL_LOTW = totalWAZQSL_LOTW + 1
            End If

            If InStr(tempWASQSL_LOTW, strWAS) = 0 Then
                If ((strDXCC = "006") Or (strDXCC = "110") Or (strDXCC = "291")) And flagWAS Then
                    tempWASQSL_LOTW = tempWASQSL_LOTW & strWAS & vbCrLf
                    totalWASQSL_LOTW = totalWASQSL_LOTW + 1
                End If
            End If

            If InStr(tempGRIDQSL_LOTW, strGRID) = 0 Then
                tempGRIDQSL_LOTW = tempGRIDQSL_LOTW & strGRID & vbCrLf
                totalGRIDQSL_LOTW = totalGRIDQSL_LOTW + 1
            End If
        End If

        'EQSL
        If posEQSL <> 0 Then
            ' eQSL confirmations do not feed the combined QSL/LoTW row.
            totalQSOEQSL = totalQSOEQSL + 1
            If InStr(tempDXCCEQSL, strDXCC) = 0 Then
                tempDXCCEQSL = tempDXCCEQSL & strDXCC & vbCrLf
                totalDXCCEQSL = totalDXCCEQSL + 1
            End If

            If InStr(tempWAZEQSL, strWAZ) = 0 And (strWAZ <> "00") Then
                tempWAZEQSL = tempWAZEQSL & strWAZ & vbCrLf
                totalWAZEQSL = totalWAZEQSL + 1
            End If

            If InStr(tempWASEQSL, strWAS) = 0 Then
                If ((strDXCC = "006") Or (strDXCC = "110") Or (strDXCC = "291")) And flagWAS Then
                    tempWASEQSL = tempWASEQSL & strWAS & vbCrLf
                    totalWASEQSL = totalWASEQSL + 1
                End If
            End If
            If InStr(tempGRIDEQSL, strGRID) = 0 Then
                tempGRIDEQSL = tempGRIDEQSL & strGRID & vbCrLf
                totalGRIDEQSL = totalGRIDEQSL + 1
            End If
        End If

        ' The per-year counts assume records are grouped by year in the file. A record whose year
        ' differs from tempYear closes the current row, so a year that appears again later in the
        ' file gets a second row.
        If tempYear = "" Then     'Initialize first line
            numYear = numYear + 1
            tempYear = strYear

            If tempYearDXCC = "" Then
                numYearDXCC = numYearDXCC + 1
                tempYearDXCC = strDXCC & vbCrLf
            End If

            ' The per-year zone list takes the zone as it is, even when it is empty or "00".
            If tempYearWAZ = "" Then
                numYearWAZ = numYearWAZ + 1
                tempYearWAZ = strWAZ & vbCrLf
            End If

            If tempYearWAS = "" Then
                If ((strDXCC = "006") Or (strDXCC = "110") Or (strDXCC = "291")) And flagWAS Then
                    numYearWAS = numYearWAS + 1
                    tempYearWAS = strWAS & vbCrLf
                    ' ListBox1 gets one "year state" entry for each state that is new within its
                    ' year.
                    ListBox1.Items.Add(tempYear & " " & strWAS)
                End If
            End If

            If tempYearGRID = "" Then
                numYearGRID = numYearGRID + 1
                tempYearGRID = strGRID & vbCrLf
            End If

        Else
            If strYear = tempYear Then
                numYear = numYear + 1

                If InStr(tempYearDXCC, strDXCC) = 0 Then
                    numYearDXCC = numYearDXCC + 1
                    tempYearDXCC = tempYearDXCC & strDXCC & vbCrLf
                End If

                If InStr(tempYearWAZ, strWAZ) = 0 Then
                    numYearWAZ = numYearWAZ + 1
                    tempYearWAZ = tempYearWAZ & strWAZ & vbCrLf
                End If

                If InStr(tempYearWAS, strWAS) = 0 Then
                    If ((strDXCC = "006") Or (strDXCC = "110") Or (strDXCC = "291")) And flagWAS Then
                        numYearWAS = numYearWAS + 1
                        tempYearWAS = tempYearWAS & strWAS & vbCrLf
                        ListBox1.Items.Add(tempYear & " " & strWAS)
                    End If
                End If

                If InStr(tempYearGRID, strGRID) = 0 Then
                    numYearGRID = numYearGRID + 1
                    tempYearGRID = tempYearGRID & strGRID & vbCrLf
                End If

            Else        'If changes a new year
                ' The finished year's counts are written before tempYear is overwritten, because
                ' the row must carry the old year's name.
                DT.Rows.Add(tempYear, numYear, numYearDXCC, numYearWAZ, numYearWAS, numYearGRID)

                ' tempYearWAS is cleared first so that numYearWAS below becomes 0 when the first
                ' record of the new year has no eligible state, for example a record with DXCC
                ' "230".
                tempYearWAS = ""
                tempYear = strYear
                tempYearDXCC = strDXCC & vbCrLf
                tempYearWAZ = strWAZ & vbCrLf
                If ((strDXCC = "006") Or (strDXCC = "110") Or (strDXCC = "291")) And flagWAS Then
                    tempYearWAS = strWAS & vbCrLf
                    ListBox1.Items.Add(tempYear & " " & strWAS)
                End If
                tempYearGRID = strGRID & vbCrLf

                ' The new year starts with this record alone, so every count restarts at 1 except
                ' WAS.
                numYear = 1
                numYearDXCC = 1
                numYearWAZ = 1
                numYearWAS = If(tempYearWAS = "", 0, 1)
                numYearGRID = 1
            End If
        End If

    End Sub

    ''' <summary>
    ''' Copies the totals into DataGridView1, with column 0 holding the label and columns 1 to 5
    ''' holding QSO, DXCC, WAZ, WAS and GRID, and highlights WAZ cells at exactly 40 and WAS cells
    ''' at exactly 50. It then loads DT into DataGridView2, sorts it and builds the chart, which
    ''' reads its data back from that grid.
    ''' </summary>
    Private Sub ShowResult()
        With DataGridView1
            .Rows(0).Cells(1).Value = totalQSOFT8
            .Rows(0).Cells(2).Value = totalDXCC
            .Rows(0).Cells(3).Value = totalWAZ
            .Rows(0).Cells(4).Value = totalWAS
            .Rows(0).Cells(5).Value = totalGRID

            .Rows(1).Cells(1).Value = totalQSOQSL
            .Rows(1).Cells(2).Value = totalDXCCQSL
            .Rows(1).Cells(3).Value = totalWAZQSL
            .Rows(1).Cells(4).Value = totalWASQSL
            .Rows(1).Cells(5).Value = totalGRIDQSL

            .Rows(2).Cells(1).Value = totalQSOLOTW
            .Rows(2).Cells(2).Value = totalDXCCLOTW
            .Rows(2).Cells(3).Value = totalWAZLOTW
            .Rows(2).Cells(4).Value = totalWASLOTW
            .Rows(2).Cells(5).Value = totalGRIDLOTW

            .Rows(3).Cells(1).Value = totalQSOQSL_LOTW
            .Rows(3).Cells(2).Value = totalDXCCQSL_LOTW
            .Rows(3).Cells(3).Value = totalWAZQSL_LOTW
            .Rows(3).Cells(4).Value = totalWASQSL_LOTW
            .Rows(3).Cells(5).Value = totalGRIDQSL_LOTW

            .Rows(4).Cells(1).Value = totalQSOEQSL
            .Rows(4).Cells(2).Value = totalDXCCEQSL
            .Rows(4).Cells(3).Value = totalWAZEQSL
            .Rows(4).Cells(4).Value = totalWASEQSL
            .Rows(4).Cells(5).Value = totalGRIDEQSL

            ' The Worked row is highlighted orange and the confirmed rows light green. Any other
            ' value resets the cell to white.
            If .Rows(0).Cells(3).Value = 40 Then
                .Rows(0).Cells(3).Style.BackColor = Color.Orange
            Else
                .Rows(0).Cells(3).Style.BackColor = Color.White
            End If

            If .Rows(1).Cells(3).Value = 40 Then
                .Rows(1).Cells(3).Style.BackColor = Color.LightGreen
            Else
                .Rows(1).Cells(3).Style.BackColor = Color.White
            End If

            If .Rows(2).Cells(3).Value = 40 Then
                .Rows(2).Cells(3).Style.BackColor = Color.LightGreen
            Else
                .Rows(2).Cells(3).Style.BackColor = Color.White
            End If

            If .Rows(3).Cells(3).Value = 40 Then
                .Rows(3).Cells(3).Style.BackColor = Color.LightGreen
            Else
                .Rows(3).Cells(3).Style.BackColor = Color.White
            End If

            If .Rows(4).Cells(3).Value = 40 Then
                .Rows(4).Cells(3).Style.BackColor = Color.LightGreen
            Else
                .Rows(4).Cells(3).Style.BackColor = Color.White
            End If

            If .Rows(0).Cells(4).Value = 50 Then
                .Rows(0).Cells(4).Style.BackColor = Color.Orange
            Else
                .Rows(0).Cells(4).Style.BackColor = Color.White
            End If

            If .Rows(1).Cells(4).Value = 50 Then
                .Rows(1).Cells(4).Style.BackColor = Color.LightGreen
            Else
                .Rows(1).Cells(4).Style.BackColor = Color.White
            End If

            If .Rows(2).Cells(4).Value = 50 Then
                .Rows(2).Cells(4).Style.BackColor = Color.LightGreen
            Else
                .Rows(2).Cells(4).Style.BackColor = Color.White
            End If

            If .Rows(3).Cells(4).Value = 50 Then
                .Rows(3).Cells(4).Style.BackColor = Color.LightGreen
            Else
                .Rows(3).Cells(4).Style.BackColor = Color.White
            End If

            If .Rows(4).Cells(4).Value = 50 Then
                .Rows(4).Cells(4).Style.BackColor = Color.LightGreen
            Else
                .Rows(4).Cells(4).Style.BackColor = Color.White
            End If

            .ClearSelection()
        End With

        ' Index i assumes DataGridView2 starts empty, which holds because ShowResult runs once per
        ' form lifetime.
        For i = 0 To DT.Rows.Count - 1
            DataGridView2.Rows.Add()
            DataGridView2.Rows(i).Cells(0).Value = DT.Rows(i).Item("Year")
            DataGridView2.Rows(i).Cells(1).Value = DT.Rows(i).Item("QSO")
            DataGridView2.Rows(i).Cells(2).Value = DT.Rows(i).Item("DXCC")

            DataGridView2.Rows(i).Cells(3).Value = DT.Rows(i).Item("WAZ")
            If DataGridView2.Rows(i).Cells(3).Value = 40 Then
                DataGridView2.Rows(i).Cells(3).Style.BackColor = Color.Orange
            End If

            DataGridView2.Rows(i).Cells(4).Value = DT.Rows(i).Item("WAS")
            If DataGridView2.Rows(i).Cells(4).Value = 50 Then
                DataGridView2.Rows(i).Cells(4).Style.BackColor = Color.Orange
            End If

            DataGridView2.Rows(i).Cells(5).Value = DT.Rows(i).Item("GRID")
        Next

        ' The newest year comes first. GetData reads the grid after this sort, so the chart
        ' follows this order too.
        DataGridView2.Sort(DataGridView2.Columns(0), System.ComponentModel.ListSortDirection.Descending)
        DataGridView2.ClearSelection()

        ' Chart adds series by column name, so old series are cleared first to avoid duplicate
        ' names.
        Chart1.Series.Clear()
        Call Chart()

        ' Str puts a leading space before a positive number. The count shown is totalQSO over all
        ' modes.
        Me.Text = "SummaryFT8Mini    " + Str(totalQSO) + " QSOs in " + FileTitle
    End Sub

    ''' <summary>
    ''' Form1_Load reads the path from TextBox1, so the new file takes effect only at the next
    ''' start. The user is told to reopen and the form closes, which also saves the height.
    ''' </summary>
    Private Sub OpenADIFToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OpenADIFToolStripMenuItem.Click
        If OpenFileDialog1.ShowDialog() <> DialogResult.OK Then Exit Sub
        FileName = OpenFileDialog1.FileName
        FileTitle = Path.GetFileName(FileName)
        TextBox1.Text = FileName
        TextBox2.Text = FileTitle
        Call MsgBox("Re-open SummaryFT8Mini")
        Me.Close()
    End Sub

    ''' <summary>
    ''' Clears the selection so clicked cells do not stay highlighted.
    ''' </summary>
    Private Sub DataGridView1_CellContentClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DataGridView1.CellContentClick
        DataGridView1.ClearSelection()
    End Sub

    ''' <summary>
    ''' Binds the chart to the table from GetData and adds one bar series for each column after
    ''' Year, with Year as the X value. Series(0) is QSO on the primary axis and Series(1) is DXCC
    ''' on the secondary axis, and these indexes depend on the column order in GetData. Titles are
    ''' added, not cleared, so the method is meant to run once.
    ''' </summary>
    Private Sub Chart()
        Dim dataSetBLL As DataSet = GetData()
        Dim intCol As Integer
        Dim strColName As String

        Chart1.DataSource = dataSetBLL

        Chart1.Titles.Add("QSO/DXCC by Year")
        Chart1.Titles(0).ForeColor = Color.Blue
        Chart1.Titles(0).Font = New Font("Arial", 10, FontStyle.Bold)
        Chart1.Titles(0).Alignment = ContentAlignment.TopLeft

        ' The loop starts at 1 because column 0, Year, supplies the X values rather than a series.
        For intCol = 1 To dataSetBLL.Tables(0).Columns.Count - 1
            strColName = dataSetBLL.Tables(0).Columns(intCol).ColumnName()
            Chart1.Series.Add(strColName)
            Chart1.Series(strColName).ChartType = DataVisualization.Charting.SeriesChartType.Bar
            Chart1.Series(strColName).Label = ""
            Chart1.Series(strColName).Font = New Font("Arial", 8, FontStyle.Bold)
            Chart1.Series(strColName).XValueMember = dataSetBLL.Tables(0).Columns(0).ColumnName

            Chart1.ChartAreas(0).AxisX.MajorGrid.Enabled = False 'Delete 
            Chart1.ChartAreas(0).AxisX.MinorGrid.Enabled = False 'Lines 

            Chart1.Series(strColName).YValueMembers = strColName
        Next

        ' DataBind fills the series from the DataSource using the X and Y member names set above.
        Chart1.DataBind()

        With Chart1.ChartAreas(0).AxisX
            .IsLabelAutoFit = True
            .LabelAutoFitMaxFontSize = 8
            .LabelAutoFitMinFontSize = 5
            .TitleFont = New Font("Arial", 10, FontStyle.Regular)
            .TitleForeColor = Color.Black
        End With

        With Chart1.ChartAreas(0).AxisY
            .Interval = 1000
            .LabelAutoFitMaxFontSize = 10
            .LabelAutoFitMinFontSize = 5
            .Title = "QSO"
        End With

        With Chart1.ChartAreas(0).AxisY2
            .Interval = 40
            .LabelAutoFitMaxFontSize = 10
            .LabelAutoFitMinFontSize = 5
            .Title = "DXCC"
        End With

        With Chart1
            ' DrawingStyle is a custom series property of the chart control that gives the bars a
            ' cylinder look.
            .Series(0)("DrawingStyle") = "Cylinder"
            .Series(1)("DrawingStyle") = "Cylinder"
            .Series(0).Label = "#VALY"
            .Series(0).LabelBackColor = Color.White
            .Series(1).Label = "#VALY"
            .Series(1).LabelBackColor = Color.White
            ' The DXCC series uses its own axis, with interval 40, so its smaller counts stay
            ' readable beside QSO counts plotted at interval 1000.
            .Series(1).YAxisType = DataVisualization.Charting.AxisType.Secondary
        End With

    End Sub

    ''' <summary>
    ''' Builds a typed table of Year, QSO and DXCC from the first three columns of DataGridView2 in
    ''' its current sort order, so the grid must be filled and sorted before this is called.
    ''' </summary>
    Private Function GetData() As DataSet
        ' Create Dataset
        Dim ds As New DataSet
        ' Create DataTable
        Dim dtYear As New DataTable
        ' Create Columns
        dtYear.Columns.Add("Year", Type.GetType("System.String"))
        ' Typed Int32 columns let the chart treat the counts as numbers. The grid holds the text
        ' taken from DT's String columns, and it is converted to Int32 when stored in the row.
        dtYear.Columns.Add("QSO", Type.GetType("System.Int32"))
        dtYear.Columns.Add("DXCC", Type.GetType("System.Int32"))
        ' Add DataTable to DataSet
        ds.Tables.Add(dtYear)

        ' spanYear is one less than the grid's row count, so the loop below leaves out the grid's
        ' last row.
        spanYear = DataGridView2.Rows.Count - 1

        Dim drYear As DataRow

        For i = 0 To spanYear - 1
            drYear = ds.Tables(0).NewRow
            drYear(0) = DataGridView2.Rows(i).Cells(0).Value
            drYear(1) = DataGridView2.Rows(i).Cells(1).Value
            drYear(2) = DataGridView2.Rows(i).Cells(2).Value

            ds.Tables(0).Rows.Add(drYear)

        Next

        Return ds

    End Function

    Private Sub DataGridView2_CellContentClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DataGridView2.CellContentClick
        DataGridView2.ClearSelection()
    End Sub

    ''' <summary>
    ''' Only the grid is re-sorted. The chart keeps the order it was built with.
    ''' </summary>
    Private Sub CheckBox1_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBox1.CheckedChanged
        If CheckBox1.Checked = True Then
            DataGridView2.Sort(DataGridView2.Columns(0), System.ComponentModel.ListSortDirection.Descending)
        Else
            DataGridView2.Sort(DataGridView2.Columns(0), System.ComponentModel.ListSortDirection.Ascending)
        End If
        DataGridView2.ClearSelection()
    End Sub


    ''' <summary>
    ''' A row or column index of -1 means a header was clicked, and the selection is cleared.
    ''' </summary>
    Private Sub DataGridView2_CellClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DataGridView2.CellClick
        ' Click on title or -1
        If e.RowIndex < 0 Or e.ColumnIndex < 0 Then
            DataGridView2.ClearSelection()
            Exit Sub
        End If
    End Sub

    ''' <summary>
    ''' Width stays fixed and height is clamped to 500 through 750. The chart gets the height left
    ''' after both grids and 130 pixels: at height 590 with grids of 150 and 160, the chart is 150
    ''' high.
    ''' </summary>
    Private Sub Form1_Resize(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Resize
        Me.Width = 425
        If Me.Height > 750 Then Me.Height = 750
        If Me.Height < 500 Then Me.Height = 500
        Chart1.Height = Me.Height - DataGridView1.Height - DataGridView2.Height - 130
    End Sub

    ''' <summary>
    ''' Win32 INI-file functions from kernel32. The Auto modifier picks the ANSI or Unicode entry
    ''' point.
    ''' </summary>
    Public Declare Auto Function GetPrivateProfileString Lib "KERNEL32.DLL" Alias _
        "GetPrivateProfileString" (ByVal lpAppName As String, _
        ByVal lpKeyName As String, ByVal lpDefault As String, _
        ByVal lpReturnedString As System.Text.StringBuilder, ByVal nSize As Integer, _
        ByVal lpFileName As String) As Integer

    Public Declare Function WritePrivateProfileString Lib "KERNEL32.DLL" Alias _
      "WritePrivateProfileString" (ByVal lpAppName As String, _
      ByVal lpKeyName As String, ByVal lpString As String, _
      ByVal lpFileName As String) As Integer


    ''' <summary>
    ''' Returns nDefault when the file, the section or the key is missing, which gives Form1_Load
    ''' its 590 fallback.
    ''' </summary>
    Public Declare Auto Function GetPrivateProfileInt Lib "KERNEL32.DLL" Alias "GetPrivateProfileInt" (ByVal lpAppName As String, ByVal lpKeyName As String, ByVal nDefault As Integer, ByVal lpFileName As String) As Integer

    ''' <summary>
    ''' Saves the height under User/Height so the next Form1_Load restores it. The integer height is
    ''' converted to a string for the call.
    ''' </summary>
    Private Sub Form1_Closing(ByVal sender As System.Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        WritePrivateProfileString("User", "Height", Me.Height, FileNameINI) 'Write Height
    End Sub


End Class
