' Stand-in for the chart control of System.Windows.Forms.DataVisualization, whose Mono build throws
' NotImplementedException in Chart.BeginInit and Chart.DataBind. It has only the members that
' SummaryFT8Mini's Form1 uses. DataBind takes each series' points from the first table of the
' DataSource, and the control draws them as horizontal bars with their values.
Namespace Global.System.Windows.Forms.DataVisualization.Charting

    Public Enum SeriesChartType
        Bar
    End Enum

    Public Enum AxisType
        Primary
        Secondary
    End Enum

    Public Enum ChartDashStyle
        NotSet
        Dash
    End Enum

    Public Enum TextOrientation
        Auto
        Horizontal
    End Enum

    Public Class Grid
        Public Property Enabled As Boolean = True
        Public Property Interval As Double
        Public Property LineDashStyle As ChartDashStyle
    End Class

    Public Class Axis
        Public Property MajorGrid As New Grid
        Public Property MinorGrid As New Grid With {.Enabled = False}
        Public Property TextOrientation As TextOrientation
        Public Property Title As String = ""
        Public Property TitleFont As Font
        Public Property TitleForeColor As Color = Color.Black
        Public Property Interval As Double
        Public Property IsLabelAutoFit As Boolean = True
        Public Property LabelAutoFitMaxFontSize As Integer = 10
        Public Property LabelAutoFitMinFontSize As Integer = 6
    End Class

    Public Class ChartArea
        Public Property Name As String
        Public Property AxisX As New Axis
        Public Property AxisY As New Axis
        Public Property AxisY2 As New Axis
    End Class

    Public Class ElementPosition
        Public Property Auto As Boolean = True
        Public Property X As Single
        Public Property Y As Single
        Public Property Width As Single
        Public Property Height As Single
    End Class

    Public Class Legend
        Public Property Name As String
        Public Property BackColor As Color
        Public Property Position As New ElementPosition
        Public Property TitleAlignment As StringAlignment
    End Class

    Public Class Title
        Public Property Text As String
        Public Property ForeColor As Color = Color.Black
        Public Property Font As Font
        Public Property Alignment As ContentAlignment
    End Class

    Public Class DataPoint
        Public Property AxisLabel As String
        Public Property YValues As Double()
    End Class

    Public Class Series
        Private ReadOnly customProperties As New Dictionary(Of String, String)
        Public Property Name As String
        Public Property ChartArea As String
        Public Property ChartType As SeriesChartType
        Public Property Legend As String
        Public Property YAxisType As AxisType
        Public Property Label As String = ""
        Public Property LabelBackColor As Color = Color.Empty
        Public Property Font As Font
        Public Property XValueMember As String
        Public Property YValueMembers As String
        Public ReadOnly Property Points As New List(Of DataPoint)

        ''' <summary>Custom properties such as "DrawingStyle".</summary>
        Default Public Property Item(name As String) As String
            Get
                Dim value As String = Nothing
                customProperties.TryGetValue(name, value)
                Return value
            End Get
            Set(value As String)
                customProperties(name) = value
            End Set
        End Property
    End Class

    Public Class SeriesCollection
        Inherits Collection(Of Series)

        Public Overloads Function Add(name As String) As Series
            Dim s As New Series With {.Name = name}
            Add(s)
            Return s
        End Function

        Default Public Overloads ReadOnly Property Item(name As String) As Series
            Get
                Return Me.First(Function(s) s.Name = name)
            End Get
        End Property
    End Class

    Public Class TitleCollection
        Inherits Collection(Of Title)

        Public Overloads Function Add(text As String) As Title
            Dim t As New Title With {.Text = text}
            Add(t)
            Return t
        End Function
    End Class

    Public Class Chart
        Inherits Control
        Implements Global.System.ComponentModel.ISupportInitialize

        Public ReadOnly Property ChartAreas As New Collection(Of ChartArea)
        Public ReadOnly Property Legends As New Collection(Of Legend)
        Public ReadOnly Property Series As New SeriesCollection
        Public ReadOnly Property Titles As New TitleCollection
        Public Property DataSource As Object

        Public Sub New()
            DoubleBuffered = True
        End Sub

        Public Sub BeginInit() Implements Global.System.ComponentModel.ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements Global.System.ComponentModel.ISupportInitialize.EndInit
            Invalidate()
        End Sub

        ''' <summary>
        ''' Each series takes one point per row of the DataSource's first table: the label from its
        ''' XValueMember column and the value from its YValueMembers column.
        ''' </summary>
        Public Sub DataBind()
            ' Only a DataSet's first table or a DataTable is accepted here, and YValueMembers is
            ' read as a single column name. The library chart also binds other data sources and
            ' takes a comma-separated list of Y columns.
            Dim table As DataTable = If(TypeOf DataSource Is DataSet, DirectCast(DataSource, DataSet).Tables(0), DirectCast(DataSource, DataTable))
            For Each s In Series
                s.Points.Clear()
                For Each row As DataRow In table.Rows
                    s.Points.Add(New DataPoint With {.AxisLabel = Convert.ToString(row(s.XValueMember)),
                                                     .YValues = {Convert.ToDouble(row(s.YValueMembers))}})
                Next
            Next
            Invalidate()
        End Sub

        Protected Overrides Sub OnResize(e As EventArgs)
            MyBase.OnResize(e)
            Invalidate()
        End Sub

        ''' <summary>
        ''' Draws the first title, a legend line, and per point one bar for each series. Bars on the
        ''' primary and the secondary axis are scaled to their own largest value.
        ''' </summary>
        Protected Overrides Sub OnPaint(e As PaintEventArgs)
            MyBase.OnPaint(e)
            Dim g = e.Graphics
            Dim y As Single = 4
            Dim colors = {Color.SteelBlue, Color.IndianRed, Color.SeaGreen, Color.Goldenrod}
            ' Only the first title is drawn, and every series is drawn as bars whatever its
            ' ChartType; chart areas, axis titles and grids are ignored. The library chart draws
            ' all of these.
            If Titles.Count > 0 Then
                Dim t = Titles(0)
                Using b As New SolidBrush(t.ForeColor)
                    g.DrawString(t.Text, If(t.Font, Font), b, 4, y)
                End Using
                y += If(t.Font, Font).GetHeight(g) + 2
            End If
            Dim x As Single = 4
            For i = 0 To Series.Count - 1
                Using b As New SolidBrush(colors(i Mod colors.Length))
                    g.FillRectangle(b, x, y + 3, 10, 10)
                End Using
                g.DrawString(Series(i).Name, Font, Brushes.Black, x + 12, y)
                x += 14 + g.MeasureString(Series(i).Name, Font).Width + 8
            Next
            y += Font.GetHeight(g) + 4
            If Series.Count = 0 OrElse Series(0).Points.Count = 0 Then Return

            Dim maxPrimary As Double = 1, maxSecondary As Double = 1
            For Each s In Series
                For Each p In s.Points
                    If s.YAxisType = AxisType.Secondary Then
                        maxSecondary = Math.Max(maxSecondary, p.YValues(0))
                    Else
                        maxPrimary = Math.Max(maxPrimary, p.YValues(0))
                    End If
                Next
            Next
            Dim labelWidth As Single = 44
            Dim barArea = Width - labelWidth - 50
            Dim rowHeight = Math.Max(4.0F, (Height - y - 4) / Series(0).Points.Count)
            Dim barHeight = rowHeight / (Series.Count + 1)
            For p = 0 To Series(0).Points.Count - 1
                Dim top = y + p * rowHeight
                g.DrawString(Series(0).Points(p).AxisLabel, Font, Brushes.Black, 2, top)
                For i = 0 To Series.Count - 1
                    If p >= Series(i).Points.Count Then Continue For
                    Dim value = Series(i).Points(p).YValues(0)
                    Dim max = If(Series(i).YAxisType = AxisType.Secondary, maxSecondary, maxPrimary)
                    Dim length = CSng(barArea * value / max)
                    Dim barTop = top + i * barHeight
                    Using b As New SolidBrush(colors(i Mod colors.Length))
                        g.FillRectangle(b, labelWidth, barTop, Math.Max(1, length), barHeight - 1)
                    End Using
                    ' Any non-empty Label shows the raw value in this stub. In the library, Label
                    ' is a format in which keywords such as #VAL are replaced.
                    If Series(i).Label <> "" Then
                        g.DrawString(value.ToString(), Series(i).Font, Brushes.Black, labelWidth + length + 2, barTop - 2)
                    End If
                Next
            Next
        End Sub
    End Class
End Namespace
