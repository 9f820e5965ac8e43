' Stand-in for Super2d3dGraphLibrary, a charting control that can't be had here. It holds every
' property that the designers and front.savechart set, and draws each series as a line on
' scaled X and Y axes into Image, Width x Height pixels, when RefreshChart is called.
Imports System.Drawing.Drawing2D

Namespace Super2d3dGraphLibrary

    Public Enum SCALEMODE
        SCALEMODE_AUTOMATIC
        MANUAL
        АUTO
    End Enum
    Public Enum STYLE2D3D
        GRAPH
        GAUGE_QUARTER_INVERTED_WITH_NEEDLE
        STYLE_BAR2D_GROUPED_100PERCENTSTACKED
    End Enum
    Public Enum STYLEBACKGROUND
        NONE
        BACK_NONE
    End Enum
    Public Enum LANGUAGE
        LANGUAGE_ENGLISH
        hu
    End Enum
    Public Enum CALCULATION
        CALCULATION_NONE
        Average
    End Enum
    Public Enum DATASOURCE_SCHEME
        DATASOURCE_2D
        VERTICAL_HEADERS_LEFT_ALIGNED
    End Enum
    Public Enum STYLEALIGNMENT
        ALIGN_FAR
        east
    End Enum
    Public Enum STYLECAPTION
        CAPTION_VALUE
        VALUES
    End Enum
    Public Enum STYLECAPTIONLOCATION
        CAPTION_CENTERCENTER
        CENTER_WITH_LINE
    End Enum
    Public Enum STYLEPOINT
        POINT_CROSS
        ptCube
    End Enum
    Public Enum STYLEWALLBACKGROUND
        NONE
        WALLS_BACK_NONE
        VERTICAL_GRADIENT
    End Enum
    Public Enum STYLEWALLS
        WALLS_NONE
        WITH_BORDERS
    End Enum
    Public Enum STYLEYAXISLOCATION
        AXIS_LEFT
        AXIS_PASSING_THROUGH_ZERO
    End Enum
    Public Enum SURFACE_GRADIENT_TYPE
        NONE
        SURFACE_GRADIENT_NONE
    End Enum
    Public Enum ZOOM_MODE
        ZOOM_BOTH
        ICONS
    End Enum

    Public Class SeriesFactory
        Private series As New List(Of List(Of PointF))

        Public Sub NewSerie()
            series.Add(New List(Of PointF))
        End Sub

        Public Sub AddPoint(ByVal x As Double, ByVal y As Double)
            series(series.Count - 1).Add(New PointF(x, y))
        End Sub

        Public Sub ApplyTo(ByVal graph As Super2d3dGraph)
            graph.Series = series
        End Sub
    End Class

    Public Class Super2d3dGraph
        Inherits Control

        Public Property Image As Bitmap
        Public Property Series As List(Of List(Of PointF))
        Public Property SeriesLineStyle As Pen()
        ''' <summary>
        ''' Stored only: RefreshChart draws from Series, which SeriesFactory.ApplyTo fills, whereas
        ''' the library's control takes its data from DataSource.
        ''' </summary>
        Public Property DataSource As Object
        Public Property AutoRefresh As Boolean
        Public Property BackStyle As STYLEBACKGROUND
        Public Property BorderColor As Color
        Public Property BubbleMaxRadius As Integer
        Public Property BuiltinDialogAllowed As Boolean
        Public Property BuiltinDialogLanguage As LANGUAGE
        Public Property Calculation As CALCULATION
        Public Property CastShadows As Boolean
        Public Property ChartInnerRectangle As Rectangle
        Public Property CompositeMode As Boolean
        Public Property DataSourceMode As DATASOURCE_SCHEME
        Public Property DataTableAdditionalRowTitle As Object
        Public Property DataTableAdditionalRowValues As Object
        Public Property DataTableBackColor As Color
        Public Property DataTableColor As Color
        Public Property DataTableFont As Font
        Public Property DataTableLastIndex As Long
        Public Property DataTableStartIndex As Long
        Public Property DataTableText As String
        Public Property Depth As Integer
        Public Property FrontLayerColor As Color
        Public Property GanttSetToday As Date
        Public Property GanttSetTodayLabel As String
        Public Property GaugeBackStyle As Object
        Public Property GaugeBigTickStyle As Object
        Public Property GaugeBorderStyle As Object
        Public Property GaugeCentralCircleBackStyle As Object
        Public Property GaugeCentralCircleBorderStyle As Object
        Public Property GaugeCentralCircleRadius As Object
        Public Property GaugeMarginFactor As Single
        Public Property GaugeNeedleStyle As Object
        Public Property GaugeRangeColors As Object
        Public Property GaugesDividersCount As Object
        Public Property GaugeSmallTickStyle As Object
        Public Property GaugesNumericFormat As Object
        Public Property GaugesScaleMaximum As Object
        Public Property GaugesScaleMinimum As Object
        Public Property GaugesScaleMode As Object
        Public Property GaugeTitles As Object
        Public Property GaugeTitlesFont As Font
        Public Property GridBackgroundImage As Object
        Public Property GridBackgroundImageTransparency As Integer
        Public Property HoleSize As Integer
        Public Property HotSpotBackColor As Color
        Public Property HotSpotColor As Color
        Public Property HotSpotDateTimeFormat As String
        Public Property HotSpotNumericFormat As String
        Public Property HotSpotOutlineEnabled As Boolean
        Public Property HotSpotsEnabled As Boolean
        Public Property HotSpotsHitTestPrecision As Integer
        Public Property HotSpotShowCross As Boolean
        Public Property HotSpotTooltips As Object
        Public Property ItemColors As Object
        Public Property ItemsHighlight As Object
        Public Property ItemsLegend As Object
        Public Property LegendAlignment As STYLEALIGNMENT
        Public Property LegendBackColor As Color
        Public Property LegendColor As Color
        Public Property LegendFont As Font
        Public Property LegendText As String
        Public Property LicenseeIdentifier As String
        Public Property MarginBottom As Integer
        Public Property MarginLeft As Integer
        Public Property MarginRight As Integer
        Public Property MarginTop As Integer
        Public Property MarkHighest As Boolean
        Public Property MarkLowest As Boolean
        Public Property PointSize As Integer
        Public Property PointStyle As STYLEPOINT
        Public Property Quality As Drawing2D.SmoothingMode
        Public Property Resolution As Integer
        Public Property SeriesBorderStyle As Object
        Public Property SeriesColor As Object
        Public Property SeriesFillStyle As Object
        Public Property SeriesGap As Single
        Public Property SeriesLegend As Object
        Public Property SeriesPictures As Object
        Public Property SeriesPointSize As Object
        Public Property SeriesPointStyle As Object
        Public Property ShadowColored As Boolean
        Public Property ShadowOffset As Integer
        Public Property ShadowSmooth As Boolean
        Public Property ShowDataTable As Boolean
        Public Property ShowDividersX As Boolean
        Public Property ShowDividersZ As Boolean
        Public Property ShowFrontLayer As Boolean
        Public Property ShowItemsLegend As Boolean
        Public Property ShowLegend As Boolean
        Public Property ShowLegendInDataTable As Boolean
        Public Property ShowPoints As Boolean
        Public Property ShowSolidColors As Boolean
        Public Property ShowSurface As Boolean
        Public Property ShowValues As Boolean
        Public Property ShowValuesMax As Double
        Public Property ShowValuesMin As Double
        Public Property ShowXAxis As Boolean
        Public Property ShowYAxis As Boolean
        Public Property ShowZAxis As Boolean
        Public Property SlantX As Single
        Public Property SlantY As Single
        Public Property Style As STYLE2D3D
        Public Property SurfaceBrushMaxBrightness As Integer
        Public Property SurfaceBrushMinBrightness As Integer
        Public Property SurfaceGradientHueEnd As Object
        Public Property SurfaceGradientHueStart As Object
        Public Property SurfaceGradientType As SURFACE_GRADIENT_TYPE
        Public Property SurfaceWireOnly As Boolean
        Public Property Thickness As Single
        ''' <summary>
        ''' Stored only, as are the legend and axis titles: RefreshChart draws none of them, whereas
        ''' the library's control shows them on the chart.
        ''' </summary>
        Public Property Title As String
        Public Property TitleColor As Color
        Public Property TitleFont As Font
        Public Property ValuesAlignment As StringAlignment
        Public Property ValuesBackColor As Color
        Public Property ValuesCaptions As String()
        Public Property ValuesColor As Color
        Public Property ValuesFont As Font
        Public Property ValuesFormat As String
        Public Property ValuesLocationStyle As STYLECAPTIONLOCATION
        Public Property ValuesStyle As STYLECAPTION
        Public Property WallsBackColorPrincipal As Color
        Public Property WallsBackColorSecondary As Color
        Public Property WallsBackStyle As STYLEWALLBACKGROUND
        Public Property WallStyle As STYLEWALLS
        Public Property XAxisAngle As Single
        Public Property XAxisColor As Color
        Public Property XAxisDividersCount As Long
        Public Property XAxisHeight As Integer
        Public Property XAxisLabelsRotated As Boolean
        Public Property XAxisLabelsRotated90 As Boolean
        Public Property XAxisNumericFormat As String
        Public Property XAxisScaleMaximum As Single
        Public Property XAxisScaleMaximumDateTime As Date
        Public Property XAxisScaleMinimum As Single
        Public Property XAxisScaleMinimumDateTime As Date
        Public Property XAxisScaleMode As SCALEMODE
        Public Property XAxisTickLength As Integer
        Public Property XAxisTitle As String
        Public Property XAxisTitleFont As Font
        Public Property XAxisValuesFont As Font
        Public Property YAxisAngle As Single
        Public Property YAxisColor As Color
        Public Property YAxisDividersCount As Long
        Public Property YAxisIndicators As Object
        Public Property YAxisLabelsRotated As Boolean
        Public Property YAxisLeftWidth As Integer
        Public Property YAxisLocation As STYLEYAXISLOCATION
        Public Property YAxisNumericFormat As String
        Public Property YAxisRightWidth As Integer
        Public Property YAxisScaleMaximum As Single
        Public Property YAxisScaleMinimum As Single
        Public Property YAxisScaleMode As SCALEMODE
        Public Property YAxisShowDividers As Boolean
        Public Property YAxisTickLength As Integer
        Public Property YAxisTitle As String
        Public Property YAxisTitleFont As Font
        Public Property YAxisValuesFont As Font
        Public Property ZAxisAngle As Single
        Public Property ZAxisColor As Color
        Public Property ZAxisDividersCount As Long
        Public Property ZAxisLabelsRotated As Boolean
        Public Property ZAxisNumericFormat As String
        Public Property ZAxisScaleMaximum As Single
        Public Property ZAxisScaleMinimum As Single
        Public Property ZAxisScaleMode As SCALEMODE
        Public Property ZAxisShowDividers As Boolean
        Public Property ZAxisTickLength As Integer
        Public Property ZAxisTitle As String
        Public Property ZAxisTitleFont As Font
        Public Property ZAxisValuesFont As Font
        Public Property ZoomEnabled As Boolean
        Public Property ZoomFactor As Single
        Public Property ZoomInterval As Single
        Public Property ZoomMode As ZOOM_MODE
        Public Property ZoomOffsetX As Single
        Public Property ZoomOffsetY As Single

        ''' <summary>
        ''' Draws the axes, the Y dividers with their values, and one line for each series in its
        ''' SeriesLineStyle pen, taken in turn.
        ''' </summary>
        Public Sub RefreshChart()
            Dim bmp As New Bitmap(Math.Max(Width, 1), Math.Max(Height, 1))
            Dim g As Graphics = Graphics.FromImage(bmp)
            g.SmoothingMode = SmoothingMode.AntiAlias
            g.Clear(BackColor)
            Dim area As New Rectangle(MarginLeft + 30, MarginTop + 5, Width - MarginLeft - MarginRight - 35, Height - MarginTop - MarginBottom - 10)
            ' The scale modes are ignored, and the X and Y Minimum and Maximum properties always
            ' set the scale, unlike the library's automatic mode, which works the scale out from
            ' the data. Equal bounds give a span of 1, so the later divisions are never by zero.
            Dim xspan As Single = IIf(XAxisScaleMaximum = XAxisScaleMinimum, 1, XAxisScaleMaximum - XAxisScaleMinimum)
            Dim yspan As Single = IIf(YAxisScaleMaximum = YAxisScaleMinimum, 1, YAxisScaleMaximum - YAxisScaleMinimum)
            ' A fixed 7-point sans-serif font is used, whatever YAxisValuesFont holds.
            Dim font As New Font(FontFamily.GenericSansSerif, 7)
            ' Either flag draws both axes and the Y dividers, whereas in the library ShowXAxis and
            ' ShowYAxis each govern their own axis. The X axis never gets labels or dividers here.
            If ShowYAxis Or ShowXAxis Then
                For i As Long = 0 To YAxisDividersCount
                    Dim value As Single = YAxisScaleMinimum + yspan * i / Math.Max(YAxisDividersCount, 1)
                    Dim y As Single = area.Bottom - area.Height * i / Math.Max(YAxisDividersCount, 1)
                    g.DrawLine(Pens.LightGray, area.Left, y, area.Right, y)
                    ' Values are printed as whole numbers, ignoring YAxisNumericFormat. For
                    ' example, with YAxisDividersCount 4 and a scale of 0 to 100, the labels read
                    ' 0, 25, 50, 75 and 100.
                    g.DrawString(value.ToString("0"), font, Brushes.Black, 2, y - 6)
                Next
                g.DrawLine(New Pen(YAxisColor), area.Left, area.Top, area.Left, area.Bottom)
                g.DrawLine(New Pen(XAxisColor), area.Left, area.Bottom, area.Right, area.Bottom)
            End If
            g.SetClip(area)
            If Not IsNothing(Series) Then
                For s As Integer = 0 To Series.Count - 1
                    Dim pen As Pen = Pens.Black
                    If Not IsNothing(SeriesLineStyle) AndAlso SeriesLineStyle.Length > 0 Then pen = SeriesLineStyle(s Mod SeriesLineStyle.Length)
                    Dim points As New List(Of PointF)
                    For Each p As PointF In Series(s)
                        points.Add(New PointF(area.Left + area.Width * (p.X - XAxisScaleMinimum) / xspan, area.Bottom - area.Height * (p.Y - YAxisScaleMinimum) / yspan))
                    Next
                    ' A series with a single point draws nothing. ShowPoints is never read, so no
                    ' point markers appear as they would in the library's control.
                    If points.Count > 1 Then g.DrawLines(pen, points.ToArray())
                Next
            End If
            g.Dispose()
            ' The chart is only stored in Image: the control paints nothing of its own, so on a
            ' form it shows no chart, unlike the library's control.
            Image = bmp
        End Sub
    End Class
End Namespace
