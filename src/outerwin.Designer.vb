<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class outerwin
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(outerwin))
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip
        Me.ToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem
        Me.BreathTestToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.AddEditPatientToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ExitToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem2 = New System.Windows.Forms.ToolStripMenuItem
        Me.LanguageToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.SiteInformationToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.PrintAmbientReadingsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.HelpToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.HelpIndexToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ManualToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ToxCOToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.AboutToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.PictureBox1 = New System.Windows.Forms.PictureBox
        Me.PictureBox5 = New System.Windows.Forms.PictureBox
        Me.PictureBox4 = New System.Windows.Forms.PictureBox
        Me.PictureBox2 = New System.Windows.Forms.PictureBox
        Me.closetimer = New System.Windows.Forms.Timer(Me.components)
        Me.loadtimer = New System.Windows.Forms.Timer(Me.components)
        Me.PictureBox3 = New System.Windows.Forms.PictureBox
        Me.curtimer = New System.Windows.Forms.Timer(Me.components)
        Me.SerialPort1 = New System.IO.Ports.SerialPort(Me.components)
        Me.HelpProvider1 = New System.Windows.Forms.HelpProvider
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.PictureBox6 = New System.Windows.Forms.PictureBox
        Me.testgraph = New Super2d3dGraphLibrary.Super2d3dGraph
        Me.demolab = New System.Windows.Forms.PictureBox
        Me.MenuStrip1.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox6, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.demolab, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'MenuStrip1
        '
        Me.MenuStrip1.BackColor = System.Drawing.Color.FromArgb(CType(CType(241, Byte), Integer), CType(CType(241, Byte), Integer), CType(CType(241, Byte), Integer))
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripMenuItem1, Me.BreathTestToolStripMenuItem, Me.ToolStripMenuItem2, Me.HelpToolStripMenuItem})
        Me.MenuStrip1.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip1.Name = "MenuStrip1"
        Me.MenuStrip1.Size = New System.Drawing.Size(784, 24)
        Me.MenuStrip1.TabIndex = 0
        Me.MenuStrip1.Text = "MenuStrip1"
        '
        'ToolStripMenuItem1
        '
        Me.ToolStripMenuItem1.Name = "ToolStripMenuItem1"
        Me.ToolStripMenuItem1.Size = New System.Drawing.Size(75, 20)
        Me.ToolStripMenuItem1.Text = "padding fx"
        '
        'BreathTestToolStripMenuItem
        '
        Me.BreathTestToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.AddEditPatientToolStripMenuItem, Me.ExitToolStripMenuItem})
        Me.BreathTestToolStripMenuItem.Name = "BreathTestToolStripMenuItem"
        Me.BreathTestToolStripMenuItem.Size = New System.Drawing.Size(50, 20)
        Me.BreathTestToolStripMenuItem.Text = "&Menu"
        '
        'AddEditPatientToolStripMenuItem
        '
        Me.AddEditPatientToolStripMenuItem.Name = "AddEditPatientToolStripMenuItem"
        Me.AddEditPatientToolStripMenuItem.Size = New System.Drawing.Size(154, 22)
        Me.AddEditPatientToolStripMenuItem.Text = "&Manage Tests"
        '
        'ExitToolStripMenuItem
        '
        Me.ExitToolStripMenuItem.Name = "ExitToolStripMenuItem"
        Me.ExitToolStripMenuItem.Size = New System.Drawing.Size(154, 22)
        Me.ExitToolStripMenuItem.Text = "&Exit Breath GAS"
        '
        'ToolStripMenuItem2
        '
        Me.ToolStripMenuItem2.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.LanguageToolStripMenuItem, Me.SiteInformationToolStripMenuItem, Me.PrintAmbientReadingsToolStripMenuItem})
        Me.ToolStripMenuItem2.Name = "ToolStripMenuItem2"
        Me.ToolStripMenuItem2.Size = New System.Drawing.Size(48, 20)
        Me.ToolStripMenuItem2.Text = "&Tools"
        '
        'LanguageToolStripMenuItem
        '
        Me.LanguageToolStripMenuItem.Name = "LanguageToolStripMenuItem"
        Me.LanguageToolStripMenuItem.Size = New System.Drawing.Size(269, 22)
        Me.LanguageToolStripMenuItem.Text = "&Language"
        '
        'SiteInformationToolStripMenuItem
        '
        Me.SiteInformationToolStripMenuItem.Name = "SiteInformationToolStripMenuItem"
        Me.SiteInformationToolStripMenuItem.Size = New System.Drawing.Size(269, 22)
        Me.SiteInformationToolStripMenuItem.Text = "&Health Care Professional Information"
        '
        'PrintAmbientReadingsToolStripMenuItem
        '
        Me.PrintAmbientReadingsToolStripMenuItem.Name = "PrintAmbientReadingsToolStripMenuItem"
        Me.PrintAmbientReadingsToolStripMenuItem.Size = New System.Drawing.Size(269, 22)
        Me.PrintAmbientReadingsToolStripMenuItem.Text = "&Manage Available Gases"
        '
        'HelpToolStripMenuItem
        '
        Me.HelpToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.HelpIndexToolStripMenuItem, Me.ManualToolStripMenuItem, Me.AboutToolStripMenuItem})
        Me.HelpToolStripMenuItem.Name = "HelpToolStripMenuItem"
        Me.HelpToolStripMenuItem.Size = New System.Drawing.Size(44, 20)
        Me.HelpToolStripMenuItem.Text = "&Help"
        '
        'HelpIndexToolStripMenuItem
        '
        Me.HelpIndexToolStripMenuItem.Name = "HelpIndexToolStripMenuItem"
        Me.HelpIndexToolStripMenuItem.Size = New System.Drawing.Size(152, 22)
        Me.HelpIndexToolStripMenuItem.Text = "Help &Index"
        '
        'ManualToolStripMenuItem
        '
        Me.ManualToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToxCOToolStripMenuItem})
        Me.ManualToolStripMenuItem.Name = "ManualToolStripMenuItem"
        Me.ManualToolStripMenuItem.Size = New System.Drawing.Size(152, 22)
        Me.ManualToolStripMenuItem.Text = "&Manual"
        '
        'ToxCOToolStripMenuItem
        '
        Me.ToxCOToolStripMenuItem.Name = "ToxCOToolStripMenuItem"
        Me.ToxCOToolStripMenuItem.Size = New System.Drawing.Size(225, 22)
        Me.ToxCOToolStripMenuItem.Text = "&Breath Gas Analysis Software"
        '
        'AboutToolStripMenuItem
        '
        Me.AboutToolStripMenuItem.Name = "AboutToolStripMenuItem"
        Me.AboutToolStripMenuItem.Size = New System.Drawing.Size(152, 22)
        Me.AboutToolStripMenuItem.Text = "&About"
        '
        'PictureBox1
        '
        Me.PictureBox1.Image = CType(resources.GetObject("PictureBox1.Image"), System.Drawing.Image)
        Me.PictureBox1.Location = New System.Drawing.Point(0, 24)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(80, 534)
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBox1.TabIndex = 9
        Me.PictureBox1.TabStop = False
        '
        'PictureBox5
        '
        Me.PictureBox5.Image = CType(resources.GetObject("PictureBox5.Image"), System.Drawing.Image)
        Me.PictureBox5.Location = New System.Drawing.Point(0, 0)
        Me.PictureBox5.Name = "PictureBox5"
        Me.PictureBox5.Size = New System.Drawing.Size(80, 24)
        Me.PictureBox5.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBox5.TabIndex = 37
        Me.PictureBox5.TabStop = False
        '
        'PictureBox4
        '
        Me.PictureBox4.Image = CType(resources.GetObject("PictureBox4.Image"), System.Drawing.Image)
        Me.PictureBox4.Location = New System.Drawing.Point(0, 558)
        Me.PictureBox4.Name = "PictureBox4"
        Me.PictureBox4.Size = New System.Drawing.Size(80, 4)
        Me.PictureBox4.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBox4.TabIndex = 38
        Me.PictureBox4.TabStop = False
        '
        'PictureBox2
        '
        Me.PictureBox2.Image = CType(resources.GetObject("PictureBox2.Image"), System.Drawing.Image)
        Me.PictureBox2.Location = New System.Drawing.Point(4, 482)
        Me.PictureBox2.Name = "PictureBox2"
        Me.PictureBox2.Size = New System.Drawing.Size(70, 70)
        Me.PictureBox2.TabIndex = 39
        Me.PictureBox2.TabStop = False
        '
        'closetimer
        '
        '
        'loadtimer
        '
        '
        'PictureBox3
        '
        Me.PictureBox3.Image = CType(resources.GetObject("PictureBox3.Image"), System.Drawing.Image)
        Me.PictureBox3.Location = New System.Drawing.Point(635, 28)
        Me.PictureBox3.Name = "PictureBox3"
        Me.PictureBox3.Size = New System.Drawing.Size(144, 36)
        Me.PictureBox3.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBox3.TabIndex = 41
        Me.PictureBox3.TabStop = False
        Me.PictureBox3.Visible = False
        '
        'curtimer
        '
        Me.curtimer.Interval = 500
        '
        'PictureBox6
        '
        Me.PictureBox6.Image = CType(resources.GetObject("PictureBox6.Image"), System.Drawing.Image)
        Me.PictureBox6.Location = New System.Drawing.Point(104, 52)
        Me.PictureBox6.Name = "PictureBox6"
        Me.PictureBox6.Size = New System.Drawing.Size(580, 407)
        Me.PictureBox6.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBox6.TabIndex = 46
        Me.PictureBox6.TabStop = False
        Me.PictureBox6.Visible = False
        '
        'testgraph
        '
        Me.testgraph.AutoRefresh = False
        Me.testgraph.BackStyle = Super2d3dGraphLibrary.STYLEBACKGROUND.BACK_NONE
        Me.testgraph.BorderColor = System.Drawing.Color.White
        Me.testgraph.BubbleMaxRadius = 100
        Me.testgraph.BuiltinDialogAllowed = True
        Me.testgraph.BuiltinDialogLanguage = Super2d3dGraphLibrary.LANGUAGE.LANGUAGE_ENGLISH
        Me.testgraph.Calculation = Super2d3dGraphLibrary.CALCULATION.CALCULATION_NONE
        Me.testgraph.CastShadows = True
        Me.testgraph.ChartInnerRectangle = New System.Drawing.Rectangle(0, 0, 0, 0)
        Me.testgraph.CompositeMode = False
        Me.testgraph.DataSource = Nothing
        Me.testgraph.DataSourceMode = Super2d3dGraphLibrary.DATASOURCE_SCHEME.DATASOURCE_2D
        Me.testgraph.DataTableAdditionalRowTitle = Nothing
        Me.testgraph.DataTableAdditionalRowValues = Nothing
        Me.testgraph.DataTableBackColor = System.Drawing.Color.White
        Me.testgraph.DataTableColor = System.Drawing.Color.Black
        Me.testgraph.DataTableFont = New System.Drawing.Font("Arial", 11.0!)
        Me.testgraph.DataTableLastIndex = 0
        Me.testgraph.DataTableStartIndex = 0
        Me.testgraph.DataTableText = "Data Table"
        Me.testgraph.Depth = 30
        Me.testgraph.FrontLayerColor = System.Drawing.Color.White
        Me.testgraph.GanttSetToday = New Date(2008, 9, 18, 11, 48, 58, 324)
        Me.testgraph.GanttSetTodayLabel = "Today"
        Me.testgraph.GaugeBackStyle = Nothing
        Me.testgraph.GaugeBigTickStyle = Nothing
        Me.testgraph.GaugeBorderStyle = Nothing
        Me.testgraph.GaugeCentralCircleBackStyle = Nothing
        Me.testgraph.GaugeCentralCircleBorderStyle = Nothing
        Me.testgraph.GaugeCentralCircleRadius = Nothing
        Me.testgraph.GaugeMarginFactor = 0.1!
        Me.testgraph.GaugeNeedleStyle = Nothing
        Me.testgraph.GaugeRangeColors = Nothing
        Me.testgraph.GaugesDividersCount = Nothing
        Me.testgraph.GaugeSmallTickStyle = Nothing
        Me.testgraph.GaugesNumericFormat = Nothing
        Me.testgraph.GaugesScaleMaximum = Nothing
        Me.testgraph.GaugesScaleMinimum = Nothing
        Me.testgraph.GaugesScaleMode = Nothing
        Me.testgraph.GaugeTitles = Nothing
        Me.testgraph.GaugeTitlesFont = New System.Drawing.Font("Verdana", 10.0!)
        Me.testgraph.GridBackgroundImage = Nothing
        Me.testgraph.GridBackgroundImageTransparency = 0
        Me.testgraph.HoleSize = 40
        Me.testgraph.HotSpotBackColor = System.Drawing.Color.FromArgb(CType(CType(220, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.testgraph.HotSpotColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.testgraph.HotSpotDateTimeFormat = "d"
        Me.testgraph.HotSpotNumericFormat = "N"
        Me.testgraph.HotSpotOutlineEnabled = True
        Me.testgraph.HotSpotsEnabled = True
        Me.testgraph.HotSpotsHitTestPrecision = 10
        Me.testgraph.HotSpotShowCross = False
        Me.testgraph.HotSpotTooltips = Nothing
        Me.testgraph.Image = CType(resources.GetObject("testgraph.Image"), System.Drawing.Bitmap)
        Me.testgraph.ItemColors = Nothing
        Me.testgraph.ItemsHighlight = Nothing
        Me.testgraph.ItemsLegend = Nothing
        Me.testgraph.LegendAlignment = Super2d3dGraphLibrary.STYLEALIGNMENT.ALIGN_FAR
        Me.testgraph.LegendBackColor = System.Drawing.Color.White
        Me.testgraph.LegendColor = System.Drawing.Color.Black
        Me.testgraph.LegendFont = New System.Drawing.Font("Arial", 12.0!)
        Me.testgraph.LegendText = "Legend"
        Me.testgraph.LicenseeIdentifier = "YOUR_LICENSEE_ID"
        Me.testgraph.Location = New System.Drawing.Point(689, 70)
        Me.testgraph.MarginBottom = 20
        Me.testgraph.MarginLeft = 20
        Me.testgraph.MarginRight = 20
        Me.testgraph.MarginTop = 20
        Me.testgraph.MarkHighest = False
        Me.testgraph.MarkLowest = False
        Me.testgraph.Name = "testgraph"
        Me.testgraph.PointSize = 4
        Me.testgraph.PointStyle = Super2d3dGraphLibrary.STYLEPOINT.POINT_CROSS
        Me.testgraph.Quality = System.Drawing.Drawing2D.SmoothingMode.AntiAlias
        Me.testgraph.Resolution = 72
        Me.testgraph.Series = Nothing
        Me.testgraph.SeriesBorderStyle = Nothing
        Me.testgraph.SeriesColor = Nothing
        Me.testgraph.SeriesFillStyle = Nothing
        Me.testgraph.SeriesGap = 0.25!
        Me.testgraph.SeriesLegend = Nothing
        Me.testgraph.SeriesLineStyle = Nothing
        Me.testgraph.SeriesPictures = Nothing
        Me.testgraph.SeriesPointSize = Nothing
        Me.testgraph.SeriesPointStyle = Nothing
        Me.testgraph.ShadowColored = False
        Me.testgraph.ShadowOffset = 5
        Me.testgraph.ShadowSmooth = False
        Me.testgraph.ShowDataTable = False
        Me.testgraph.ShowDividersX = False
        Me.testgraph.ShowDividersZ = False
        Me.testgraph.ShowFrontLayer = False
        Me.testgraph.ShowItemsLegend = False
        Me.testgraph.ShowLegend = False
        Me.testgraph.ShowLegendInDataTable = False
        Me.testgraph.ShowPoints = False
        Me.testgraph.ShowSolidColors = False
        Me.testgraph.ShowSurface = False
        Me.testgraph.ShowValues = False
        Me.testgraph.ShowValuesMax = System.Double.MaxValue
        Me.testgraph.ShowValuesMin = System.Double.MinValue
        Me.testgraph.ShowXAxis = False
        Me.testgraph.ShowYAxis = False
        Me.testgraph.ShowZAxis = False
        Me.testgraph.Size = New System.Drawing.Size(90, 40)
        Me.testgraph.SlantX = 30.0!
        Me.testgraph.SlantY = 30.0!
        Me.testgraph.Style = Super2d3dGraphLibrary.STYLE2D3D.STYLE_BAR2D_GROUPED_100PERCENTSTACKED
        Me.testgraph.SurfaceBrushMaxBrightness = 100
        Me.testgraph.SurfaceBrushMinBrightness = 0
        Me.testgraph.SurfaceGradientHueEnd = Nothing
        Me.testgraph.SurfaceGradientHueStart = Nothing
        Me.testgraph.SurfaceGradientType = Super2d3dGraphLibrary.SURFACE_GRADIENT_TYPE.SURFACE_GRADIENT_NONE
        Me.testgraph.SurfaceWireOnly = False
        Me.testgraph.TabIndex = 48
        Me.testgraph.Thickness = 5.0!
        Me.testgraph.Title = ""
        Me.testgraph.TitleColor = System.Drawing.Color.Black
        Me.testgraph.TitleFont = New System.Drawing.Font("Arial", 14.0!, System.Drawing.FontStyle.Bold)
        Me.testgraph.ValuesAlignment = System.Drawing.StringAlignment.Far
        Me.testgraph.ValuesBackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.testgraph.ValuesCaptions = New String() {""}
        Me.testgraph.ValuesColor = System.Drawing.Color.Black
        Me.testgraph.ValuesFont = New System.Drawing.Font("Arial", 11.0!)
        Me.testgraph.ValuesFormat = "N"
        Me.testgraph.ValuesLocationStyle = Super2d3dGraphLibrary.STYLECAPTIONLOCATION.CAPTION_CENTERCENTER
        Me.testgraph.ValuesStyle = Super2d3dGraphLibrary.STYLECAPTION.CAPTION_VALUE
        Me.testgraph.Visible = False
        Me.testgraph.WallsBackColorPrincipal = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(148, Byte), Integer), CType(CType(232, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.testgraph.WallsBackColorSecondary = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(148, Byte), Integer), CType(CType(232, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.testgraph.WallsBackStyle = Super2d3dGraphLibrary.STYLEWALLBACKGROUND.WALLS_BACK_NONE
        Me.testgraph.WallStyle = Super2d3dGraphLibrary.STYLEWALLS.WALLS_NONE
        Me.testgraph.XAxisAngle = 0.3141593!
        Me.testgraph.XAxisColor = System.Drawing.Color.Black
        Me.testgraph.XAxisDividersCount = CType(0, Long)
        Me.testgraph.XAxisHeight = 1000
        Me.testgraph.XAxisLabelsRotated = False
        Me.testgraph.XAxisLabelsRotated90 = False
        Me.testgraph.XAxisNumericFormat = "N"
        Me.testgraph.XAxisScaleMaximum = 0!
        Me.testgraph.XAxisScaleMaximumDateTime = New Date(CType(0, Long))
        Me.testgraph.XAxisScaleMinimum = 0!
        Me.testgraph.XAxisScaleMinimumDateTime = New Date(CType(0, Long))
        Me.testgraph.XAxisScaleMode = Super2d3dGraphLibrary.SCALEMODE.SCALEMODE_AUTOMATIC
        Me.testgraph.XAxisTickLength = 5
        Me.testgraph.XAxisTitle = ""
        Me.testgraph.XAxisTitleFont = New System.Drawing.Font("Arial", 11.0!, System.Drawing.FontStyle.Bold)
        Me.testgraph.XAxisValuesFont = New System.Drawing.Font("Arial", 11.0!)
        Me.testgraph.YAxisAngle = 0.6283185!
        Me.testgraph.YAxisColor = System.Drawing.Color.Black
        Me.testgraph.YAxisDividersCount = CType(10, Long)
        Me.testgraph.YAxisIndicators = Nothing
        Me.testgraph.YAxisLabelsRotated = False
        Me.testgraph.YAxisLeftWidth = 0
        Me.testgraph.YAxisLocation = Super2d3dGraphLibrary.STYLEYAXISLOCATION.AXIS_LEFT
        Me.testgraph.YAxisNumericFormat = "N"
        Me.testgraph.YAxisRightWidth = 0
        Me.testgraph.YAxisScaleMaximum = 0!
        Me.testgraph.YAxisScaleMinimum = 0!
        Me.testgraph.YAxisScaleMode = Super2d3dGraphLibrary.SCALEMODE.SCALEMODE_AUTOMATIC
        Me.testgraph.YAxisShowDividers = False
        Me.testgraph.YAxisTickLength = 5
        Me.testgraph.YAxisTitle = ""
        Me.testgraph.YAxisTitleFont = New System.Drawing.Font("Arial", 11.0!, System.Drawing.FontStyle.Bold)
        Me.testgraph.YAxisValuesFont = New System.Drawing.Font("Arial", 11.0!)
        Me.testgraph.ZAxisAngle = 0.0!
        Me.testgraph.ZAxisColor = System.Drawing.Color.Black
        Me.testgraph.ZAxisDividersCount = CType(0, Long)
        Me.testgraph.ZAxisLabelsRotated = False
        Me.testgraph.ZAxisNumericFormat = "N"
        Me.testgraph.ZAxisScaleMaximum = 0!
        Me.testgraph.ZAxisScaleMinimum = 0!
        Me.testgraph.ZAxisScaleMode = Super2d3dGraphLibrary.SCALEMODE.SCALEMODE_AUTOMATIC
        Me.testgraph.ZAxisShowDividers = False
        Me.testgraph.ZAxisTickLength = 5
        Me.testgraph.ZAxisTitle = ""
        Me.testgraph.ZAxisTitleFont = New System.Drawing.Font("Verdana", 11.0!, System.Drawing.FontStyle.Bold)
        Me.testgraph.ZAxisValuesFont = New System.Drawing.Font("Arial", 11.0!)
        Me.testgraph.ZoomEnabled = False
        Me.testgraph.ZoomFactor = 1.0!
        Me.testgraph.ZoomInterval = 0.1!
        Me.testgraph.ZoomMode = Super2d3dGraphLibrary.ZOOM_MODE.ZOOM_BOTH
        Me.testgraph.ZoomOffsetX = 0.0!
        Me.testgraph.ZoomOffsetY = 0.0!
        '
        'demolab
        '
        Me.demolab.BackColor = System.Drawing.Color.FromArgb(CType(CType(241, Byte), Integer), CType(CType(241, Byte), Integer), CType(CType(241, Byte), Integer))
        Me.demolab.Image = CType(resources.GetObject("demolab.Image"), System.Drawing.Image)
        Me.demolab.Location = New System.Drawing.Point(19, 150)
        Me.demolab.Name = "demolab"
        Me.demolab.Size = New System.Drawing.Size(39, 265)
        Me.demolab.TabIndex = 50
        Me.demolab.TabStop = False
        Me.demolab.Visible = False
        '
        'outerwin
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.BackgroundImage = CType(resources.GetObject("$this.BackgroundImage"), System.Drawing.Image)
        Me.ClientSize = New System.Drawing.Size(784, 564)
        Me.Controls.Add(Me.demolab)
        Me.Controls.Add(Me.testgraph)
        Me.Controls.Add(Me.PictureBox3)
        Me.Controls.Add(Me.PictureBox6)
        Me.Controls.Add(Me.PictureBox2)
        Me.Controls.Add(Me.PictureBox4)
        Me.Controls.Add(Me.PictureBox5)
        Me.Controls.Add(Me.PictureBox1)
        Me.Controls.Add(Me.MenuStrip1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.IsMdiContainer = True
        Me.MainMenuStrip = Me.MenuStrip1
        Me.MinimumSize = New System.Drawing.Size(800, 600)
        Me.Name = "outerwin"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Breath GAS"
        Me.MenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.PerformLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox6, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.demolab, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents MenuStrip1 As System.Windows.Forms.MenuStrip
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox5 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox4 As System.Windows.Forms.PictureBox
    Friend WithEvents ToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents BreathTestToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents HelpToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PictureBox2 As System.Windows.Forms.PictureBox
    Friend WithEvents AddEditPatientToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ExitToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents LanguageToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents HelpIndexToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ManualToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AboutToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents closetimer As System.Windows.Forms.Timer
    Friend WithEvents loadtimer As System.Windows.Forms.Timer
    Friend WithEvents SiteInformationToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PictureBox3 As System.Windows.Forms.PictureBox
    Friend WithEvents curtimer As System.Windows.Forms.Timer
    Friend WithEvents SerialPort1 As System.IO.Ports.SerialPort
    Friend WithEvents HelpProvider1 As System.Windows.Forms.HelpProvider
    Friend WithEvents ToxCOToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents PictureBox6 As System.Windows.Forms.PictureBox
    Friend WithEvents PrintAmbientReadingsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents testgraph As Super2d3dGraphLibrary.Super2d3dGraph
    Friend WithEvents demolab As System.Windows.Forms.PictureBox
End Class
