Imports System.Windows.Forms.DataVisualization.Charting
Imports SummaryFT8Mini

''' <summary>SummaryFT8Mini's Form1 as the program makes it, on logs the tests write.</summary>
Public Class SummaryFT8MiniTests

    ''' <summary>
    ''' The log has a header up to &lt;EOH&gt;, then eight records. The first record uses lower-case
    ''' tags, so tags are expected to match in any case. W1AAA is CW; W3AAA has no zone, state or
    ''' grid; XX0XX has zone 00; and VE1AA is DXCC 1 with state NS.
    ''' </summary>
    Private Const Log As String =
        "ADIF export" & vbCrLf & "<EOH>" & vbCrLf &
        "<call:5>K1ABC<qso_date:8:d>20220105<mode:3>ft8<dxcc:3>291<cqz:1>5<state:2>MA<gridsquare:6>FN42aa<qsl_rcvd:1>Y<lotw_qsl_rcvd:1>Y<eor>" & vbCrLf &
        "<CALL:5>K1ABD<QSO_DATE:8:D>20220106<MODE:3>FT8<DXCC:3>291<CQZ:1>5<STATE:2>MA<GRIDSQUARE:4>FN42<EQSL_QSL_RCVD:1>Y<EOR>" & vbCrLf &
        "<CALL:5>KH6AA<QSO_DATE:8:D>20220301<MODE:3>FT8<DXCC:3>110<CQZ:2>31<STATE:2>HI<GRIDSQUARE:4>BL11<QSL_RCVD:1>Y<EOR>" & vbCrLf &
        "<CALL:5>VE1AA<QSO_DATE:8:D>20230101<MODE:3>FT8<DXCC:1>1<CQZ:1>5<STATE:2>NS<GRIDSQUARE:4>FN84<LOTW_QSL_RCVD:1>Y<EOR>" & vbCrLf &
        "<CALL:5>XX0XX<QSO_DATE:8:D>20230102<MODE:3>FT8<DXCC:2>91<CQZ:2>00<GRIDSQUARE:4>FN84<EOR>" & vbCrLf &
        "<CALL:5>W1AAA<QSO_DATE:8:D>20230103<MODE:2>CW<DXCC:3>291<CQZ:1>5<STATE:2>CT<GRIDSQUARE:4>FN31<EOR>" & vbCrLf &
        "<CALL:5>W2AAA<QSO_DATE:8:D>20240101<MODE:3>FT8<DXCC:3>291<CQZ:1>4<STATE:2>NY<GRIDSQUARE:4>FN30<EOR>" & vbCrLf &
        "<CALL:5>W3AAA<QSO_DATE:8:D>20240102<MODE:3>FT8<DXCC:3>291<QSL_RCVD:1>Y<EOR>" & vbCrLf

    ''' <summary>Shows a new Form1 on the log, as the program starts with it in its settings.</summary>
    Private Shared Function Open() As Form1
        ' The settings are written before the default Form1 is read, so the new form sees this
        ' log.
        Dim file = TempFile("test.adi", Log)
        SummaryFT8Mini.My.MySettings.Default.FileName = file
        SummaryFT8Mini.My.MySettings.Default.FileTitle = "test.adi"
        Dim form = SummaryFT8Mini.My.MyProject.Forms.Form1
        form.Show()
        Return form
    End Function

    ''' <summary>
    ''' Joins the first six cells with spaces. The label cell itself contains spaces, so a row reads
    ''' as the label followed by the five counts.
    ''' </summary>
    Private Shared Function Row(grid As DataGridView, index As Integer) As String
        Return String.Join(" ", Enumerable.Range(0, 6).Select(Function(c) CStr(grid.Rows(index).Cells(c).Value)))
    End Function

    <Fact>
    Sub SummarisesTheFT8QSOsOfTheLog()
        UI.Run(Sub()
                   Dim form = Open()
                   ' QSO, DXCC, WAZ without zone 00, WAS for 291/110/006 only, 4-character grids; a record's
                   ' missing zone, state or grid is not taken from the record before it.
                   Assert.Equal("Worked 7 4 3 3 4", Row(form.DataGridView1, 0))
                   ' The Worked row above traces as follows: 7 FT8 QSOs; DXCC 291, 110, 1 and 91;
                   ' zones 5, 31 and 4; states MA, HI and NY; grids FN42, BL11, FN84 and FN30. The
                   ' QSL row counts K1ABC, KH6AA and W3AAA. The QSL&LoTW row adds VE1AA's LoTW to
                   ' those three, giving 4 QSOs and DXCC 291, 110 and 1.
                   Assert.Equal("Cfmd by QSL only 3 2 2 2 2", Row(form.DataGridView1, 1))
                   Assert.Equal("Cfmd by LoTW only 2 2 1 1 2", Row(form.DataGridView1, 2))
                   Assert.Equal("Cfmd by QSL&LoTW 4 3 2 2 3", Row(form.DataGridView1, 3))
                   Assert.Equal("Cfmd by eQSL only 1 1 1 1 1", Row(form.DataGridView1, 4))
                   ' A row a year, newest first.
                   Assert.Equal("2024 2 1 1 1 1", Row(form.DataGridView2, 0))
                   ' The year rows count zone 00: 2023 has zones 5 and 00 and shows 2, while the
                   ' summary rows leave 00 out. NS gives 0 states.
                   Assert.Equal("2023 2 2 2 0 1", Row(form.DataGridView2, 1))
                   Assert.Equal("2022 3 2 2 2 2", Row(form.DataGridView2, 2))
                   ' Each state appears once, with the year it was first worked. CT is absent
                   ' because its QSO is CW, and NS because its DXCC is 1.
                   Assert.Equal({"2022 HI", "2022 MA", "2024 NY"}, form.ListBox1.Items.Cast(Of String)())
                   ' The title counts all eight records, including the CW one.
                   Assert.Equal("SummaryFT8Mini     8 QSOs in test.adi", form.Text)
                   ' The chart binds the year rows as the grid shows them.
                   Dim qso = form.Chart1.Series("QSO").Points
                   Assert.Equal({"2024", "2023", "2022"}, qso.Select(Function(p) p.AxisLabel))
                   Assert.Equal({2.0, 2.0, 3.0}, qso.Select(Function(p) p.YValues(0)))
                   Assert.Equal(AxisType.Secondary, form.Chart1.Series("DXCC").YAxisType)

                   form.CheckBox1.Checked = False
                   Assert.Equal("2022", CStr(form.DataGridView2.Rows(0).Cells(0).Value))
                   form.CheckBox1.Checked = True
                   Assert.Equal("2024", CStr(form.DataGridView2.Rows(0).Cells(0).Value))
                   form.Close()
               End Sub)
    End Sub

    <Fact>
    Sub KeepsTheHeightInTheIniFileBetweenRuns()
        UI.Run(Sub()
                   Dim ini = SummaryFT8Mini.My.MyProject.Application.Info.DirectoryPath & "/SummaryFT8Mini.ini"
                   File.Delete(ini)
                   Dim form = Open()
                   ' With the ini file deleted, the form opens at the default height of 590. A
                   ' height of 900 is held to 750.
                   Assert.Equal(590, form.Height)
                   form.Height = 900
                   Assert.Equal(750, form.Height)
                   form.Height = 640
                   Assert.Equal(640 - form.DataGridView1.Height - form.DataGridView2.Height - 130, form.Chart1.Height)
                   form.Close()
                   ' Close writes the height to the ini file, and the next Open reads it back.
                   Assert.Contains("Height=640", File.ReadAllText(ini))

                   form = Open()
                   Assert.Equal(640, form.Height)
                   Assert.Equal(425, form.Width)
                   form.Close()
               End Sub)
    End Sub
End Class
