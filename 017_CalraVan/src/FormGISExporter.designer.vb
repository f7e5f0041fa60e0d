Partial Class FormGISExporter
    Inherits Telerik.WinControls.UI.RadForm

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Dim TableViewDefinition1 As Telerik.WinControls.UI.TableViewDefinition = New Telerik.WinControls.UI.TableViewDefinition()
        Me.lGISDefList = New System.Windows.Forms.Label()
        Me.lOverWrite = New System.Windows.Forms.Label()
        Me.lGFile = New System.Windows.Forms.Label()
        Me.lGISFormat = New System.Windows.Forms.Label()
        Me.lShapeType = New System.Windows.Forms.Label()
        Me.lWKTPreference = New System.Windows.Forms.Label()
        Me.lPostalCodeColumn = New System.Windows.Forms.Label()
        Me.lADRColumn = New System.Windows.Forms.Label()
        Me.lInEpsg = New System.Windows.Forms.Label()
        Me.lWKTColumn = New System.Windows.Forms.Label()
        Me.lEndTimeColumn = New System.Windows.Forms.Label()
        Me.lStartTimeColumn = New System.Windows.Forms.Label()
        Me.lZColumn = New System.Windows.Forms.Label()
        Me.lOutEpsg = New System.Windows.Forms.Label()
        Me.lInProjectionColumn = New System.Windows.Forms.Label()
        Me.lZScale = New System.Windows.Forms.Label()
        Me.lYColumn = New System.Windows.Forms.Label()
        Me.lXColumn = New System.Windows.Forms.Label()
        Me.lXScale = New System.Windows.Forms.Label()
        Me.lYScale = New System.Windows.Forms.Label()
        Me.lBalloonStyle = New System.Windows.Forms.Label()
        Me.lLabelsInFolder = New System.Windows.Forms.Label()
        Me.lTitle = New System.Windows.Forms.Label()
        Me.lLinkFields = New System.Windows.Forms.Label()
        Me.lTable = New System.Windows.Forms.Label()
        Me.lDescription = New System.Windows.Forms.Label()
        Me.lLabelFields = New System.Windows.Forms.Label()
        Me.lLabel = New System.Windows.Forms.Label()
        Me.lDataList = New System.Windows.Forms.Label()
        Me.lLabelAllowOverlap = New System.Windows.Forms.Label()
        Me.lLabelFontColor = New System.Windows.Forms.Label()
        Me.lLabelFont = New System.Windows.Forms.Label()
        Me.lLabelPosition = New System.Windows.Forms.Label()
        Me.lPointColor = New System.Windows.Forms.Label()
        Me.lPointSize = New System.Windows.Forms.Label()
        Me.lMarker = New System.Windows.Forms.Label()
        Me.lFillColor = New System.Windows.Forms.Label()
        Me.lLineWidth = New System.Windows.Forms.Label()
        Me.lLineColor = New System.Windows.Forms.Label()
        Me.lStyleSchema = New System.Windows.Forms.Label()
        Me.lCategoryMaxItems = New System.Windows.Forms.Label()
        Me.lCategoryType = New System.Windows.Forms.Label()
        Me.lCategoryColumn = New System.Windows.Forms.Label()
        Me.lPointCFactorColumn = New System.Windows.Forms.Label()
        Me.lPointTotalLengthColumn = New System.Windows.Forms.Label()
        Me.lPointAccuracyAngle = New System.Windows.Forms.Label()
        Me.lPointAccuracyDistance = New System.Windows.Forms.Label()
        Me.lPointStat2Column = New System.Windows.Forms.Label()
        Me.lPointStat1Column = New System.Windows.Forms.Label()
        Me.lPointValueScale = New System.Windows.Forms.Label()
        Me.lPointValueField = New System.Windows.Forms.Label()
        Me.lPointLevel = New System.Windows.Forms.Label()
        Me.lPointLevelType = New System.Windows.Forms.Label()
        Me.lLineType = New System.Windows.Forms.Label()
        Me.lLineY2Column = New System.Windows.Forms.Label()
        Me.lLineX2Column = New System.Windows.Forms.Label()
        Me.lLineLevel = New System.Windows.Forms.Label()
        Me.lLineLevelType = New System.Windows.Forms.Label()
        Me.lLineY1Column = New System.Windows.Forms.Label()
        Me.lLineX1Column = New System.Windows.Forms.Label()
        Me.lCircleValueScaleHeight = New System.Windows.Forms.Label()
        Me.lCircleValueColumnHeight = New System.Windows.Forms.Label()
        Me.lCircleValueScaleRadius = New System.Windows.Forms.Label()
        Me.lCircleLevel = New System.Windows.Forms.Label()
        Me.lCircleLevelType = New System.Windows.Forms.Label()
        Me.lCircleValueColumnRadius = New System.Windows.Forms.Label()
        Me.lCylinderValueScale = New System.Windows.Forms.Label()
        Me.lCylinderValueColumn2 = New System.Windows.Forms.Label()
        Me.lCylinderValueColumn1 = New System.Windows.Forms.Label()
        Me.lCylinderLevelColumn2 = New System.Windows.Forms.Label()
        Me.lCylinderLevelColumn1 = New System.Windows.Forms.Label()
        Me.lSphereValueScale = New System.Windows.Forms.Label()
        Me.lSphereValueColumn = New System.Windows.Forms.Label()
        Me.lSphereLevelColumn = New System.Windows.Forms.Label()
        Me.RadPageView = New Telerik.WinControls.UI.RadPageView()
        Me.pgGeneral = New Telerik.WinControls.UI.RadPageViewPage()
        Me.WKTPreference = New Telerik.WinControls.UI.RadCheckBox()
        Me.EndTimeColumn = New Telerik.WinControls.UI.RadDropDownList()
        Me.StartTimeColumn = New Telerik.WinControls.UI.RadDropDownList()
        Me.ZScale = New Telerik.WinControls.UI.RadDropDownList()
        Me.YScale = New Telerik.WinControls.UI.RadDropDownList()
        Me.XScale = New Telerik.WinControls.UI.RadDropDownList()
        Me.OutEpsg = New Telerik.WinControls.UI.RadDropDownList()
        Me.PostalCodeColumn = New Telerik.WinControls.UI.RadDropDownList()
        Me.ADRColumn = New Telerik.WinControls.UI.RadDropDownList()
        Me.WKTColumn = New Telerik.WinControls.UI.RadDropDownList()
        Me.ZColumn = New Telerik.WinControls.UI.RadDropDownList()
        Me.YColumn = New Telerik.WinControls.UI.RadDropDownList()
        Me.XColumn = New Telerik.WinControls.UI.RadDropDownList()
        Me.InEpsg = New Telerik.WinControls.UI.RadDropDownList()
        Me.InProjectionColumn = New Telerik.WinControls.UI.RadDropDownList()
        Me.pgData = New Telerik.WinControls.UI.RadPageViewPage()
        Me.LabelsInFolder = New Telerik.WinControls.UI.RadCheckBox()
        Me.bClearBallonStyle = New Telerik.WinControls.UI.RadButton()
        Me.bHTMLPhotoSample = New Telerik.WinControls.UI.RadButton()
        Me.bHTMLSample = New Telerik.WinControls.UI.RadButton()
        Me.bClearLabel = New Telerik.WinControls.UI.RadButton()
        Me.bUpdateDescription = New Telerik.WinControls.UI.RadButton()
        Me.BalloonStyle = New Telerik.WinControls.UI.RadTextBox()
        Me.Description = New Telerik.WinControls.UI.RadTextBox()
        Me.LinkFields = New Telerik.WinControls.UI.RadDropDownList()
        Me.LabelFields = New Telerik.WinControls.UI.RadDropDownList()
        Me.DataList = New Telerik.WinControls.UI.RadDropDownList()
        Me.Label = New Telerik.WinControls.UI.RadTextBox()
        Me.Table = New Telerik.WinControls.UI.RadTextBox()
        Me.Title = New Telerik.WinControls.UI.RadTextBox()
        Me.pgStyle = New Telerik.WinControls.UI.RadPageViewPage()
        Me.bGetLabelFont = New Telerik.WinControls.UI.RadButton()
        Me.LabelAllowOverLap = New Telerik.WinControls.UI.RadCheckBox()
        Me.EnableOutline = New Telerik.WinControls.UI.RadCheckBox()
        Me.LabelFont = New Telerik.WinControls.UI.RadTextBox()
        Me.LabelPosition = New Telerik.WinControls.UI.RadDropDownList()
        Me.OutlineWidth = New Telerik.WinControls.UI.RadDropDownList()
        Me.LineWidth = New Telerik.WinControls.UI.RadDropDownList()
        Me.PointSize = New Telerik.WinControls.UI.RadDropDownList()
        Me.Marker = New Telerik.WinControls.UI.RadDropDownList()
        Me.lOutlineWidth = New System.Windows.Forms.Label()
        Me.OutlineColor = New Telerik.WinControls.UI.RadColorBox()
        Me.lOutlineColor = New System.Windows.Forms.Label()
        Me.lEnableOutline = New System.Windows.Forms.Label()
        Me.LabelFontColor = New Telerik.WinControls.UI.RadColorBox()
        Me.PointColor = New Telerik.WinControls.UI.RadColorBox()
        Me.FillColor = New Telerik.WinControls.UI.RadColorBox()
        Me.LineColor = New Telerik.WinControls.UI.RadColorBox()
        Me.pgCategory = New Telerik.WinControls.UI.RadPageViewPage()
        Me.bClearColors = New Telerik.WinControls.UI.RadButton()
        Me.bDeleteStyle = New Telerik.WinControls.UI.RadButton()
        Me.SchemaId = New Telerik.WinControls.UI.RadDropDownList()
        Me.bColors = New Telerik.WinControls.UI.RadButton()
        Me.CategoryMaxItems = New Telerik.WinControls.UI.RadDropDownList()
        Me.bRecalc = New Telerik.WinControls.UI.RadButton()
        Me.CategoryType = New Telerik.WinControls.UI.RadDropDownList()
        Me.bSaveStyle = New Telerik.WinControls.UI.RadButton()
        Me.CategoryColumn = New Telerik.WinControls.UI.RadDropDownList()
        Me.bNewStyle = New Telerik.WinControls.UI.RadButton()
        Me.CategoriesGrid = New Telerik.WinControls.UI.RadGridView()
        Me.pgPoint = New Telerik.WinControls.UI.RadPageViewPage()
        Me.WKTType = New Telerik.WinControls.UI.RadDropDownList()
        Me.lWKTType = New System.Windows.Forms.Label()
        Me.PointLevel = New Telerik.WinControls.UI.RadTextBox()
        Me.PointValueScale = New Telerik.WinControls.UI.RadDropDownList()
        Me.PointValueColumn = New Telerik.WinControls.UI.RadDropDownList()
        Me.PointAccuracyAngle = New Telerik.WinControls.UI.RadDropDownList()
        Me.PointAccuracyDistance = New Telerik.WinControls.UI.RadDropDownList()
        Me.PointTotalLengthColumn = New Telerik.WinControls.UI.RadDropDownList()
        Me.PointCFactorColumn = New Telerik.WinControls.UI.RadDropDownList()
        Me.PointStat2Column = New Telerik.WinControls.UI.RadDropDownList()
        Me.PointStat1Column = New Telerik.WinControls.UI.RadDropDownList()
        Me.PointLevelType = New Telerik.WinControls.UI.RadDropDownList()
        Me.pgLine = New Telerik.WinControls.UI.RadPageViewPage()
        Me.LineLevel = New Telerik.WinControls.UI.RadTextBox()
        Me.LineType = New Telerik.WinControls.UI.RadDropDownList()
        Me.LineY2Column = New Telerik.WinControls.UI.RadDropDownList()
        Me.LineX2Column = New Telerik.WinControls.UI.RadDropDownList()
        Me.LineY1Column = New Telerik.WinControls.UI.RadDropDownList()
        Me.LineX1Column = New Telerik.WinControls.UI.RadDropDownList()
        Me.LineLevelType = New Telerik.WinControls.UI.RadDropDownList()
        Me.pgPolyline = New Telerik.WinControls.UI.RadPageViewPage()
        Me.PolylineLevel = New Telerik.WinControls.UI.RadTextBox()
        Me.PolylineValueColumn = New Telerik.WinControls.UI.RadDropDownList()
        Me.PolylineOffsetColumn2 = New Telerik.WinControls.UI.RadDropDownList()
        Me.PolylineOffsetColumn1 = New Telerik.WinControls.UI.RadDropDownList()
        Me.PolylineBreakColumn2 = New Telerik.WinControls.UI.RadDropDownList()
        Me.PolylineBreakColumn1 = New Telerik.WinControls.UI.RadDropDownList()
        Me.PolylineLevelType = New Telerik.WinControls.UI.RadDropDownList()
        Me.lPolylineBreakColumn1 = New System.Windows.Forms.Label()
        Me.lPolylineBreakColumn2 = New System.Windows.Forms.Label()
        Me.lPolylineValueColumn = New System.Windows.Forms.Label()
        Me.lPolylineLevelType = New System.Windows.Forms.Label()
        Me.lPolylineOffsetColumn1 = New System.Windows.Forms.Label()
        Me.lPolylineLevel = New System.Windows.Forms.Label()
        Me.lPolylineOffsetColumn2 = New System.Windows.Forms.Label()
        Me.pgCircle = New Telerik.WinControls.UI.RadPageViewPage()
        Me.CircleLevel = New Telerik.WinControls.UI.RadTextBox()
        Me.CircleValueScaleHeight = New Telerik.WinControls.UI.RadDropDownList()
        Me.CircleValueColumnHeight = New Telerik.WinControls.UI.RadDropDownList()
        Me.CircleValueScaleRadius = New Telerik.WinControls.UI.RadDropDownList()
        Me.CircleValueColumnRadius = New Telerik.WinControls.UI.RadDropDownList()
        Me.CircleLevelType = New Telerik.WinControls.UI.RadDropDownList()
        Me.pgCylinder = New Telerik.WinControls.UI.RadPageViewPage()
        Me.CylinderValueScale = New Telerik.WinControls.UI.RadDropDownList()
        Me.CylinderValueColumn2 = New Telerik.WinControls.UI.RadDropDownList()
        Me.CylinderValueColumn1 = New Telerik.WinControls.UI.RadDropDownList()
        Me.CylinderLevelColumn2 = New Telerik.WinControls.UI.RadDropDownList()
        Me.CylinderLevelColumn1 = New Telerik.WinControls.UI.RadDropDownList()
        Me.pgSphere = New Telerik.WinControls.UI.RadPageViewPage()
        Me.SphereValueScale = New Telerik.WinControls.UI.RadDropDownList()
        Me.SphereValueColumn = New Telerik.WinControls.UI.RadDropDownList()
        Me.SphereLevelColumn = New Telerik.WinControls.UI.RadDropDownList()
        Me.pgLog = New Telerik.WinControls.UI.RadPageViewPage()
        Me.WebBrowser = New System.Windows.Forms.WebBrowser()
        Me.GISId = New Telerik.WinControls.UI.RadDropDownList()
        Me.GISFormat = New Telerik.WinControls.UI.RadDropDownList()
        Me.ShapeType = New Telerik.WinControls.UI.RadDropDownList()
        Me.GISFile = New Telerik.WinControls.UI.RadTextBox()
        Me.bToggleView = New Telerik.WinControls.UI.RadButton()
        Me.bGetGISFile = New Telerik.WinControls.UI.RadButton()
        Me.Overwrite = New Telerik.WinControls.UI.RadCheckBox()
        Me.bReload = New Telerik.WinControls.UI.RadButton()
        Me.bSave = New Telerik.WinControls.UI.RadButton()
        Me.bExportAll = New Telerik.WinControls.UI.RadButton()
        Me.bExportSelected = New Telerik.WinControls.UI.RadButton()
        Me.bExit = New Telerik.WinControls.UI.RadButton()
        Me.OpenFileDialog = New System.Windows.Forms.OpenFileDialog()
        Me.MapGroupList = New Telerik.WinControls.UI.RadDropDownList()
        Me.lMapGroup = New System.Windows.Forms.Label()
        Me.MapList = New Telerik.WinControls.UI.RadDropDownList()
        Me.lMap = New System.Windows.Forms.Label()
        Me.GISApplication = New Telerik.WinControls.UI.RadDropDownList()
        Me.lGISApplication = New System.Windows.Forms.Label()
        CType(Me.RadPageView, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.RadPageView.SuspendLayout()
        Me.pgGeneral.SuspendLayout()
        CType(Me.WKTPreference, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.EndTimeColumn, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.StartTimeColumn, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ZScale, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.YScale, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.XScale, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.OutEpsg, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PostalCodeColumn, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ADRColumn, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.WKTColumn, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ZColumn, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.YColumn, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.XColumn, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.InEpsg, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.InProjectionColumn, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pgData.SuspendLayout()
        CType(Me.LabelsInFolder, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.bClearBallonStyle, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.bHTMLPhotoSample, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.bHTMLSample, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.bClearLabel, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.bUpdateDescription, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.BalloonStyle, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Description, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LinkFields, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LabelFields, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DataList, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Table, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Title, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pgStyle.SuspendLayout()
        CType(Me.bGetLabelFont, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LabelAllowOverLap, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.EnableOutline, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LabelFont, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LabelPosition, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.OutlineWidth, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LineWidth, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PointSize, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Marker, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.OutlineColor, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LabelFontColor, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PointColor, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.FillColor, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LineColor, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pgCategory.SuspendLayout()
        CType(Me.bClearColors, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.bDeleteStyle, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SchemaId, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.bColors, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.CategoryMaxItems, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.bRecalc, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.CategoryType, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.bSaveStyle, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.CategoryColumn, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.bNewStyle, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.CategoriesGrid, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.CategoriesGrid.MasterTemplate, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pgPoint.SuspendLayout()
        CType(Me.WKTType, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PointLevel, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PointValueScale, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PointValueColumn, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PointAccuracyAngle, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PointAccuracyDistance, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PointTotalLengthColumn, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PointCFactorColumn, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PointStat2Column, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PointStat1Column, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PointLevelType, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pgLine.SuspendLayout()
        CType(Me.LineLevel, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LineType, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LineY2Column, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LineX2Column, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LineY1Column, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LineX1Column, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LineLevelType, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pgPolyline.SuspendLayout()
        CType(Me.PolylineLevel, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PolylineValueColumn, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PolylineOffsetColumn2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PolylineOffsetColumn1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PolylineBreakColumn2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PolylineBreakColumn1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PolylineLevelType, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pgCircle.SuspendLayout()
        CType(Me.CircleLevel, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.CircleValueScaleHeight, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.CircleValueColumnHeight, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.CircleValueScaleRadius, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.CircleValueColumnRadius, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.CircleLevelType, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pgCylinder.SuspendLayout()
        CType(Me.CylinderValueScale, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.CylinderValueColumn2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.CylinderValueColumn1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.CylinderLevelColumn2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.CylinderLevelColumn1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pgSphere.SuspendLayout()
        CType(Me.SphereValueScale, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SphereValueColumn, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SphereLevelColumn, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pgLog.SuspendLayout()
        CType(Me.GISId, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GISFormat, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ShapeType, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GISFile, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.bToggleView, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.bGetGISFile, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Overwrite, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.bReload, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.bSave, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.bExportAll, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.bExportSelected, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.bExit, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.MapGroupList, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.MapList, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GISApplication, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'lGISDefList
        '
        Me.lGISDefList.AutoSize = True
        Me.lGISDefList.Location = New System.Drawing.Point(15, 16)
        Me.lGISDefList.Name = "lGISDefList"
        Me.lGISDefList.Size = New System.Drawing.Size(82, 13)
        Me.lGISDefList.TabIndex = 213
        Me.lGISDefList.Text = "GIS Definition:"
        '
        'lOverWrite
        '
        Me.lOverWrite.Location = New System.Drawing.Point(15, 197)
        Me.lOverWrite.Name = "lOverWrite"
        Me.lOverWrite.Size = New System.Drawing.Size(100, 16)
        Me.lOverWrite.TabIndex = 208
        Me.lOverWrite.Text = "Overwrite?"
        '
        'lGFile
        '
        Me.lGFile.Location = New System.Drawing.Point(15, 96)
        Me.lGFile.Name = "lGFile"
        Me.lGFile.Size = New System.Drawing.Size(100, 16)
        Me.lGFile.TabIndex = 207
        Me.lGFile.Text = "GIS File:"
        '
        'lGISFormat
        '
        Me.lGISFormat.AutoSize = True
        Me.lGISFormat.Location = New System.Drawing.Point(15, 42)
        Me.lGISFormat.Name = "lGISFormat"
        Me.lGISFormat.Size = New System.Drawing.Size(66, 13)
        Me.lGISFormat.TabIndex = 205
        Me.lGISFormat.Text = "GIS Format:"
        '
        'lShapeType
        '
        Me.lShapeType.AutoSize = True
        Me.lShapeType.Location = New System.Drawing.Point(15, 69)
        Me.lShapeType.Name = "lShapeType"
        Me.lShapeType.Size = New System.Drawing.Size(68, 13)
        Me.lShapeType.TabIndex = 196
        Me.lShapeType.Text = "Shape Type:"
        '
        'lWKTPreference
        '
        Me.lWKTPreference.Location = New System.Drawing.Point(415, 140)
        Me.lWKTPreference.Name = "lWKTPreference"
        Me.lWKTPreference.Size = New System.Drawing.Size(100, 18)
        Me.lWKTPreference.TabIndex = 57
        Me.lWKTPreference.Text = "WKT Preference?"
        '
        'lPostalCodeColumn
        '
        Me.lPostalCodeColumn.AutoSize = True
        Me.lPostalCodeColumn.Location = New System.Drawing.Point(3, 195)
        Me.lPostalCodeColumn.Name = "lPostalCodeColumn"
        Me.lPostalCodeColumn.Size = New System.Drawing.Size(114, 13)
        Me.lPostalCodeColumn.TabIndex = 55
        Me.lPostalCodeColumn.Text = "Postal Code Column:"
        '
        'lADRColumn
        '
        Me.lADRColumn.AutoSize = True
        Me.lADRColumn.Location = New System.Drawing.Point(3, 168)
        Me.lADRColumn.Name = "lADRColumn"
        Me.lADRColumn.Size = New System.Drawing.Size(79, 13)
        Me.lADRColumn.TabIndex = 53
        Me.lADRColumn.Text = "Address Field:"
        '
        'lInEpsg
        '
        Me.lInEpsg.AutoSize = True
        Me.lInEpsg.Location = New System.Drawing.Point(3, 33)
        Me.lInEpsg.Name = "lInEpsg"
        Me.lInEpsg.Size = New System.Drawing.Size(52, 13)
        Me.lInEpsg.TabIndex = 51
        Me.lInEpsg.Text = "In CSys. :"
        '
        'lWKTColumn
        '
        Me.lWKTColumn.AutoSize = True
        Me.lWKTColumn.Location = New System.Drawing.Point(3, 140)
        Me.lWKTColumn.Name = "lWKTColumn"
        Me.lWKTColumn.Size = New System.Drawing.Size(61, 13)
        Me.lWKTColumn.TabIndex = 49
        Me.lWKTColumn.Text = "WKT Field:"
        '
        'lEndTimeColumn
        '
        Me.lEndTimeColumn.AutoSize = True
        Me.lEndTimeColumn.Location = New System.Drawing.Point(3, 357)
        Me.lEndTimeColumn.Name = "lEndTimeColumn"
        Me.lEndTimeColumn.Size = New System.Drawing.Size(85, 13)
        Me.lEndTimeColumn.TabIndex = 36
        Me.lEndTimeColumn.Text = "End Time Field:"
        '
        'lStartTimeColumn
        '
        Me.lStartTimeColumn.AutoSize = True
        Me.lStartTimeColumn.Location = New System.Drawing.Point(3, 330)
        Me.lStartTimeColumn.Name = "lStartTimeColumn"
        Me.lStartTimeColumn.Size = New System.Drawing.Size(89, 13)
        Me.lStartTimeColumn.TabIndex = 34
        Me.lStartTimeColumn.Text = "Start Time Field:"
        '
        'lZColumn
        '
        Me.lZColumn.AutoSize = True
        Me.lZColumn.Location = New System.Drawing.Point(3, 113)
        Me.lZColumn.Name = "lZColumn"
        Me.lZColumn.Size = New System.Drawing.Size(44, 13)
        Me.lZColumn.TabIndex = 32
        Me.lZColumn.Text = "Z Field:"
        '
        'lOutEpsg
        '
        Me.lOutEpsg.AutoSize = True
        Me.lOutEpsg.Location = New System.Drawing.Point(3, 222)
        Me.lOutEpsg.Name = "lOutEpsg"
        Me.lOutEpsg.Size = New System.Drawing.Size(62, 13)
        Me.lOutEpsg.TabIndex = 28
        Me.lOutEpsg.Text = "Out CSys. :"
        '
        'lInProjectionColumn
        '
        Me.lInProjectionColumn.AutoSize = True
        Me.lInProjectionColumn.Location = New System.Drawing.Point(3, 6)
        Me.lInProjectionColumn.Name = "lInProjectionColumn"
        Me.lInProjectionColumn.Size = New System.Drawing.Size(77, 13)
        Me.lInProjectionColumn.TabIndex = 26
        Me.lInProjectionColumn.Text = "In CSys. Field:"
        '
        'lZScale
        '
        Me.lZScale.AutoSize = True
        Me.lZScale.Location = New System.Drawing.Point(3, 303)
        Me.lZScale.Name = "lZScale"
        Me.lZScale.Size = New System.Drawing.Size(45, 13)
        Me.lZScale.TabIndex = 24
        Me.lZScale.Text = "Z Scale:"
        '
        'lYColumn
        '
        Me.lYColumn.AutoSize = True
        Me.lYColumn.Location = New System.Drawing.Point(3, 86)
        Me.lYColumn.Name = "lYColumn"
        Me.lYColumn.Size = New System.Drawing.Size(43, 13)
        Me.lYColumn.TabIndex = 16
        Me.lYColumn.Text = "Y Field:"
        '
        'lXColumn
        '
        Me.lXColumn.AutoSize = True
        Me.lXColumn.Location = New System.Drawing.Point(3, 59)
        Me.lXColumn.Name = "lXColumn"
        Me.lXColumn.Size = New System.Drawing.Size(44, 13)
        Me.lXColumn.TabIndex = 14
        Me.lXColumn.Text = "X Field:"
        '
        'lXScale
        '
        Me.lXScale.AutoSize = True
        Me.lXScale.Location = New System.Drawing.Point(3, 249)
        Me.lXScale.Name = "lXScale"
        Me.lXScale.Size = New System.Drawing.Size(45, 13)
        Me.lXScale.TabIndex = 6
        Me.lXScale.Text = "X Scale:"
        '
        'lYScale
        '
        Me.lYScale.AutoSize = True
        Me.lYScale.Location = New System.Drawing.Point(3, 276)
        Me.lYScale.Name = "lYScale"
        Me.lYScale.Size = New System.Drawing.Size(44, 13)
        Me.lYScale.TabIndex = 12
        Me.lYScale.Text = "Y Scale:"
        '
        'lBalloonStyle
        '
        Me.lBalloonStyle.AutoSize = True
        Me.lBalloonStyle.Location = New System.Drawing.Point(3, 243)
        Me.lBalloonStyle.Name = "lBalloonStyle"
        Me.lBalloonStyle.Size = New System.Drawing.Size(73, 13)
        Me.lBalloonStyle.TabIndex = 228
        Me.lBalloonStyle.Text = "BalloonStyle:"
        '
        'lLabelsInFolder
        '
        Me.lLabelsInFolder.Location = New System.Drawing.Point(3, 221)
        Me.lLabelsInFolder.Name = "lLabelsInFolder"
        Me.lLabelsInFolder.Size = New System.Drawing.Size(110, 16)
        Me.lLabelsInFolder.TabIndex = 226
        Me.lLabelsInFolder.Text = "Labels In Folder?"
        '
        'lTitle
        '
        Me.lTitle.AutoSize = True
        Me.lTitle.Location = New System.Drawing.Point(3, 11)
        Me.lTitle.Name = "lTitle"
        Me.lTitle.Size = New System.Drawing.Size(32, 13)
        Me.lTitle.TabIndex = 207
        Me.lTitle.Text = "Title:"
        '
        'lLinkFields
        '
        Me.lLinkFields.AutoSize = True
        Me.lLinkFields.Location = New System.Drawing.Point(3, 327)
        Me.lLinkFields.Name = "lLinkFields"
        Me.lLinkFields.Size = New System.Drawing.Size(101, 13)
        Me.lLinkFields.TabIndex = 194
        Me.lLinkFields.Text = "Add Balloon Field:"
        '
        'lTable
        '
        Me.lTable.AutoSize = True
        Me.lTable.Location = New System.Drawing.Point(3, 118)
        Me.lTable.Name = "lTable"
        Me.lTable.Size = New System.Drawing.Size(57, 13)
        Me.lTable.TabIndex = 185
        Me.lTable.Text = "GIS Table:"
        '
        'lDescription
        '
        Me.lDescription.AutoSize = True
        Me.lDescription.Location = New System.Drawing.Point(3, 40)
        Me.lDescription.Name = "lDescription"
        Me.lDescription.Size = New System.Drawing.Size(69, 13)
        Me.lDescription.TabIndex = 191
        Me.lDescription.Text = "Description:"
        '
        'lLabelFields
        '
        Me.lLabelFields.AutoSize = True
        Me.lLabelFields.Location = New System.Drawing.Point(3, 197)
        Me.lLabelFields.Name = "lLabelFields"
        Me.lLabelFields.Size = New System.Drawing.Size(89, 13)
        Me.lLabelFields.TabIndex = 189
        Me.lLabelFields.Text = "Add Label Field:"
        '
        'lLabel
        '
        Me.lLabel.AutoSize = True
        Me.lLabel.Location = New System.Drawing.Point(3, 171)
        Me.lLabel.Name = "lLabel"
        Me.lLabel.Size = New System.Drawing.Size(37, 13)
        Me.lLabel.TabIndex = 185
        Me.lLabel.Text = "Label:"
        '
        'lDataList
        '
        Me.lDataList.AutoSize = True
        Me.lDataList.Location = New System.Drawing.Point(3, 144)
        Me.lDataList.Name = "lDataList"
        Me.lDataList.Size = New System.Drawing.Size(54, 13)
        Me.lDataList.TabIndex = 32
        Me.lDataList.Text = "Data List:"
        '
        'lLabelAllowOverlap
        '
        Me.lLabelAllowOverlap.AutoSize = True
        Me.lLabelAllowOverlap.Location = New System.Drawing.Point(6, 339)
        Me.lLabelAllowOverlap.Name = "lLabelAllowOverlap"
        Me.lLabelAllowOverlap.Size = New System.Drawing.Size(114, 13)
        Me.lLabelAllowOverlap.TabIndex = 78
        Me.lLabelAllowOverlap.Text = "Label Allow Overlap?"
        '
        'lLabelFontColor
        '
        Me.lLabelFontColor.Location = New System.Drawing.Point(5, 285)
        Me.lLabelFontColor.Name = "lLabelFontColor"
        Me.lLabelFontColor.Size = New System.Drawing.Size(100, 16)
        Me.lLabelFontColor.TabIndex = 74
        Me.lLabelFontColor.Text = "Label Color:"
        '
        'lLabelFont
        '
        Me.lLabelFont.Location = New System.Drawing.Point(5, 260)
        Me.lLabelFont.Name = "lLabelFont"
        Me.lLabelFont.Size = New System.Drawing.Size(100, 16)
        Me.lLabelFont.TabIndex = 71
        Me.lLabelFont.Text = "Label Font:"
        '
        'lLabelPosition
        '
        Me.lLabelPosition.AutoSize = True
        Me.lLabelPosition.Location = New System.Drawing.Point(6, 312)
        Me.lLabelPosition.Name = "lLabelPosition"
        Me.lLabelPosition.Size = New System.Drawing.Size(82, 13)
        Me.lLabelPosition.TabIndex = 70
        Me.lLabelPosition.Text = "Label Position:"
        '
        'lPointColor
        '
        Me.lPointColor.Location = New System.Drawing.Point(5, 32)
        Me.lPointColor.Name = "lPointColor"
        Me.lPointColor.Size = New System.Drawing.Size(100, 16)
        Me.lPointColor.TabIndex = 66
        Me.lPointColor.Text = "Point Color:"
        '
        'lPointSize
        '
        Me.lPointSize.AutoSize = True
        Me.lPointSize.Location = New System.Drawing.Point(6, 60)
        Me.lPointSize.Name = "lPointSize"
        Me.lPointSize.Size = New System.Drawing.Size(60, 13)
        Me.lPointSize.TabIndex = 55
        Me.lPointSize.Text = "Point Size:"
        '
        'lMarker
        '
        Me.lMarker.AutoSize = True
        Me.lMarker.Location = New System.Drawing.Point(5, 7)
        Me.lMarker.Name = "lMarker"
        Me.lMarker.Size = New System.Drawing.Size(46, 13)
        Me.lMarker.TabIndex = 53
        Me.lMarker.Text = "Marker:"
        '
        'lFillColor
        '
        Me.lFillColor.Location = New System.Drawing.Point(5, 140)
        Me.lFillColor.Name = "lFillColor"
        Me.lFillColor.Size = New System.Drawing.Size(100, 16)
        Me.lFillColor.TabIndex = 49
        Me.lFillColor.Text = "Fill Color:"
        '
        'lLineWidth
        '
        Me.lLineWidth.AutoSize = True
        Me.lLineWidth.Location = New System.Drawing.Point(5, 113)
        Me.lLineWidth.Name = "lLineWidth"
        Me.lLineWidth.Size = New System.Drawing.Size(66, 13)
        Me.lLineWidth.TabIndex = 48
        Me.lLineWidth.Text = "Line Width:"
        '
        'lLineColor
        '
        Me.lLineColor.Location = New System.Drawing.Point(5, 87)
        Me.lLineColor.Name = "lLineColor"
        Me.lLineColor.Size = New System.Drawing.Size(100, 16)
        Me.lLineColor.TabIndex = 44
        Me.lLineColor.Text = "Line Color:"
        '
        'lStyleSchema
        '
        Me.lStyleSchema.AutoSize = True
        Me.lStyleSchema.Location = New System.Drawing.Point(3, 90)
        Me.lStyleSchema.Name = "lStyleSchema"
        Me.lStyleSchema.Size = New System.Drawing.Size(76, 13)
        Me.lStyleSchema.TabIndex = 31
        Me.lStyleSchema.Text = "Style Schema:"
        '
        'lCategoryMaxItems
        '
        Me.lCategoryMaxItems.AutoSize = True
        Me.lCategoryMaxItems.Location = New System.Drawing.Point(3, 60)
        Me.lCategoryMaxItems.Name = "lCategoryMaxItems"
        Me.lCategoryMaxItems.Size = New System.Drawing.Size(61, 13)
        Me.lCategoryMaxItems.TabIndex = 28
        Me.lCategoryMaxItems.Text = "Max Items:"
        '
        'lCategoryType
        '
        Me.lCategoryType.AutoSize = True
        Me.lCategoryType.Location = New System.Drawing.Point(3, 33)
        Me.lCategoryType.Name = "lCategoryType"
        Me.lCategoryType.Size = New System.Drawing.Size(82, 13)
        Me.lCategoryType.TabIndex = 26
        Me.lCategoryType.Text = "Category Type:"
        '
        'lCategoryColumn
        '
        Me.lCategoryColumn.AutoSize = True
        Me.lCategoryColumn.Location = New System.Drawing.Point(3, 6)
        Me.lCategoryColumn.Name = "lCategoryColumn"
        Me.lCategoryColumn.Size = New System.Drawing.Size(99, 13)
        Me.lCategoryColumn.TabIndex = 24
        Me.lCategoryColumn.Text = "Category Column:"
        '
        'lPointCFactorColumn
        '
        Me.lPointCFactorColumn.AutoSize = True
        Me.lPointCFactorColumn.Location = New System.Drawing.Point(3, 139)
        Me.lPointCFactorColumn.Name = "lPointCFactorColumn"
        Me.lPointCFactorColumn.Size = New System.Drawing.Size(122, 13)
        Me.lPointCFactorColumn.TabIndex = 197
        Me.lPointCFactorColumn.Text = "Chainage Factor Field:"
        '
        'lPointTotalLengthColumn
        '
        Me.lPointTotalLengthColumn.AutoSize = True
        Me.lPointTotalLengthColumn.Location = New System.Drawing.Point(3, 166)
        Me.lPointTotalLengthColumn.Name = "lPointTotalLengthColumn"
        Me.lPointTotalLengthColumn.Size = New System.Drawing.Size(102, 13)
        Me.lPointTotalLengthColumn.TabIndex = 195
        Me.lPointTotalLengthColumn.Text = "Total Length Field:"
        '
        'lPointAccuracyAngle
        '
        Me.lPointAccuracyAngle.AutoSize = True
        Me.lPointAccuracyAngle.Location = New System.Drawing.Point(3, 220)
        Me.lPointAccuracyAngle.Name = "lPointAccuracyAngle"
        Me.lPointAccuracyAngle.Size = New System.Drawing.Size(94, 13)
        Me.lPointAccuracyAngle.TabIndex = 191
        Me.lPointAccuracyAngle.Text = "Accuracy - Angle:"
        '
        'lPointAccuracyDistance
        '
        Me.lPointAccuracyDistance.AutoSize = True
        Me.lPointAccuracyDistance.Location = New System.Drawing.Point(3, 193)
        Me.lPointAccuracyDistance.Name = "lPointAccuracyDistance"
        Me.lPointAccuracyDistance.Size = New System.Drawing.Size(108, 13)
        Me.lPointAccuracyDistance.TabIndex = 189
        Me.lPointAccuracyDistance.Text = "Accuracy - Distance:"
        '
        'lPointStat2Column
        '
        Me.lPointStat2Column.AutoSize = True
        Me.lPointStat2Column.Location = New System.Drawing.Point(3, 112)
        Me.lPointStat2Column.Name = "lPointStat2Column"
        Me.lPointStat2Column.Size = New System.Drawing.Size(96, 13)
        Me.lPointStat2Column.TabIndex = 187
        Me.lPointStat2Column.Text = "Chainage 2 Field:"
        '
        'lPointStat1Column
        '
        Me.lPointStat1Column.AutoSize = True
        Me.lPointStat1Column.Location = New System.Drawing.Point(3, 85)
        Me.lPointStat1Column.Name = "lPointStat1Column"
        Me.lPointStat1Column.Size = New System.Drawing.Size(96, 13)
        Me.lPointStat1Column.TabIndex = 185
        Me.lPointStat1Column.Text = "Chainage 1 Field:"
        '
        'lPointValueScale
        '
        Me.lPointValueScale.AutoSize = True
        Me.lPointValueScale.Location = New System.Drawing.Point(2, 274)
        Me.lPointValueScale.Name = "lPointValueScale"
        Me.lPointValueScale.Size = New System.Drawing.Size(67, 13)
        Me.lPointValueScale.TabIndex = 183
        Me.lPointValueScale.Text = "Value Scale:"
        '
        'lPointValueField
        '
        Me.lPointValueField.AutoSize = True
        Me.lPointValueField.Location = New System.Drawing.Point(2, 247)
        Me.lPointValueField.Name = "lPointValueField"
        Me.lPointValueField.Size = New System.Drawing.Size(66, 13)
        Me.lPointValueField.TabIndex = 181
        Me.lPointValueField.Text = "Value Field:"
        '
        'lPointLevel
        '
        Me.lPointLevel.AutoSize = True
        Me.lPointLevel.Location = New System.Drawing.Point(4, 59)
        Me.lPointLevel.Name = "lPointLevel"
        Me.lPointLevel.Size = New System.Drawing.Size(35, 13)
        Me.lPointLevel.TabIndex = 179
        Me.lPointLevel.Text = "Level:"
        '
        'lPointLevelType
        '
        Me.lPointLevelType.AutoSize = True
        Me.lPointLevelType.Location = New System.Drawing.Point(4, 32)
        Me.lPointLevelType.Name = "lPointLevelType"
        Me.lPointLevelType.Size = New System.Drawing.Size(63, 13)
        Me.lPointLevelType.TabIndex = 6
        Me.lPointLevelType.Text = "Level Field:"
        '
        'lLineType
        '
        Me.lLineType.AutoSize = True
        Me.lLineType.Location = New System.Drawing.Point(3, 167)
        Me.lLineType.Name = "lLineType"
        Me.lLineType.Size = New System.Drawing.Size(33, 13)
        Me.lLineType.TabIndex = 187
        Me.lLineType.Text = "Type:"
        '
        'lLineY2Column
        '
        Me.lLineY2Column.AutoSize = True
        Me.lLineY2Column.Location = New System.Drawing.Point(3, 140)
        Me.lLineY2Column.Name = "lLineY2Column"
        Me.lLineY2Column.Size = New System.Drawing.Size(49, 13)
        Me.lLineY2Column.TabIndex = 185
        Me.lLineY2Column.Text = "Y2 Field:"
        '
        'lLineX2Column
        '
        Me.lLineX2Column.AutoSize = True
        Me.lLineX2Column.Location = New System.Drawing.Point(3, 113)
        Me.lLineX2Column.Name = "lLineX2Column"
        Me.lLineX2Column.Size = New System.Drawing.Size(50, 13)
        Me.lLineX2Column.TabIndex = 183
        Me.lLineX2Column.Text = "X2 Field:"
        '
        'lLineLevel
        '
        Me.lLineLevel.AutoSize = True
        Me.lLineLevel.Location = New System.Drawing.Point(3, 33)
        Me.lLineLevel.Name = "lLineLevel"
        Me.lLineLevel.Size = New System.Drawing.Size(35, 13)
        Me.lLineLevel.TabIndex = 181
        Me.lLineLevel.Text = "Level:"
        '
        'lLineLevelType
        '
        Me.lLineLevelType.AutoSize = True
        Me.lLineLevelType.Location = New System.Drawing.Point(3, 6)
        Me.lLineLevelType.Name = "lLineLevelType"
        Me.lLineLevelType.Size = New System.Drawing.Size(58, 13)
        Me.lLineLevelType.TabIndex = 179
        Me.lLineLevelType.Text = "Level Type"
        '
        'lLineY1Column
        '
        Me.lLineY1Column.AutoSize = True
        Me.lLineY1Column.Location = New System.Drawing.Point(3, 86)
        Me.lLineY1Column.Name = "lLineY1Column"
        Me.lLineY1Column.Size = New System.Drawing.Size(49, 13)
        Me.lLineY1Column.TabIndex = 20
        Me.lLineY1Column.Text = "Y1 Field:"
        '
        'lLineX1Column
        '
        Me.lLineX1Column.AutoSize = True
        Me.lLineX1Column.Location = New System.Drawing.Point(3, 59)
        Me.lLineX1Column.Name = "lLineX1Column"
        Me.lLineX1Column.Size = New System.Drawing.Size(50, 13)
        Me.lLineX1Column.TabIndex = 18
        Me.lLineX1Column.Text = "X1 Field:"
        '
        'lCircleValueScaleHeight
        '
        Me.lCircleValueScaleHeight.AutoSize = True
        Me.lCircleValueScaleHeight.Location = New System.Drawing.Point(3, 140)
        Me.lCircleValueScaleHeight.Name = "lCircleValueScaleHeight"
        Me.lCircleValueScaleHeight.Size = New System.Drawing.Size(67, 13)
        Me.lCircleValueScaleHeight.TabIndex = 183
        Me.lCircleValueScaleHeight.Text = "Value Scale:"
        '
        'lCircleValueColumnHeight
        '
        Me.lCircleValueColumnHeight.AutoSize = True
        Me.lCircleValueColumnHeight.Location = New System.Drawing.Point(3, 113)
        Me.lCircleValueColumnHeight.Name = "lCircleValueColumnHeight"
        Me.lCircleValueColumnHeight.Size = New System.Drawing.Size(63, 13)
        Me.lCircleValueColumnHeight.TabIndex = 181
        Me.lCircleValueColumnHeight.Text = "Value Field"
        '
        'lCircleValueScaleRadius
        '
        Me.lCircleValueScaleRadius.AutoSize = True
        Me.lCircleValueScaleRadius.Location = New System.Drawing.Point(3, 86)
        Me.lCircleValueScaleRadius.Name = "lCircleValueScaleRadius"
        Me.lCircleValueScaleRadius.Size = New System.Drawing.Size(67, 13)
        Me.lCircleValueScaleRadius.TabIndex = 179
        Me.lCircleValueScaleRadius.Text = "Value Scale:"
        '
        'lCircleLevel
        '
        Me.lCircleLevel.AutoSize = True
        Me.lCircleLevel.Location = New System.Drawing.Point(3, 33)
        Me.lCircleLevel.Name = "lCircleLevel"
        Me.lCircleLevel.Size = New System.Drawing.Size(35, 13)
        Me.lCircleLevel.TabIndex = 177
        Me.lCircleLevel.Text = "Level:"
        '
        'lCircleLevelType
        '
        Me.lCircleLevelType.AutoSize = True
        Me.lCircleLevelType.Location = New System.Drawing.Point(3, 6)
        Me.lCircleLevelType.Name = "lCircleLevelType"
        Me.lCircleLevelType.Size = New System.Drawing.Size(58, 13)
        Me.lCircleLevelType.TabIndex = 8
        Me.lCircleLevelType.Text = "Level Type"
        '
        'lCircleValueColumnRadius
        '
        Me.lCircleValueColumnRadius.AutoSize = True
        Me.lCircleValueColumnRadius.Location = New System.Drawing.Point(3, 59)
        Me.lCircleValueColumnRadius.Name = "lCircleValueColumnRadius"
        Me.lCircleValueColumnRadius.Size = New System.Drawing.Size(63, 13)
        Me.lCircleValueColumnRadius.TabIndex = 6
        Me.lCircleValueColumnRadius.Text = "Value Field"
        '
        'lCylinderValueScale
        '
        Me.lCylinderValueScale.AutoSize = True
        Me.lCylinderValueScale.Location = New System.Drawing.Point(3, 114)
        Me.lCylinderValueScale.Name = "lCylinderValueScale"
        Me.lCylinderValueScale.Size = New System.Drawing.Size(67, 13)
        Me.lCylinderValueScale.TabIndex = 11
        Me.lCylinderValueScale.Text = "Value Scale:"
        '
        'lCylinderValueColumn2
        '
        Me.lCylinderValueColumn2.AutoSize = True
        Me.lCylinderValueColumn2.Location = New System.Drawing.Point(3, 87)
        Me.lCylinderValueColumn2.Name = "lCylinderValueColumn2"
        Me.lCylinderValueColumn2.Size = New System.Drawing.Size(75, 13)
        Me.lCylinderValueColumn2.TabIndex = 9
        Me.lCylinderValueColumn2.Text = "Value Field 2:"
        '
        'lCylinderValueColumn1
        '
        Me.lCylinderValueColumn1.AutoSize = True
        Me.lCylinderValueColumn1.Location = New System.Drawing.Point(3, 60)
        Me.lCylinderValueColumn1.Name = "lCylinderValueColumn1"
        Me.lCylinderValueColumn1.Size = New System.Drawing.Size(75, 13)
        Me.lCylinderValueColumn1.TabIndex = 8
        Me.lCylinderValueColumn1.Text = "Value Field 1:"
        '
        'lCylinderLevelColumn2
        '
        Me.lCylinderLevelColumn2.AutoSize = True
        Me.lCylinderLevelColumn2.Location = New System.Drawing.Point(3, 33)
        Me.lCylinderLevelColumn2.Name = "lCylinderLevelColumn2"
        Me.lCylinderLevelColumn2.Size = New System.Drawing.Size(69, 13)
        Me.lCylinderLevelColumn2.TabIndex = 6
        Me.lCylinderLevelColumn2.Text = "Level Field2:"
        '
        'lCylinderLevelColumn1
        '
        Me.lCylinderLevelColumn1.AutoSize = True
        Me.lCylinderLevelColumn1.Location = New System.Drawing.Point(3, 6)
        Me.lCylinderLevelColumn1.Name = "lCylinderLevelColumn1"
        Me.lCylinderLevelColumn1.Size = New System.Drawing.Size(72, 13)
        Me.lCylinderLevelColumn1.TabIndex = 4
        Me.lCylinderLevelColumn1.Text = "Level Field 1:"
        '
        'lSphereValueScale
        '
        Me.lSphereValueScale.AutoSize = True
        Me.lSphereValueScale.Location = New System.Drawing.Point(3, 60)
        Me.lSphereValueScale.Name = "lSphereValueScale"
        Me.lSphereValueScale.Size = New System.Drawing.Size(67, 13)
        Me.lSphereValueScale.TabIndex = 21
        Me.lSphereValueScale.Text = "Value Scale:"
        '
        'lSphereValueColumn
        '
        Me.lSphereValueColumn.AutoSize = True
        Me.lSphereValueColumn.Location = New System.Drawing.Point(3, 33)
        Me.lSphereValueColumn.Name = "lSphereValueColumn"
        Me.lSphereValueColumn.Size = New System.Drawing.Size(66, 13)
        Me.lSphereValueColumn.TabIndex = 18
        Me.lSphereValueColumn.Text = "Value Field:"
        '
        'lSphereLevelColumn
        '
        Me.lSphereLevelColumn.AutoSize = True
        Me.lSphereLevelColumn.Location = New System.Drawing.Point(3, 6)
        Me.lSphereLevelColumn.Name = "lSphereLevelColumn"
        Me.lSphereLevelColumn.Size = New System.Drawing.Size(63, 13)
        Me.lSphereLevelColumn.TabIndex = 13
        Me.lSphereLevelColumn.Text = "Level Field:"
        '
        'RadPageView
        '
        Me.RadPageView.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or (System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right)), System.Windows.Forms.AnchorStyles)
        Me.RadPageView.Controls.Add(Me.pgGeneral)
        Me.RadPageView.Controls.Add(Me.pgData)
        Me.RadPageView.Controls.Add(Me.pgStyle)
        Me.RadPageView.Controls.Add(Me.pgCategory)
        Me.RadPageView.Controls.Add(Me.pgPoint)
        Me.RadPageView.Controls.Add(Me.pgLine)
        Me.RadPageView.Controls.Add(Me.pgPolyline)
        Me.RadPageView.Controls.Add(Me.pgCircle)
        Me.RadPageView.Controls.Add(Me.pgCylinder)
        Me.RadPageView.Controls.Add(Me.pgSphere)
        Me.RadPageView.Controls.Add(Me.pgLog)
        Me.RadPageView.Location = New System.Drawing.Point(1, 228)
        Me.RadPageView.Name = "RadPageView"
        Me.RadPageView.SelectedPage = Me.pgPoint
        Me.RadPageView.Size = New System.Drawing.Size(566, 433)
        Me.RadPageView.TabIndex = 215
        '
        'pgGeneral
        '
        Me.pgGeneral.AutoScroll = True
        Me.pgGeneral.Controls.Add(Me.WKTPreference)
        Me.pgGeneral.Controls.Add(Me.EndTimeColumn)
        Me.pgGeneral.Controls.Add(Me.StartTimeColumn)
        Me.pgGeneral.Controls.Add(Me.ZScale)
        Me.pgGeneral.Controls.Add(Me.YScale)
        Me.pgGeneral.Controls.Add(Me.XScale)
        Me.pgGeneral.Controls.Add(Me.OutEpsg)
        Me.pgGeneral.Controls.Add(Me.PostalCodeColumn)
        Me.pgGeneral.Controls.Add(Me.ADRColumn)
        Me.pgGeneral.Controls.Add(Me.WKTColumn)
        Me.pgGeneral.Controls.Add(Me.ZColumn)
        Me.pgGeneral.Controls.Add(Me.YColumn)
        Me.pgGeneral.Controls.Add(Me.XColumn)
        Me.pgGeneral.Controls.Add(Me.InEpsg)
        Me.pgGeneral.Controls.Add(Me.InProjectionColumn)
        Me.pgGeneral.Controls.Add(Me.lWKTPreference)
        Me.pgGeneral.Controls.Add(Me.lYScale)
        Me.pgGeneral.Controls.Add(Me.lPostalCodeColumn)
        Me.pgGeneral.Controls.Add(Me.lXScale)
        Me.pgGeneral.Controls.Add(Me.lADRColumn)
        Me.pgGeneral.Controls.Add(Me.lXColumn)
        Me.pgGeneral.Controls.Add(Me.lInEpsg)
        Me.pgGeneral.Controls.Add(Me.lWKTColumn)
        Me.pgGeneral.Controls.Add(Me.lYColumn)
        Me.pgGeneral.Controls.Add(Me.lEndTimeColumn)
        Me.pgGeneral.Controls.Add(Me.lStartTimeColumn)
        Me.pgGeneral.Controls.Add(Me.lZScale)
        Me.pgGeneral.Controls.Add(Me.lZColumn)
        Me.pgGeneral.Controls.Add(Me.lInProjectionColumn)
        Me.pgGeneral.Controls.Add(Me.lOutEpsg)
        Me.pgGeneral.ItemSize = New System.Drawing.SizeF(55.0!, 28.0!)
        Me.pgGeneral.Location = New System.Drawing.Point(10, 37)
        Me.pgGeneral.Name = "pgGeneral"
        Me.pgGeneral.Size = New System.Drawing.Size(545, 385)
        Me.pgGeneral.Text = "General"
        '
        'WKTPreference
        '
        Me.WKTPreference.Location = New System.Drawing.Point(526, 140)
        Me.WKTPreference.Name = "WKTPreference"
        Me.WKTPreference.Size = New System.Drawing.Size(15, 15)
        Me.WKTPreference.TabIndex = 494
        '
        'EndTimeColumn
        '
        Me.EndTimeColumn.AutoCompleteDisplayMember = Nothing
        Me.EndTimeColumn.AutoCompleteValueMember = Nothing
        Me.EndTimeColumn.DropDownAnimationEnabled = True
        Me.EndTimeColumn.DropDownSizingMode = CType((Telerik.WinControls.UI.SizingMode.UpDown Or Telerik.WinControls.UI.SizingMode.RightBottom), Telerik.WinControls.UI.SizingMode)
        Me.EndTimeColumn.Location = New System.Drawing.Point(162, 357)
        Me.EndTimeColumn.Name = "EndTimeColumn"
        Me.EndTimeColumn.RootElement.UseDefaultDisabledPaint = True
        Me.EndTimeColumn.Size = New System.Drawing.Size(379, 20)
        Me.EndTimeColumn.TabIndex = 460
        '
        'StartTimeColumn
        '
        Me.StartTimeColumn.AutoCompleteDisplayMember = Nothing
        Me.StartTimeColumn.AutoCompleteValueMember = Nothing
        Me.StartTimeColumn.DropDownAnimationEnabled = True
        Me.StartTimeColumn.DropDownSizingMode = CType((Telerik.WinControls.UI.SizingMode.UpDown Or Telerik.WinControls.UI.SizingMode.RightBottom), Telerik.WinControls.UI.SizingMode)
        Me.StartTimeColumn.Location = New System.Drawing.Point(162, 331)
        Me.StartTimeColumn.Name = "StartTimeColumn"
        Me.StartTimeColumn.RootElement.UseDefaultDisabledPaint = True
        Me.StartTimeColumn.Size = New System.Drawing.Size(379, 20)
        Me.StartTimeColumn.TabIndex = 459
        '
        'ZScale
        '
        Me.ZScale.AutoCompleteDisplayMember = Nothing
        Me.ZScale.AutoCompleteValueMember = Nothing
        Me.ZScale.DropDownAnimationEnabled = True
        Me.ZScale.DropDownSizingMode = CType((Telerik.WinControls.UI.SizingMode.UpDown Or Telerik.WinControls.UI.SizingMode.RightBottom), Telerik.WinControls.UI.SizingMode)
        Me.ZScale.Location = New System.Drawing.Point(162, 303)
        Me.ZScale.Name = "ZScale"
        Me.ZScale.RootElement.UseDefaultDisabledPaint = True
        Me.ZScale.Size = New System.Drawing.Size(379, 20)
        Me.ZScale.TabIndex = 458
        '
        'YScale
        '
        Me.YScale.AutoCompleteDisplayMember = Nothing
        Me.YScale.AutoCompleteValueMember = Nothing
        Me.YScale.DropDownAnimationEnabled = True
        Me.YScale.DropDownSizingMode = CType((Telerik.WinControls.UI.SizingMode.UpDown Or Telerik.WinControls.UI.SizingMode.RightBottom), Telerik.WinControls.UI.SizingMode)
        Me.YScale.Location = New System.Drawing.Point(162, 275)
        Me.YScale.Name = "YScale"
        Me.YScale.RootElement.UseDefaultDisabledPaint = True
        Me.YScale.Size = New System.Drawing.Size(379, 20)
        Me.YScale.TabIndex = 457
        '
        'XScale
        '
        Me.XScale.AutoCompleteDisplayMember = Nothing
        Me.XScale.AutoCompleteValueMember = Nothing
        Me.XScale.DropDownAnimationEnabled = True
        Me.XScale.DropDownSizingMode = CType((Telerik.WinControls.UI.SizingMode.UpDown Or Telerik.WinControls.UI.SizingMode.RightBottom), Telerik.WinControls.UI.SizingMode)
        Me.XScale.Location = New System.Drawing.Point(162, 247)
        Me.XScale.Name = "XScale"
        Me.XScale.RootElement.UseDefaultDisabledPaint = True
        Me.XScale.Size = New System.Drawing.Size(379, 20)
        Me.XScale.TabIndex = 456
        '
        'OutEpsg
        '
        Me.OutEpsg.AutoCompleteDisplayMember = Nothing
        Me.OutEpsg.AutoCompleteValueMember = Nothing
        Me.OutEpsg.DropDownAnimationEnabled = True
        Me.OutEpsg.DropDownSizingMode = CType((Telerik.WinControls.UI.SizingMode.UpDown Or Telerik.WinControls.UI.SizingMode.RightBottom), Telerik.WinControls.UI.SizingMode)
        Me.OutEpsg.Location = New System.Drawing.Point(162, 221)
        Me.OutEpsg.Name = "OutEpsg"
        Me.OutEpsg.RootElement.UseDefaultDisabledPaint = True
        Me.OutEpsg.Size = New System.Drawing.Size(379, 20)
        Me.OutEpsg.TabIndex = 455
        '
        'PostalCodeColumn
        '
        Me.PostalCodeColumn.AutoCompleteDisplayMember = Nothing
        Me.PostalCodeColumn.AutoCompleteValueMember = Nothing
        Me.PostalCodeColumn.DropDownAnimationEnabled = True
        Me.PostalCodeColumn.DropDownSizingMode = CType((Telerik.WinControls.UI.SizingMode.UpDown Or Telerik.WinControls.UI.SizingMode.RightBottom), Telerik.WinControls.UI.SizingMode)
        Me.PostalCodeColumn.Location = New System.Drawing.Point(162, 193)
        Me.PostalCodeColumn.Name = "PostalCodeColumn"
        Me.PostalCodeColumn.RootElement.UseDefaultDisabledPaint = True
        Me.PostalCodeColumn.Size = New System.Drawing.Size(379, 20)
        Me.PostalCodeColumn.TabIndex = 454
        '
        'ADRColumn
        '
        Me.ADRColumn.AutoCompleteDisplayMember = Nothing
        Me.ADRColumn.AutoCompleteValueMember = Nothing
        Me.ADRColumn.DropDownAnimationEnabled = True
        Me.ADRColumn.DropDownSizingMode = CType((Telerik.WinControls.UI.SizingMode.UpDown Or Telerik.WinControls.UI.SizingMode.RightBottom), Telerik.WinControls.UI.SizingMode)
        Me.ADRColumn.Location = New System.Drawing.Point(162, 165)
        Me.ADRColumn.Name = "ADRColumn"
        Me.ADRColumn.RootElement.UseDefaultDisabledPaint = True
        Me.ADRColumn.Size = New System.Drawing.Size(379, 20)
        Me.ADRColumn.TabIndex = 453
        '
        'WKTColumn
        '
        Me.WKTColumn.AutoCompleteDisplayMember = Nothing
        Me.WKTColumn.AutoCompleteValueMember = Nothing
        Me.WKTColumn.DropDownAnimationEnabled = True
        Me.WKTColumn.DropDownSizingMode = CType((Telerik.WinControls.UI.SizingMode.UpDown Or Telerik.WinControls.UI.SizingMode.RightBottom), Telerik.WinControls.UI.SizingMode)
        Me.WKTColumn.Location = New System.Drawing.Point(162, 139)
        Me.WKTColumn.Name = "WKTColumn"
        Me.WKTColumn.RootElement.UseDefaultDisabledPaint = True
        Me.WKTColumn.Size = New System.Drawing.Size(214, 20)
        Me.WKTColumn.TabIndex = 452
        '
        'ZColumn
        '
        Me.ZColumn.AutoCompleteDisplayMember = Nothing
        Me.ZColumn.AutoCompleteValueMember = Nothing
        Me.ZColumn.DropDownAnimationEnabled = True
        Me.ZColumn.DropDownSizingMode = CType((Telerik.WinControls.UI.SizingMode.UpDown Or Telerik.WinControls.UI.SizingMode.RightBottom), Telerik.WinControls.UI.SizingMode)
        Me.ZColumn.Location = New System.Drawing.Point(162, 112)
        Me.ZColumn.Name = "ZColumn"
        Me.ZColumn.RootElement.UseDefaultDisabledPaint = True
        Me.ZColumn.Size = New System.Drawing.Size(379, 20)
        Me.ZColumn.TabIndex = 451
        '
        'YColumn
        '
        Me.YColumn.AutoCompleteDisplayMember = Nothing
        Me.YColumn.AutoCompleteValueMember = Nothing
        Me.YColumn.DropDownAnimationEnabled = True
        Me.YColumn.DropDownSizingMode = CType((Telerik.WinControls.UI.SizingMode.UpDown Or Telerik.WinControls.UI.SizingMode.RightBottom), Telerik.WinControls.UI.SizingMode)
        Me.YColumn.Location = New System.Drawing.Point(162, 85)
        Me.YColumn.Name = "YColumn"
        Me.YColumn.RootElement.UseDefaultDisabledPaint = True
        Me.YColumn.Size = New System.Drawing.Size(379, 20)
        Me.YColumn.TabIndex = 450
        '
        'XColumn
        '
        Me.XColumn.AutoCompleteDisplayMember = Nothing
        Me.XColumn.AutoCompleteValueMember = Nothing
        Me.XColumn.DropDownAnimationEnabled = True
        Me.XColumn.DropDownSizingMode = CType((Telerik.WinControls.UI.SizingMode.UpDown Or Telerik.WinControls.UI.SizingMode.RightBottom), Telerik.WinControls.UI.SizingMode)
        Me.XColumn.Location = New System.Drawing.Point(162, 58)
        Me.XColumn.Name = "XColumn"
        Me.XColumn.RootElement.UseDefaultDisabledPaint = True
        Me.XColumn.Size = New System.Drawing.Size(379, 20)
        Me.XColumn.TabIndex = 449
        '
        'InEpsg
        '
        Me.InEpsg.AutoCompleteDisplayMember = Nothing
        Me.InEpsg.AutoCompleteValueMember = Nothing
        Me.InEpsg.DropDownAnimationEnabled = True
        Me.InEpsg.DropDownSizingMode = CType((Telerik.WinControls.UI.SizingMode.UpDown Or Telerik.WinControls.UI.SizingMode.RightBottom), Telerik.WinControls.UI.SizingMode)
        Me.InEpsg.Location = New System.Drawing.Point(162, 32)
        Me.InEpsg.Name = "InEpsg"
        Me.InEpsg.RootElement.UseDefaultDisabledPaint = True
        Me.InEpsg.Size = New System.Drawing.Size(379, 20)
        Me.InEpsg.TabIndex = 448
        '
        'InProjectionColumn
        '
        Me.InProjectionColumn.AutoCompleteDisplayMember = Nothing
        Me.InProjectionColumn.AutoCompleteValueMember = Nothing
        Me.InProjectionColumn.DropDownAnimationEnabled = True
        Me.InProjectionColumn.DropDownSizingMode = CType((Telerik.WinControls.UI.SizingMode.UpDown Or Telerik.WinControls.UI.SizingMode.RightBottom), Telerik.WinControls.UI.SizingMode)
        Me.InProjectionColumn.Location = New System.Drawing.Point(162, 4)
        Me.InProjectionColumn.Name = "InProjectionColumn"
        Me.InProjectionColumn.RootElement.UseDefaultDisabledPaint = True
        Me.InProjectionColumn.Size = New System.Drawing.Size(379, 20)
        Me.InProjectionColumn.TabIndex = 447
        '
        'pgData
        '
        Me.pgData.AutoScroll = True
        Me.pgData.Controls.Add(Me.LabelsInFolder)
        Me.pgData.Controls.Add(Me.bClearBallonStyle)
        Me.pgData.Controls.Add(Me.bHTMLPhotoSample)
        Me.pgData.Controls.Add(Me.bHTMLSample)
        Me.pgData.Controls.Add(Me.bClearLabel)
        Me.pgData.Controls.Add(Me.bUpdateDescription)
        Me.pgData.Controls.Add(Me.BalloonStyle)
        Me.pgData.Controls.Add(Me.Description)
        Me.pgData.Controls.Add(Me.LinkFields)
        Me.pgData.Controls.Add(Me.LabelFields)
        Me.pgData.Controls.Add(Me.DataList)
        Me.pgData.Controls.Add(Me.Label)
        Me.pgData.Controls.Add(Me.Table)
        Me.pgData.Controls.Add(Me.Title)
        Me.pgData.Controls.Add(Me.lDataList)
        Me.pgData.Controls.Add(Me.lLabel)
        Me.pgData.Controls.Add(Me.lBalloonStyle)
        Me.pgData.Controls.Add(Me.lLabelsInFolder)
        Me.pgData.Controls.Add(Me.lLabelFields)
        Me.pgData.Controls.Add(Me.lDescription)
        Me.pgData.Controls.Add(Me.lTitle)
        Me.pgData.Controls.Add(Me.lTable)
        Me.pgData.Controls.Add(Me.lLinkFields)
        Me.pgData.ItemSize = New System.Drawing.SizeF(39.0!, 28.0!)
        Me.pgData.Location = New System.Drawing.Point(10, 37)
        Me.pgData.Name = "pgData"
        Me.pgData.Size = New System.Drawing.Size(545, 385)
        Me.pgData.Text = "Data"
        '
        'LabelsInFolder
        '
        Me.LabelsInFolder.Location = New System.Drawing.Point(162, 221)
        Me.LabelsInFolder.Name = "LabelsInFolder"
        Me.LabelsInFolder.Size = New System.Drawing.Size(15, 15)
        Me.LabelsInFolder.TabIndex = 501
        '
        'bClearBallonStyle
        '
        Me.bClearBallonStyle.Location = New System.Drawing.Point(477, 295)
        Me.bClearBallonStyle.Name = "bClearBallonStyle"
        Me.bClearBallonStyle.Size = New System.Drawing.Size(65, 20)
        Me.bClearBallonStyle.TabIndex = 500
        Me.bClearBallonStyle.Text = "Clear"
        '
        'bHTMLPhotoSample
        '
        Me.bHTMLPhotoSample.Location = New System.Drawing.Point(476, 269)
        Me.bHTMLPhotoSample.Name = "bHTMLPhotoSample"
        Me.bHTMLPhotoSample.Size = New System.Drawing.Size(65, 20)
        Me.bHTMLPhotoSample.TabIndex = 499
        Me.bHTMLPhotoSample.Text = "Photo"
        '
        'bHTMLSample
        '
        Me.bHTMLSample.Location = New System.Drawing.Point(476, 243)
        Me.bHTMLSample.Name = "bHTMLSample"
        Me.bHTMLSample.Size = New System.Drawing.Size(65, 20)
        Me.bHTMLSample.TabIndex = 498
        Me.bHTMLSample.Text = "Sample"
        '
        'bClearLabel
        '
        Me.bClearLabel.Location = New System.Drawing.Point(476, 168)
        Me.bClearLabel.Name = "bClearLabel"
        Me.bClearLabel.Size = New System.Drawing.Size(65, 20)
        Me.bClearLabel.TabIndex = 497
        Me.bClearLabel.Text = "Clear"
        '
        'bUpdateDescription
        '
        Me.bUpdateDescription.Location = New System.Drawing.Point(476, 38)
        Me.bUpdateDescription.Name = "bUpdateDescription"
        Me.bUpdateDescription.Size = New System.Drawing.Size(65, 20)
        Me.bUpdateDescription.TabIndex = 496
        Me.bUpdateDescription.Text = "Opdater"
        '
        'BalloonStyle
        '
        Me.BalloonStyle.AutoSize = False
        Me.BalloonStyle.Location = New System.Drawing.Point(162, 243)
        Me.BalloonStyle.Multiline = True
        Me.BalloonStyle.Name = "BalloonStyle"
        Me.BalloonStyle.Size = New System.Drawing.Size(303, 72)
        Me.BalloonStyle.TabIndex = 469
        Me.BalloonStyle.TabStop = False
        '
        'Description
        '
        Me.Description.AutoSize = False
        Me.Description.Location = New System.Drawing.Point(162, 38)
        Me.Description.Multiline = True
        Me.Description.Name = "Description"
        Me.Description.Size = New System.Drawing.Size(303, 72)
        Me.Description.TabIndex = 468
        Me.Description.TabStop = False
        '
        'LinkFields
        '
        Me.LinkFields.AutoCompleteDisplayMember = Nothing
        Me.LinkFields.AutoCompleteValueMember = Nothing
        Me.LinkFields.DropDownAnimationEnabled = True
        Me.LinkFields.DropDownSizingMode = CType((Telerik.WinControls.UI.SizingMode.UpDown Or Telerik.WinControls.UI.SizingMode.RightBottom), Telerik.WinControls.UI.SizingMode)
        Me.LinkFields.Location = New System.Drawing.Point(162, 321)
        Me.LinkFields.Name = "LinkFields"
        Me.LinkFields.RootElement.UseDefaultDisabledPaint = True
        Me.LinkFields.Size = New System.Drawing.Size(379, 20)
        Me.LinkFields.TabIndex = 467
        '
        'LabelFields
        '
        Me.LabelFields.AutoCompleteDisplayMember = Nothing
        Me.LabelFields.AutoCompleteValueMember = Nothing
        Me.LabelFields.DropDownAnimationEnabled = True
        Me.LabelFields.DropDownSizingMode = CType((Telerik.WinControls.UI.SizingMode.UpDown Or Telerik.WinControls.UI.SizingMode.RightBottom), Telerik.WinControls.UI.SizingMode)
        Me.LabelFields.Location = New System.Drawing.Point(162, 194)
        Me.LabelFields.Name = "LabelFields"
        Me.LabelFields.RootElement.UseDefaultDisabledPaint = True
        Me.LabelFields.Size = New System.Drawing.Size(379, 20)
        Me.LabelFields.TabIndex = 466
        '
        'DataList
        '
        Me.DataList.AutoCompleteDisplayMember = Nothing
        Me.DataList.AutoCompleteValueMember = Nothing
        Me.DataList.DropDownAnimationEnabled = True
        Me.DataList.DropDownSizingMode = CType((Telerik.WinControls.UI.SizingMode.UpDown Or Telerik.WinControls.UI.SizingMode.RightBottom), Telerik.WinControls.UI.SizingMode)
        Me.DataList.Location = New System.Drawing.Point(162, 144)
        Me.DataList.Name = "DataList"
        Me.DataList.RootElement.UseDefaultDisabledPaint = True
        Me.DataList.Size = New System.Drawing.Size(379, 20)
        Me.DataList.TabIndex = 465
        '
        'Label
        '
        Me.Label.Location = New System.Drawing.Point(162, 168)
        Me.Label.Name = "Label"
        Me.Label.RootElement.UseDefaultDisabledPaint = True
        Me.Label.Size = New System.Drawing.Size(303, 20)
        Me.Label.TabIndex = 464
        '
        'Table
        '
        Me.Table.Location = New System.Drawing.Point(162, 116)
        Me.Table.Name = "Table"
        Me.Table.RootElement.UseDefaultDisabledPaint = True
        Me.Table.Size = New System.Drawing.Size(379, 20)
        Me.Table.TabIndex = 463
        '
        'Title
        '
        Me.Title.Location = New System.Drawing.Point(162, 9)
        Me.Title.Name = "Title"
        Me.Title.RootElement.UseDefaultDisabledPaint = True
        Me.Title.Size = New System.Drawing.Size(379, 20)
        Me.Title.TabIndex = 462
        '
        'pgStyle
        '
        Me.pgStyle.AutoScroll = True
        Me.pgStyle.Controls.Add(Me.bGetLabelFont)
        Me.pgStyle.Controls.Add(Me.LabelAllowOverLap)
        Me.pgStyle.Controls.Add(Me.EnableOutline)
        Me.pgStyle.Controls.Add(Me.LabelFont)
        Me.pgStyle.Controls.Add(Me.LabelPosition)
        Me.pgStyle.Controls.Add(Me.OutlineWidth)
        Me.pgStyle.Controls.Add(Me.LineWidth)
        Me.pgStyle.Controls.Add(Me.PointSize)
        Me.pgStyle.Controls.Add(Me.Marker)
        Me.pgStyle.Controls.Add(Me.lOutlineWidth)
        Me.pgStyle.Controls.Add(Me.OutlineColor)
        Me.pgStyle.Controls.Add(Me.lOutlineColor)
        Me.pgStyle.Controls.Add(Me.lEnableOutline)
        Me.pgStyle.Controls.Add(Me.LabelFontColor)
        Me.pgStyle.Controls.Add(Me.PointColor)
        Me.pgStyle.Controls.Add(Me.FillColor)
        Me.pgStyle.Controls.Add(Me.LineColor)
        Me.pgStyle.Controls.Add(Me.lLineColor)
        Me.pgStyle.Controls.Add(Me.lLineWidth)
        Me.pgStyle.Controls.Add(Me.lLabelAllowOverlap)
        Me.pgStyle.Controls.Add(Me.lFillColor)
        Me.pgStyle.Controls.Add(Me.lLabelFontColor)
        Me.pgStyle.Controls.Add(Me.lMarker)
        Me.pgStyle.Controls.Add(Me.lLabelFont)
        Me.pgStyle.Controls.Add(Me.lPointSize)
        Me.pgStyle.Controls.Add(Me.lLabelPosition)
        Me.pgStyle.Controls.Add(Me.lPointColor)
        Me.pgStyle.ItemSize = New System.Drawing.SizeF(40.0!, 28.0!)
        Me.pgStyle.Location = New System.Drawing.Point(10, 37)
        Me.pgStyle.Name = "pgStyle"
        Me.pgStyle.Size = New System.Drawing.Size(545, 385)
        Me.pgStyle.Text = "Style"
        '
        'bGetLabelFont
        '
        Me.bGetLabelFont.Location = New System.Drawing.Point(521, 257)
        Me.bGetLabelFont.Name = "bGetLabelFont"
        Me.bGetLabelFont.Size = New System.Drawing.Size(20, 20)
        Me.bGetLabelFont.TabIndex = 493
        Me.bGetLabelFont.Text = ". ."
        '
        'LabelAllowOverLap
        '
        Me.LabelAllowOverLap.Location = New System.Drawing.Point(163, 339)
        Me.LabelAllowOverLap.Name = "LabelAllowOverLap"
        Me.LabelAllowOverLap.Size = New System.Drawing.Size(15, 15)
        Me.LabelAllowOverLap.TabIndex = 495
        '
        'EnableOutline
        '
        Me.EnableOutline.Location = New System.Drawing.Point(163, 163)
        Me.EnableOutline.Name = "EnableOutline"
        Me.EnableOutline.Size = New System.Drawing.Size(15, 15)
        Me.EnableOutline.TabIndex = 494
        '
        'LabelFont
        '
        Me.LabelFont.Location = New System.Drawing.Point(163, 257)
        Me.LabelFont.Name = "LabelFont"
        Me.LabelFont.RootElement.UseDefaultDisabledPaint = True
        Me.LabelFont.Size = New System.Drawing.Size(352, 20)
        Me.LabelFont.TabIndex = 462
        '
        'LabelPosition
        '
        Me.LabelPosition.AutoCompleteDisplayMember = Nothing
        Me.LabelPosition.AutoCompleteValueMember = Nothing
        Me.LabelPosition.DropDownAnimationEnabled = True
        Me.LabelPosition.DropDownSizingMode = CType((Telerik.WinControls.UI.SizingMode.UpDown Or Telerik.WinControls.UI.SizingMode.RightBottom), Telerik.WinControls.UI.SizingMode)
        Me.LabelPosition.Location = New System.Drawing.Point(163, 309)
        Me.LabelPosition.Name = "LabelPosition"
        Me.LabelPosition.RootElement.UseDefaultDisabledPaint = True
        Me.LabelPosition.Size = New System.Drawing.Size(378, 20)
        Me.LabelPosition.TabIndex = 451
        '
        'OutlineWidth
        '
        Me.OutlineWidth.AutoCompleteDisplayMember = Nothing
        Me.OutlineWidth.AutoCompleteValueMember = Nothing
        Me.OutlineWidth.DropDownAnimationEnabled = True
        Me.OutlineWidth.DropDownSizingMode = CType((Telerik.WinControls.UI.SizingMode.UpDown Or Telerik.WinControls.UI.SizingMode.RightBottom), Telerik.WinControls.UI.SizingMode)
        Me.OutlineWidth.Location = New System.Drawing.Point(163, 208)
        Me.OutlineWidth.Name = "OutlineWidth"
        Me.OutlineWidth.RootElement.UseDefaultDisabledPaint = True
        Me.OutlineWidth.Size = New System.Drawing.Size(378, 20)
        Me.OutlineWidth.TabIndex = 450
        '
        'LineWidth
        '
        Me.LineWidth.AutoCompleteDisplayMember = Nothing
        Me.LineWidth.AutoCompleteValueMember = Nothing
        Me.LineWidth.DropDownAnimationEnabled = True
        Me.LineWidth.DropDownSizingMode = CType((Telerik.WinControls.UI.SizingMode.UpDown Or Telerik.WinControls.UI.SizingMode.RightBottom), Telerik.WinControls.UI.SizingMode)
        Me.LineWidth.Location = New System.Drawing.Point(163, 109)
        Me.LineWidth.Name = "LineWidth"
        Me.LineWidth.RootElement.UseDefaultDisabledPaint = True
        Me.LineWidth.Size = New System.Drawing.Size(378, 20)
        Me.LineWidth.TabIndex = 449
        '
        'PointSize
        '
        Me.PointSize.AutoCompleteDisplayMember = Nothing
        Me.PointSize.AutoCompleteValueMember = Nothing
        Me.PointSize.DropDownAnimationEnabled = True
        Me.PointSize.DropDownSizingMode = CType((Telerik.WinControls.UI.SizingMode.UpDown Or Telerik.WinControls.UI.SizingMode.RightBottom), Telerik.WinControls.UI.SizingMode)
        Me.PointSize.Location = New System.Drawing.Point(163, 56)
        Me.PointSize.Name = "PointSize"
        Me.PointSize.RootElement.UseDefaultDisabledPaint = True
        Me.PointSize.Size = New System.Drawing.Size(378, 20)
        Me.PointSize.TabIndex = 448
        '
        'Marker
        '
        Me.Marker.AutoCompleteDisplayMember = Nothing
        Me.Marker.AutoCompleteValueMember = Nothing
        Me.Marker.DropDownAnimationEnabled = True
        Me.Marker.DropDownSizingMode = CType((Telerik.WinControls.UI.SizingMode.UpDown Or Telerik.WinControls.UI.SizingMode.RightBottom), Telerik.WinControls.UI.SizingMode)
        Me.Marker.Location = New System.Drawing.Point(163, 3)
        Me.Marker.Name = "Marker"
        Me.Marker.RootElement.UseDefaultDisabledPaint = True
        Me.Marker.Size = New System.Drawing.Size(378, 20)
        Me.Marker.TabIndex = 447
        '
        'lOutlineWidth
        '
        Me.lOutlineWidth.AutoSize = True
        Me.lOutlineWidth.Location = New System.Drawing.Point(5, 212)
        Me.lOutlineWidth.Name = "lOutlineWidth"
        Me.lOutlineWidth.Size = New System.Drawing.Size(84, 13)
        Me.lOutlineWidth.TabIndex = 93
        Me.lOutlineWidth.Text = "Outline Width:"
        '
        'OutlineColor
        '
        Me.OutlineColor.AutoSize = False
        Me.OutlineColor.Location = New System.Drawing.Point(162, 182)
        Me.OutlineColor.Name = "OutlineColor"
        Me.OutlineColor.Size = New System.Drawing.Size(379, 20)
        Me.OutlineColor.TabIndex = 91
        '
        'lOutlineColor
        '
        Me.lOutlineColor.Location = New System.Drawing.Point(5, 185)
        Me.lOutlineColor.Name = "lOutlineColor"
        Me.lOutlineColor.Size = New System.Drawing.Size(100, 16)
        Me.lOutlineColor.TabIndex = 90
        Me.lOutlineColor.Text = "Outline Color:"
        '
        'lEnableOutline
        '
        Me.lEnableOutline.AutoSize = True
        Me.lEnableOutline.Location = New System.Drawing.Point(5, 163)
        Me.lEnableOutline.Name = "lEnableOutline"
        Me.lEnableOutline.Size = New System.Drawing.Size(89, 13)
        Me.lEnableOutline.TabIndex = 88
        Me.lEnableOutline.Text = "Enable Outline?"
        '
        'LabelFontColor
        '
        Me.LabelFontColor.AutoSize = False
        Me.LabelFontColor.Location = New System.Drawing.Point(162, 283)
        Me.LabelFontColor.Name = "LabelFontColor"
        Me.LabelFontColor.Size = New System.Drawing.Size(379, 20)
        Me.LabelFontColor.TabIndex = 87
        '
        'PointColor
        '
        Me.PointColor.AutoSize = False
        Me.PointColor.Location = New System.Drawing.Point(162, 30)
        Me.PointColor.Name = "PointColor"
        Me.PointColor.Size = New System.Drawing.Size(379, 20)
        Me.PointColor.TabIndex = 86
        '
        'FillColor
        '
        Me.FillColor.AutoSize = False
        Me.FillColor.Location = New System.Drawing.Point(162, 137)
        Me.FillColor.Name = "FillColor"
        Me.FillColor.Size = New System.Drawing.Size(379, 20)
        Me.FillColor.TabIndex = 85
        '
        'LineColor
        '
        Me.LineColor.AutoSize = False
        Me.LineColor.Location = New System.Drawing.Point(162, 83)
        Me.LineColor.Name = "LineColor"
        Me.LineColor.Size = New System.Drawing.Size(379, 20)
        Me.LineColor.TabIndex = 84
        '
        'pgCategory
        '
        Me.pgCategory.AutoScroll = True
        Me.pgCategory.Controls.Add(Me.bClearColors)
        Me.pgCategory.Controls.Add(Me.bDeleteStyle)
        Me.pgCategory.Controls.Add(Me.SchemaId)
        Me.pgCategory.Controls.Add(Me.bColors)
        Me.pgCategory.Controls.Add(Me.CategoryMaxItems)
        Me.pgCategory.Controls.Add(Me.bRecalc)
        Me.pgCategory.Controls.Add(Me.CategoryType)
        Me.pgCategory.Controls.Add(Me.bSaveStyle)
        Me.pgCategory.Controls.Add(Me.CategoryColumn)
        Me.pgCategory.Controls.Add(Me.bNewStyle)
        Me.pgCategory.Controls.Add(Me.CategoriesGrid)
        Me.pgCategory.Controls.Add(Me.lCategoryColumn)
        Me.pgCategory.Controls.Add(Me.lCategoryType)
        Me.pgCategory.Controls.Add(Me.lCategoryMaxItems)
        Me.pgCategory.Controls.Add(Me.lStyleSchema)
        Me.pgCategory.ItemSize = New System.Drawing.SizeF(69.0!, 28.0!)
        Me.pgCategory.Location = New System.Drawing.Point(10, 37)
        Me.pgCategory.Name = "pgCategory"
        Me.pgCategory.Size = New System.Drawing.Size(545, 385)
        Me.pgCategory.Text = "Categories"
        '
        'bClearColors
        '
        Me.bClearColors.Location = New System.Drawing.Point(349, 113)
        Me.bClearColors.Name = "bClearColors"
        Me.bClearColors.Size = New System.Drawing.Size(50, 24)
        Me.bClearColors.TabIndex = 497
        Me.bClearColors.Text = "Clear"
        '
        'bDeleteStyle
        '
        Me.bDeleteStyle.Location = New System.Drawing.Point(491, 113)
        Me.bDeleteStyle.Name = "bDeleteStyle"
        Me.bDeleteStyle.Size = New System.Drawing.Size(50, 24)
        Me.bDeleteStyle.TabIndex = 496
        Me.bDeleteStyle.Text = "&Delete"
        '
        'SchemaId
        '
        Me.SchemaId.AutoCompleteDisplayMember = Nothing
        Me.SchemaId.AutoCompleteValueMember = Nothing
        Me.SchemaId.DropDownAnimationEnabled = True
        Me.SchemaId.DropDownSizingMode = CType((Telerik.WinControls.UI.SizingMode.UpDown Or Telerik.WinControls.UI.SizingMode.RightBottom), Telerik.WinControls.UI.SizingMode)
        Me.SchemaId.Location = New System.Drawing.Point(162, 87)
        Me.SchemaId.Name = "SchemaId"
        Me.SchemaId.RootElement.UseDefaultDisabledPaint = True
        Me.SchemaId.Size = New System.Drawing.Size(379, 20)
        Me.SchemaId.TabIndex = 466
        '
        'bColors
        '
        Me.bColors.Location = New System.Drawing.Point(405, 113)
        Me.bColors.Name = "bColors"
        Me.bColors.Size = New System.Drawing.Size(80, 24)
        Me.bColors.TabIndex = 496
        Me.bColors.Text = "Spread &Colors"
        '
        'CategoryMaxItems
        '
        Me.CategoryMaxItems.AutoCompleteDisplayMember = Nothing
        Me.CategoryMaxItems.AutoCompleteValueMember = Nothing
        Me.CategoryMaxItems.DropDownAnimationEnabled = True
        Me.CategoryMaxItems.DropDownSizingMode = CType((Telerik.WinControls.UI.SizingMode.UpDown Or Telerik.WinControls.UI.SizingMode.RightBottom), Telerik.WinControls.UI.SizingMode)
        Me.CategoryMaxItems.Location = New System.Drawing.Point(162, 57)
        Me.CategoryMaxItems.Name = "CategoryMaxItems"
        Me.CategoryMaxItems.RootElement.UseDefaultDisabledPaint = True
        Me.CategoryMaxItems.Size = New System.Drawing.Size(379, 20)
        Me.CategoryMaxItems.TabIndex = 465
        '
        'bRecalc
        '
        Me.bRecalc.Location = New System.Drawing.Point(273, 113)
        Me.bRecalc.Name = "bRecalc"
        Me.bRecalc.ShowItemToolTips = False
        Me.bRecalc.Size = New System.Drawing.Size(70, 24)
        Me.bRecalc.TabIndex = 496
        Me.bRecalc.Text = "&Recalc"
        '
        'CategoryType
        '
        Me.CategoryType.AutoCompleteDisplayMember = Nothing
        Me.CategoryType.AutoCompleteValueMember = Nothing
        Me.CategoryType.DropDownAnimationEnabled = True
        Me.CategoryType.DropDownSizingMode = CType((Telerik.WinControls.UI.SizingMode.UpDown Or Telerik.WinControls.UI.SizingMode.RightBottom), Telerik.WinControls.UI.SizingMode)
        Me.CategoryType.Location = New System.Drawing.Point(162, 30)
        Me.CategoryType.Name = "CategoryType"
        Me.CategoryType.RootElement.UseDefaultDisabledPaint = True
        Me.CategoryType.Size = New System.Drawing.Size(379, 20)
        Me.CategoryType.TabIndex = 464
        '
        'bSaveStyle
        '
        Me.bSaveStyle.Location = New System.Drawing.Point(217, 113)
        Me.bSaveStyle.Name = "bSaveStyle"
        Me.bSaveStyle.Size = New System.Drawing.Size(50, 24)
        Me.bSaveStyle.TabIndex = 496
        Me.bSaveStyle.Text = "&Save"
        '
        'CategoryColumn
        '
        Me.CategoryColumn.AutoCompleteDisplayMember = Nothing
        Me.CategoryColumn.AutoCompleteValueMember = Nothing
        Me.CategoryColumn.DropDownAnimationEnabled = True
        Me.CategoryColumn.DropDownSizingMode = CType((Telerik.WinControls.UI.SizingMode.UpDown Or Telerik.WinControls.UI.SizingMode.RightBottom), Telerik.WinControls.UI.SizingMode)
        Me.CategoryColumn.Location = New System.Drawing.Point(162, 3)
        Me.CategoryColumn.Name = "CategoryColumn"
        Me.CategoryColumn.RootElement.UseDefaultDisabledPaint = True
        Me.CategoryColumn.Size = New System.Drawing.Size(379, 20)
        Me.CategoryColumn.TabIndex = 463
        '
        'bNewStyle
        '
        Me.bNewStyle.Location = New System.Drawing.Point(161, 113)
        Me.bNewStyle.Name = "bNewStyle"
        Me.bNewStyle.Size = New System.Drawing.Size(50, 24)
        Me.bNewStyle.TabIndex = 496
        Me.bNewStyle.Text = "&New"
        '
        'CategoriesGrid
        '
        Me.CategoriesGrid.AutoScroll = True
        Me.CategoriesGrid.Location = New System.Drawing.Point(6, 143)
        Me.CategoriesGrid.MasterTemplate.ViewDefinition = TableViewDefinition1
        Me.CategoriesGrid.Name = "CategoriesGrid"
        Me.CategoriesGrid.Size = New System.Drawing.Size(535, 238)
        Me.CategoriesGrid.TabIndex = 38
        '
        'pgPoint
        '
        Me.pgPoint.AutoScroll = True
        Me.pgPoint.Controls.Add(Me.WKTType)
        Me.pgPoint.Controls.Add(Me.lWKTType)
        Me.pgPoint.Controls.Add(Me.PointLevel)
        Me.pgPoint.Controls.Add(Me.PointValueScale)
        Me.pgPoint.Controls.Add(Me.PointValueColumn)
        Me.pgPoint.Controls.Add(Me.PointAccuracyAngle)
        Me.pgPoint.Controls.Add(Me.PointAccuracyDistance)
        Me.pgPoint.Controls.Add(Me.PointTotalLengthColumn)
        Me.pgPoint.Controls.Add(Me.PointCFactorColumn)
        Me.pgPoint.Controls.Add(Me.PointStat2Column)
        Me.pgPoint.Controls.Add(Me.PointStat1Column)
        Me.pgPoint.Controls.Add(Me.PointLevelType)
        Me.pgPoint.Controls.Add(Me.lPointCFactorColumn)
        Me.pgPoint.Controls.Add(Me.lPointLevelType)
        Me.pgPoint.Controls.Add(Me.lPointTotalLengthColumn)
        Me.pgPoint.Controls.Add(Me.lPointLevel)
        Me.pgPoint.Controls.Add(Me.lPointAccuracyAngle)
        Me.pgPoint.Controls.Add(Me.lPointValueField)
        Me.pgPoint.Controls.Add(Me.lPointAccuracyDistance)
        Me.pgPoint.Controls.Add(Me.lPointValueScale)
        Me.pgPoint.Controls.Add(Me.lPointStat1Column)
        Me.pgPoint.Controls.Add(Me.lPointStat2Column)
        Me.pgPoint.ItemSize = New System.Drawing.SizeF(76.0!, 28.0!)
        Me.pgPoint.Location = New System.Drawing.Point(10, 37)
        Me.pgPoint.Name = "pgPoint"
        Me.pgPoint.Size = New System.Drawing.Size(545, 385)
        Me.pgPoint.Text = "Point / WKT"
        '
        'WKTType
        '
        Me.WKTType.AutoCompleteDisplayMember = Nothing
        Me.WKTType.AutoCompleteValueMember = Nothing
        Me.WKTType.DropDownAnimationEnabled = True
        Me.WKTType.DropDownSizingMode = CType((Telerik.WinControls.UI.SizingMode.UpDown Or Telerik.WinControls.UI.SizingMode.RightBottom), Telerik.WinControls.UI.SizingMode)
        Me.WKTType.Location = New System.Drawing.Point(162, 3)
        Me.WKTType.Name = "WKTType"
        Me.WKTType.RootElement.UseDefaultDisabledPaint = True
        Me.WKTType.Size = New System.Drawing.Size(379, 20)
        Me.WKTType.TabIndex = 464
        '
        'lWKTType
        '
        Me.lWKTType.AutoSize = True
        Me.lWKTType.Location = New System.Drawing.Point(4, 6)
        Me.lWKTType.Name = "lWKTType"
        Me.lWKTType.Size = New System.Drawing.Size(70, 13)
        Me.lWKTType.TabIndex = 463
        Me.lWKTType.Text = "Object Type:"
        '
        'PointLevel
        '
        Me.PointLevel.Location = New System.Drawing.Point(162, 56)
        Me.PointLevel.Name = "PointLevel"
        Me.PointLevel.RootElement.UseDefaultDisabledPaint = True
        Me.PointLevel.Size = New System.Drawing.Size(379, 20)
        Me.PointLevel.TabIndex = 462
        '
        'PointValueScale
        '
        Me.PointValueScale.AutoCompleteDisplayMember = Nothing
        Me.PointValueScale.AutoCompleteValueMember = Nothing
        Me.PointValueScale.DropDownAnimationEnabled = True
        Me.PointValueScale.DropDownSizingMode = CType((Telerik.WinControls.UI.SizingMode.UpDown Or Telerik.WinControls.UI.SizingMode.RightBottom), Telerik.WinControls.UI.SizingMode)
        Me.PointValueScale.Location = New System.Drawing.Point(162, 271)
        Me.PointValueScale.Name = "PointValueScale"
        Me.PointValueScale.RootElement.UseDefaultDisabledPaint = True
        Me.PointValueScale.Size = New System.Drawing.Size(379, 20)
        Me.PointValueScale.TabIndex = 455
        '
        'PointValueColumn
        '
        Me.PointValueColumn.AutoCompleteDisplayMember = Nothing
        Me.PointValueColumn.AutoCompleteValueMember = Nothing
        Me.PointValueColumn.DropDownAnimationEnabled = True
        Me.PointValueColumn.DropDownSizingMode = CType((Telerik.WinControls.UI.SizingMode.UpDown Or Telerik.WinControls.UI.SizingMode.RightBottom), Telerik.WinControls.UI.SizingMode)
        Me.PointValueColumn.Location = New System.Drawing.Point(162, 244)
        Me.PointValueColumn.Name = "PointValueColumn"
        Me.PointValueColumn.RootElement.UseDefaultDisabledPaint = True
        Me.PointValueColumn.Size = New System.Drawing.Size(379, 20)
        Me.PointValueColumn.TabIndex = 454
        '
        'PointAccuracyAngle
        '
        Me.PointAccuracyAngle.AutoCompleteDisplayMember = Nothing
        Me.PointAccuracyAngle.AutoCompleteValueMember = Nothing
        Me.PointAccuracyAngle.DropDownAnimationEnabled = True
        Me.PointAccuracyAngle.DropDownSizingMode = CType((Telerik.WinControls.UI.SizingMode.UpDown Or Telerik.WinControls.UI.SizingMode.RightBottom), Telerik.WinControls.UI.SizingMode)
        Me.PointAccuracyAngle.Location = New System.Drawing.Point(162, 217)
        Me.PointAccuracyAngle.Name = "PointAccuracyAngle"
        Me.PointAccuracyAngle.RootElement.UseDefaultDisabledPaint = True
        Me.PointAccuracyAngle.Size = New System.Drawing.Size(379, 20)
        Me.PointAccuracyAngle.TabIndex = 453
        '
        'PointAccuracyDistance
        '
        Me.PointAccuracyDistance.AutoCompleteDisplayMember = Nothing
        Me.PointAccuracyDistance.AutoCompleteValueMember = Nothing
        Me.PointAccuracyDistance.DropDownAnimationEnabled = True
        Me.PointAccuracyDistance.DropDownSizingMode = CType((Telerik.WinControls.UI.SizingMode.UpDown Or Telerik.WinControls.UI.SizingMode.RightBottom), Telerik.WinControls.UI.SizingMode)
        Me.PointAccuracyDistance.Location = New System.Drawing.Point(162, 192)
        Me.PointAccuracyDistance.Name = "PointAccuracyDistance"
        Me.PointAccuracyDistance.RootElement.UseDefaultDisabledPaint = True
        Me.PointAccuracyDistance.Size = New System.Drawing.Size(379, 20)
        Me.PointAccuracyDistance.TabIndex = 452
        '
        'PointTotalLengthColumn
        '
        Me.PointTotalLengthColumn.AutoCompleteDisplayMember = Nothing
        Me.PointTotalLengthColumn.AutoCompleteValueMember = Nothing
        Me.PointTotalLengthColumn.DropDownAnimationEnabled = True
        Me.PointTotalLengthColumn.DropDownSizingMode = CType((Telerik.WinControls.UI.SizingMode.UpDown Or Telerik.WinControls.UI.SizingMode.RightBottom), Telerik.WinControls.UI.SizingMode)
        Me.PointTotalLengthColumn.Location = New System.Drawing.Point(162, 163)
        Me.PointTotalLengthColumn.Name = "PointTotalLengthColumn"
        Me.PointTotalLengthColumn.RootElement.UseDefaultDisabledPaint = True
        Me.PointTotalLengthColumn.Size = New System.Drawing.Size(379, 20)
        Me.PointTotalLengthColumn.TabIndex = 451
        '
        'PointCFactorColumn
        '
        Me.PointCFactorColumn.AutoCompleteDisplayMember = Nothing
        Me.PointCFactorColumn.AutoCompleteValueMember = Nothing
        Me.PointCFactorColumn.DropDownAnimationEnabled = True
        Me.PointCFactorColumn.DropDownSizingMode = CType((Telerik.WinControls.UI.SizingMode.UpDown Or Telerik.WinControls.UI.SizingMode.RightBottom), Telerik.WinControls.UI.SizingMode)
        Me.PointCFactorColumn.Location = New System.Drawing.Point(162, 136)
        Me.PointCFactorColumn.Name = "PointCFactorColumn"
        Me.PointCFactorColumn.RootElement.UseDefaultDisabledPaint = True
        Me.PointCFactorColumn.Size = New System.Drawing.Size(379, 20)
        Me.PointCFactorColumn.TabIndex = 450
        '
        'PointStat2Column
        '
        Me.PointStat2Column.AutoCompleteDisplayMember = Nothing
        Me.PointStat2Column.AutoCompleteValueMember = Nothing
        Me.PointStat2Column.DropDownAnimationEnabled = True
        Me.PointStat2Column.DropDownSizingMode = CType((Telerik.WinControls.UI.SizingMode.UpDown Or Telerik.WinControls.UI.SizingMode.RightBottom), Telerik.WinControls.UI.SizingMode)
        Me.PointStat2Column.Location = New System.Drawing.Point(162, 109)
        Me.PointStat2Column.Name = "PointStat2Column"
        Me.PointStat2Column.RootElement.UseDefaultDisabledPaint = True
        Me.PointStat2Column.Size = New System.Drawing.Size(379, 20)
        Me.PointStat2Column.TabIndex = 449
        '
        'PointStat1Column
        '
        Me.PointStat1Column.AutoCompleteDisplayMember = Nothing
        Me.PointStat1Column.AutoCompleteValueMember = Nothing
        Me.PointStat1Column.DropDownAnimationEnabled = True
        Me.PointStat1Column.DropDownSizingMode = CType((Telerik.WinControls.UI.SizingMode.UpDown Or Telerik.WinControls.UI.SizingMode.RightBottom), Telerik.WinControls.UI.SizingMode)
        Me.PointStat1Column.Location = New System.Drawing.Point(162, 82)
        Me.PointStat1Column.Name = "PointStat1Column"
        Me.PointStat1Column.RootElement.UseDefaultDisabledPaint = True
        Me.PointStat1Column.Size = New System.Drawing.Size(379, 20)
        Me.PointStat1Column.TabIndex = 448
        '
        'PointLevelType
        '
        Me.PointLevelType.AutoCompleteDisplayMember = Nothing
        Me.PointLevelType.AutoCompleteValueMember = Nothing
        Me.PointLevelType.DropDownAnimationEnabled = True
        Me.PointLevelType.DropDownSizingMode = CType((Telerik.WinControls.UI.SizingMode.UpDown Or Telerik.WinControls.UI.SizingMode.RightBottom), Telerik.WinControls.UI.SizingMode)
        Me.PointLevelType.Location = New System.Drawing.Point(162, 29)
        Me.PointLevelType.Name = "PointLevelType"
        Me.PointLevelType.RootElement.UseDefaultDisabledPaint = True
        Me.PointLevelType.Size = New System.Drawing.Size(379, 20)
        Me.PointLevelType.TabIndex = 447
        '
        'pgLine
        '
        Me.pgLine.AutoScroll = True
        Me.pgLine.Controls.Add(Me.LineLevel)
        Me.pgLine.Controls.Add(Me.LineType)
        Me.pgLine.Controls.Add(Me.LineY2Column)
        Me.pgLine.Controls.Add(Me.LineX2Column)
        Me.pgLine.Controls.Add(Me.LineY1Column)
        Me.pgLine.Controls.Add(Me.LineX1Column)
        Me.pgLine.Controls.Add(Me.LineLevelType)
        Me.pgLine.Controls.Add(Me.lLineType)
        Me.pgLine.Controls.Add(Me.lLineX1Column)
        Me.pgLine.Controls.Add(Me.lLineY2Column)
        Me.pgLine.Controls.Add(Me.lLineY1Column)
        Me.pgLine.Controls.Add(Me.lLineX2Column)
        Me.pgLine.Controls.Add(Me.lLineLevelType)
        Me.pgLine.Controls.Add(Me.lLineLevel)
        Me.pgLine.ItemSize = New System.Drawing.SizeF(66.0!, 28.0!)
        Me.pgLine.Location = New System.Drawing.Point(10, 37)
        Me.pgLine.Name = "pgLine"
        Me.pgLine.Size = New System.Drawing.Size(545, 385)
        Me.pgLine.Text = "Line / Box"
        '
        'LineLevel
        '
        Me.LineLevel.Location = New System.Drawing.Point(162, 30)
        Me.LineLevel.Name = "LineLevel"
        Me.LineLevel.RootElement.UseDefaultDisabledPaint = True
        Me.LineLevel.Size = New System.Drawing.Size(379, 20)
        Me.LineLevel.TabIndex = 462
        '
        'LineType
        '
        Me.LineType.AutoCompleteDisplayMember = Nothing
        Me.LineType.AutoCompleteValueMember = Nothing
        Me.LineType.DropDownAnimationEnabled = True
        Me.LineType.DropDownSizingMode = CType((Telerik.WinControls.UI.SizingMode.UpDown Or Telerik.WinControls.UI.SizingMode.RightBottom), Telerik.WinControls.UI.SizingMode)
        Me.LineType.Location = New System.Drawing.Point(162, 164)
        Me.LineType.Name = "LineType"
        Me.LineType.RootElement.UseDefaultDisabledPaint = True
        Me.LineType.Size = New System.Drawing.Size(379, 20)
        Me.LineType.TabIndex = 452
        '
        'LineY2Column
        '
        Me.LineY2Column.AutoCompleteDisplayMember = Nothing
        Me.LineY2Column.AutoCompleteValueMember = Nothing
        Me.LineY2Column.DropDownAnimationEnabled = True
        Me.LineY2Column.DropDownSizingMode = CType((Telerik.WinControls.UI.SizingMode.UpDown Or Telerik.WinControls.UI.SizingMode.RightBottom), Telerik.WinControls.UI.SizingMode)
        Me.LineY2Column.Location = New System.Drawing.Point(162, 137)
        Me.LineY2Column.Name = "LineY2Column"
        Me.LineY2Column.RootElement.UseDefaultDisabledPaint = True
        Me.LineY2Column.Size = New System.Drawing.Size(379, 20)
        Me.LineY2Column.TabIndex = 451
        '
        'LineX2Column
        '
        Me.LineX2Column.AutoCompleteDisplayMember = Nothing
        Me.LineX2Column.AutoCompleteValueMember = Nothing
        Me.LineX2Column.DropDownAnimationEnabled = True
        Me.LineX2Column.DropDownSizingMode = CType((Telerik.WinControls.UI.SizingMode.UpDown Or Telerik.WinControls.UI.SizingMode.RightBottom), Telerik.WinControls.UI.SizingMode)
        Me.LineX2Column.Location = New System.Drawing.Point(162, 110)
        Me.LineX2Column.Name = "LineX2Column"
        Me.LineX2Column.RootElement.UseDefaultDisabledPaint = True
        Me.LineX2Column.Size = New System.Drawing.Size(379, 20)
        Me.LineX2Column.TabIndex = 450
        '
        'LineY1Column
        '
        Me.LineY1Column.AutoCompleteDisplayMember = Nothing
        Me.LineY1Column.AutoCompleteValueMember = Nothing
        Me.LineY1Column.DropDownAnimationEnabled = True
        Me.LineY1Column.DropDownSizingMode = CType((Telerik.WinControls.UI.SizingMode.UpDown Or Telerik.WinControls.UI.SizingMode.RightBottom), Telerik.WinControls.UI.SizingMode)
        Me.LineY1Column.Location = New System.Drawing.Point(162, 83)
        Me.LineY1Column.Name = "LineY1Column"
        Me.LineY1Column.RootElement.UseDefaultDisabledPaint = True
        Me.LineY1Column.Size = New System.Drawing.Size(379, 20)
        Me.LineY1Column.TabIndex = 449
        '
        'LineX1Column
        '
        Me.LineX1Column.AutoCompleteDisplayMember = Nothing
        Me.LineX1Column.AutoCompleteValueMember = Nothing
        Me.LineX1Column.DropDownAnimationEnabled = True
        Me.LineX1Column.DropDownSizingMode = CType((Telerik.WinControls.UI.SizingMode.UpDown Or Telerik.WinControls.UI.SizingMode.RightBottom), Telerik.WinControls.UI.SizingMode)
        Me.LineX1Column.Location = New System.Drawing.Point(162, 56)
        Me.LineX1Column.Name = "LineX1Column"
        Me.LineX1Column.RootElement.UseDefaultDisabledPaint = True
        Me.LineX1Column.Size = New System.Drawing.Size(379, 20)
        Me.LineX1Column.TabIndex = 448
        '
        'LineLevelType
        '
        Me.LineLevelType.AutoCompleteDisplayMember = Nothing
        Me.LineLevelType.AutoCompleteValueMember = Nothing
        Me.LineLevelType.DropDownAnimationEnabled = True
        Me.LineLevelType.DropDownSizingMode = CType((Telerik.WinControls.UI.SizingMode.UpDown Or Telerik.WinControls.UI.SizingMode.RightBottom), Telerik.WinControls.UI.SizingMode)
        Me.LineLevelType.Location = New System.Drawing.Point(162, 3)
        Me.LineLevelType.Name = "LineLevelType"
        Me.LineLevelType.RootElement.UseDefaultDisabledPaint = True
        Me.LineLevelType.Size = New System.Drawing.Size(379, 20)
        Me.LineLevelType.TabIndex = 447
        '
        'pgPolyline
        '
        Me.pgPolyline.AutoScroll = True
        Me.pgPolyline.Controls.Add(Me.PolylineLevel)
        Me.pgPolyline.Controls.Add(Me.PolylineValueColumn)
        Me.pgPolyline.Controls.Add(Me.PolylineOffsetColumn2)
        Me.pgPolyline.Controls.Add(Me.PolylineOffsetColumn1)
        Me.pgPolyline.Controls.Add(Me.PolylineBreakColumn2)
        Me.pgPolyline.Controls.Add(Me.PolylineBreakColumn1)
        Me.pgPolyline.Controls.Add(Me.PolylineLevelType)
        Me.pgPolyline.Controls.Add(Me.lPolylineBreakColumn1)
        Me.pgPolyline.Controls.Add(Me.lPolylineBreakColumn2)
        Me.pgPolyline.Controls.Add(Me.lPolylineValueColumn)
        Me.pgPolyline.Controls.Add(Me.lPolylineLevelType)
        Me.pgPolyline.Controls.Add(Me.lPolylineOffsetColumn1)
        Me.pgPolyline.Controls.Add(Me.lPolylineLevel)
        Me.pgPolyline.Controls.Add(Me.lPolylineOffsetColumn2)
        Me.pgPolyline.ItemSize = New System.Drawing.SizeF(55.0!, 28.0!)
        Me.pgPolyline.Location = New System.Drawing.Point(10, 37)
        Me.pgPolyline.Name = "pgPolyline"
        Me.pgPolyline.Size = New System.Drawing.Size(545, 385)
        Me.pgPolyline.Text = "Polyline"
        '
        'PolylineLevel
        '
        Me.PolylineLevel.Location = New System.Drawing.Point(162, 30)
        Me.PolylineLevel.Name = "PolylineLevel"
        Me.PolylineLevel.RootElement.UseDefaultDisabledPaint = True
        Me.PolylineLevel.Size = New System.Drawing.Size(379, 20)
        Me.PolylineLevel.TabIndex = 462
        '
        'PolylineValueColumn
        '
        Me.PolylineValueColumn.AutoCompleteDisplayMember = Nothing
        Me.PolylineValueColumn.AutoCompleteValueMember = Nothing
        Me.PolylineValueColumn.DropDownAnimationEnabled = True
        Me.PolylineValueColumn.DropDownSizingMode = CType((Telerik.WinControls.UI.SizingMode.UpDown Or Telerik.WinControls.UI.SizingMode.RightBottom), Telerik.WinControls.UI.SizingMode)
        Me.PolylineValueColumn.Location = New System.Drawing.Point(162, 164)
        Me.PolylineValueColumn.Name = "PolylineValueColumn"
        Me.PolylineValueColumn.RootElement.UseDefaultDisabledPaint = True
        Me.PolylineValueColumn.Size = New System.Drawing.Size(379, 20)
        Me.PolylineValueColumn.TabIndex = 453
        '
        'PolylineOffsetColumn2
        '
        Me.PolylineOffsetColumn2.AutoCompleteDisplayMember = Nothing
        Me.PolylineOffsetColumn2.AutoCompleteValueMember = Nothing
        Me.PolylineOffsetColumn2.DropDownAnimationEnabled = True
        Me.PolylineOffsetColumn2.DropDownSizingMode = CType((Telerik.WinControls.UI.SizingMode.UpDown Or Telerik.WinControls.UI.SizingMode.RightBottom), Telerik.WinControls.UI.SizingMode)
        Me.PolylineOffsetColumn2.Location = New System.Drawing.Point(162, 136)
        Me.PolylineOffsetColumn2.Name = "PolylineOffsetColumn2"
        Me.PolylineOffsetColumn2.RootElement.UseDefaultDisabledPaint = True
        Me.PolylineOffsetColumn2.Size = New System.Drawing.Size(379, 20)
        Me.PolylineOffsetColumn2.TabIndex = 452
        '
        'PolylineOffsetColumn1
        '
        Me.PolylineOffsetColumn1.AutoCompleteDisplayMember = Nothing
        Me.PolylineOffsetColumn1.AutoCompleteValueMember = Nothing
        Me.PolylineOffsetColumn1.DropDownAnimationEnabled = True
        Me.PolylineOffsetColumn1.DropDownSizingMode = CType((Telerik.WinControls.UI.SizingMode.UpDown Or Telerik.WinControls.UI.SizingMode.RightBottom), Telerik.WinControls.UI.SizingMode)
        Me.PolylineOffsetColumn1.Location = New System.Drawing.Point(162, 110)
        Me.PolylineOffsetColumn1.Name = "PolylineOffsetColumn1"
        Me.PolylineOffsetColumn1.RootElement.UseDefaultDisabledPaint = True
        Me.PolylineOffsetColumn1.Size = New System.Drawing.Size(379, 20)
        Me.PolylineOffsetColumn1.TabIndex = 451
        '
        'PolylineBreakColumn2
        '
        Me.PolylineBreakColumn2.AutoCompleteDisplayMember = Nothing
        Me.PolylineBreakColumn2.AutoCompleteValueMember = Nothing
        Me.PolylineBreakColumn2.DropDownAnimationEnabled = True
        Me.PolylineBreakColumn2.DropDownSizingMode = CType((Telerik.WinControls.UI.SizingMode.UpDown Or Telerik.WinControls.UI.SizingMode.RightBottom), Telerik.WinControls.UI.SizingMode)
        Me.PolylineBreakColumn2.Location = New System.Drawing.Point(162, 85)
        Me.PolylineBreakColumn2.Name = "PolylineBreakColumn2"
        Me.PolylineBreakColumn2.RootElement.UseDefaultDisabledPaint = True
        Me.PolylineBreakColumn2.Size = New System.Drawing.Size(379, 20)
        Me.PolylineBreakColumn2.TabIndex = 450
        '
        'PolylineBreakColumn1
        '
        Me.PolylineBreakColumn1.AutoCompleteDisplayMember = Nothing
        Me.PolylineBreakColumn1.AutoCompleteValueMember = Nothing
        Me.PolylineBreakColumn1.DropDownAnimationEnabled = True
        Me.PolylineBreakColumn1.DropDownSizingMode = CType((Telerik.WinControls.UI.SizingMode.UpDown Or Telerik.WinControls.UI.SizingMode.RightBottom), Telerik.WinControls.UI.SizingMode)
        Me.PolylineBreakColumn1.Location = New System.Drawing.Point(162, 56)
        Me.PolylineBreakColumn1.Name = "PolylineBreakColumn1"
        Me.PolylineBreakColumn1.RootElement.UseDefaultDisabledPaint = True
        Me.PolylineBreakColumn1.Size = New System.Drawing.Size(379, 20)
        Me.PolylineBreakColumn1.TabIndex = 449
        '
        'PolylineLevelType
        '
        Me.PolylineLevelType.AutoCompleteDisplayMember = Nothing
        Me.PolylineLevelType.AutoCompleteValueMember = Nothing
        Me.PolylineLevelType.DropDownAnimationEnabled = True
        Me.PolylineLevelType.DropDownSizingMode = CType((Telerik.WinControls.UI.SizingMode.UpDown Or Telerik.WinControls.UI.SizingMode.RightBottom), Telerik.WinControls.UI.SizingMode)
        Me.PolylineLevelType.Location = New System.Drawing.Point(162, 3)
        Me.PolylineLevelType.Name = "PolylineLevelType"
        Me.PolylineLevelType.RootElement.UseDefaultDisabledPaint = True
        Me.PolylineLevelType.Size = New System.Drawing.Size(379, 20)
        Me.PolylineLevelType.TabIndex = 448
        '
        'lPolylineBreakColumn1
        '
        Me.lPolylineBreakColumn1.AutoSize = True
        Me.lPolylineBreakColumn1.Location = New System.Drawing.Point(3, 59)
        Me.lPolylineBreakColumn1.Name = "lPolylineBreakColumn1"
        Me.lPolylineBreakColumn1.Size = New System.Drawing.Size(75, 13)
        Me.lPolylineBreakColumn1.TabIndex = 191
        Me.lPolylineBreakColumn1.Text = "Break Field 1:"
        '
        'lPolylineBreakColumn2
        '
        Me.lPolylineBreakColumn2.AutoSize = True
        Me.lPolylineBreakColumn2.Location = New System.Drawing.Point(3, 86)
        Me.lPolylineBreakColumn2.Name = "lPolylineBreakColumn2"
        Me.lPolylineBreakColumn2.Size = New System.Drawing.Size(75, 13)
        Me.lPolylineBreakColumn2.TabIndex = 189
        Me.lPolylineBreakColumn2.Text = "Break Field 2:"
        '
        'lPolylineValueColumn
        '
        Me.lPolylineValueColumn.AutoSize = True
        Me.lPolylineValueColumn.Location = New System.Drawing.Point(3, 167)
        Me.lPolylineValueColumn.Name = "lPolylineValueColumn"
        Me.lPolylineValueColumn.Size = New System.Drawing.Size(66, 13)
        Me.lPolylineValueColumn.TabIndex = 179
        Me.lPolylineValueColumn.Text = "Value Field:"
        Me.lPolylineValueColumn.Visible = False
        '
        'lPolylineLevelType
        '
        Me.lPolylineLevelType.AutoSize = True
        Me.lPolylineLevelType.Location = New System.Drawing.Point(3, 6)
        Me.lPolylineLevelType.Name = "lPolylineLevelType"
        Me.lPolylineLevelType.Size = New System.Drawing.Size(61, 13)
        Me.lPolylineLevelType.TabIndex = 181
        Me.lPolylineLevelType.Text = "Level Type:"
        '
        'lPolylineOffsetColumn1
        '
        Me.lPolylineOffsetColumn1.AutoSize = True
        Me.lPolylineOffsetColumn1.Location = New System.Drawing.Point(3, 113)
        Me.lPolylineOffsetColumn1.Name = "lPolylineOffsetColumn1"
        Me.lPolylineOffsetColumn1.Size = New System.Drawing.Size(79, 13)
        Me.lPolylineOffsetColumn1.TabIndex = 187
        Me.lPolylineOffsetColumn1.Text = "Offset Field 1:"
        '
        'lPolylineLevel
        '
        Me.lPolylineLevel.AutoSize = True
        Me.lPolylineLevel.Location = New System.Drawing.Point(3, 33)
        Me.lPolylineLevel.Name = "lPolylineLevel"
        Me.lPolylineLevel.Size = New System.Drawing.Size(35, 13)
        Me.lPolylineLevel.TabIndex = 183
        Me.lPolylineLevel.Text = "Level:"
        '
        'lPolylineOffsetColumn2
        '
        Me.lPolylineOffsetColumn2.AutoSize = True
        Me.lPolylineOffsetColumn2.Location = New System.Drawing.Point(3, 140)
        Me.lPolylineOffsetColumn2.Name = "lPolylineOffsetColumn2"
        Me.lPolylineOffsetColumn2.Size = New System.Drawing.Size(79, 13)
        Me.lPolylineOffsetColumn2.TabIndex = 185
        Me.lPolylineOffsetColumn2.Text = "Offset Field 2:"
        '
        'pgCircle
        '
        Me.pgCircle.AutoScroll = True
        Me.pgCircle.Controls.Add(Me.CircleLevel)
        Me.pgCircle.Controls.Add(Me.CircleValueScaleHeight)
        Me.pgCircle.Controls.Add(Me.CircleValueColumnHeight)
        Me.pgCircle.Controls.Add(Me.CircleValueScaleRadius)
        Me.pgCircle.Controls.Add(Me.CircleValueColumnRadius)
        Me.pgCircle.Controls.Add(Me.CircleLevelType)
        Me.pgCircle.Controls.Add(Me.lCircleValueScaleHeight)
        Me.pgCircle.Controls.Add(Me.lCircleValueColumnHeight)
        Me.pgCircle.Controls.Add(Me.lCircleValueColumnRadius)
        Me.pgCircle.Controls.Add(Me.lCircleLevelType)
        Me.pgCircle.Controls.Add(Me.lCircleValueScaleRadius)
        Me.pgCircle.Controls.Add(Me.lCircleLevel)
        Me.pgCircle.ItemSize = New System.Drawing.SizeF(44.0!, 28.0!)
        Me.pgCircle.Location = New System.Drawing.Point(10, 37)
        Me.pgCircle.Name = "pgCircle"
        Me.pgCircle.Size = New System.Drawing.Size(545, 385)
        Me.pgCircle.Text = "Circle"
        '
        'CircleLevel
        '
        Me.CircleLevel.Location = New System.Drawing.Point(162, 30)
        Me.CircleLevel.Name = "CircleLevel"
        Me.CircleLevel.RootElement.UseDefaultDisabledPaint = True
        Me.CircleLevel.Size = New System.Drawing.Size(379, 20)
        Me.CircleLevel.TabIndex = 463
        '
        'CircleValueScaleHeight
        '
        Me.CircleValueScaleHeight.AutoCompleteDisplayMember = Nothing
        Me.CircleValueScaleHeight.AutoCompleteValueMember = Nothing
        Me.CircleValueScaleHeight.DropDownAnimationEnabled = True
        Me.CircleValueScaleHeight.DropDownSizingMode = CType((Telerik.WinControls.UI.SizingMode.UpDown Or Telerik.WinControls.UI.SizingMode.RightBottom), Telerik.WinControls.UI.SizingMode)
        Me.CircleValueScaleHeight.Location = New System.Drawing.Point(162, 138)
        Me.CircleValueScaleHeight.Name = "CircleValueScaleHeight"
        Me.CircleValueScaleHeight.RootElement.UseDefaultDisabledPaint = True
        Me.CircleValueScaleHeight.Size = New System.Drawing.Size(379, 20)
        Me.CircleValueScaleHeight.TabIndex = 453
        '
        'CircleValueColumnHeight
        '
        Me.CircleValueColumnHeight.AutoCompleteDisplayMember = Nothing
        Me.CircleValueColumnHeight.AutoCompleteValueMember = Nothing
        Me.CircleValueColumnHeight.DropDownAnimationEnabled = True
        Me.CircleValueColumnHeight.DropDownSizingMode = CType((Telerik.WinControls.UI.SizingMode.UpDown Or Telerik.WinControls.UI.SizingMode.RightBottom), Telerik.WinControls.UI.SizingMode)
        Me.CircleValueColumnHeight.Location = New System.Drawing.Point(162, 111)
        Me.CircleValueColumnHeight.Name = "CircleValueColumnHeight"
        Me.CircleValueColumnHeight.RootElement.UseDefaultDisabledPaint = True
        Me.CircleValueColumnHeight.Size = New System.Drawing.Size(379, 20)
        Me.CircleValueColumnHeight.TabIndex = 452
        '
        'CircleValueScaleRadius
        '
        Me.CircleValueScaleRadius.AutoCompleteDisplayMember = Nothing
        Me.CircleValueScaleRadius.AutoCompleteValueMember = Nothing
        Me.CircleValueScaleRadius.DropDownAnimationEnabled = True
        Me.CircleValueScaleRadius.DropDownSizingMode = CType((Telerik.WinControls.UI.SizingMode.UpDown Or Telerik.WinControls.UI.SizingMode.RightBottom), Telerik.WinControls.UI.SizingMode)
        Me.CircleValueScaleRadius.Location = New System.Drawing.Point(162, 84)
        Me.CircleValueScaleRadius.Name = "CircleValueScaleRadius"
        Me.CircleValueScaleRadius.RootElement.UseDefaultDisabledPaint = True
        Me.CircleValueScaleRadius.Size = New System.Drawing.Size(379, 20)
        Me.CircleValueScaleRadius.TabIndex = 451
        '
        'CircleValueColumnRadius
        '
        Me.CircleValueColumnRadius.AutoCompleteDisplayMember = Nothing
        Me.CircleValueColumnRadius.AutoCompleteValueMember = Nothing
        Me.CircleValueColumnRadius.DropDownAnimationEnabled = True
        Me.CircleValueColumnRadius.DropDownSizingMode = CType((Telerik.WinControls.UI.SizingMode.UpDown Or Telerik.WinControls.UI.SizingMode.RightBottom), Telerik.WinControls.UI.SizingMode)
        Me.CircleValueColumnRadius.Location = New System.Drawing.Point(162, 56)
        Me.CircleValueColumnRadius.Name = "CircleValueColumnRadius"
        Me.CircleValueColumnRadius.RootElement.UseDefaultDisabledPaint = True
        Me.CircleValueColumnRadius.Size = New System.Drawing.Size(379, 20)
        Me.CircleValueColumnRadius.TabIndex = 450
        '
        'CircleLevelType
        '
        Me.CircleLevelType.AutoCompleteDisplayMember = Nothing
        Me.CircleLevelType.AutoCompleteValueMember = Nothing
        Me.CircleLevelType.DropDownAnimationEnabled = True
        Me.CircleLevelType.DropDownSizingMode = CType((Telerik.WinControls.UI.SizingMode.UpDown Or Telerik.WinControls.UI.SizingMode.RightBottom), Telerik.WinControls.UI.SizingMode)
        Me.CircleLevelType.Location = New System.Drawing.Point(162, 3)
        Me.CircleLevelType.Name = "CircleLevelType"
        Me.CircleLevelType.RootElement.UseDefaultDisabledPaint = True
        Me.CircleLevelType.Size = New System.Drawing.Size(379, 20)
        Me.CircleLevelType.TabIndex = 449
        '
        'pgCylinder
        '
        Me.pgCylinder.AutoScroll = True
        Me.pgCylinder.Controls.Add(Me.CylinderValueScale)
        Me.pgCylinder.Controls.Add(Me.CylinderValueColumn2)
        Me.pgCylinder.Controls.Add(Me.CylinderValueColumn1)
        Me.pgCylinder.Controls.Add(Me.CylinderLevelColumn2)
        Me.pgCylinder.Controls.Add(Me.CylinderLevelColumn1)
        Me.pgCylinder.Controls.Add(Me.lCylinderValueScale)
        Me.pgCylinder.Controls.Add(Me.lCylinderLevelColumn1)
        Me.pgCylinder.Controls.Add(Me.lCylinderValueColumn2)
        Me.pgCylinder.Controls.Add(Me.lCylinderLevelColumn2)
        Me.pgCylinder.Controls.Add(Me.lCylinderValueColumn1)
        Me.pgCylinder.ItemSize = New System.Drawing.SizeF(57.0!, 28.0!)
        Me.pgCylinder.Location = New System.Drawing.Point(10, 37)
        Me.pgCylinder.Name = "pgCylinder"
        Me.pgCylinder.Size = New System.Drawing.Size(545, 385)
        Me.pgCylinder.Text = "Cylinder"
        '
        'CylinderValueScale
        '
        Me.CylinderValueScale.AutoCompleteDisplayMember = Nothing
        Me.CylinderValueScale.AutoCompleteValueMember = Nothing
        Me.CylinderValueScale.DropDownAnimationEnabled = True
        Me.CylinderValueScale.DropDownSizingMode = CType((Telerik.WinControls.UI.SizingMode.UpDown Or Telerik.WinControls.UI.SizingMode.RightBottom), Telerik.WinControls.UI.SizingMode)
        Me.CylinderValueScale.Location = New System.Drawing.Point(162, 111)
        Me.CylinderValueScale.Name = "CylinderValueScale"
        Me.CylinderValueScale.RootElement.UseDefaultDisabledPaint = True
        Me.CylinderValueScale.Size = New System.Drawing.Size(379, 20)
        Me.CylinderValueScale.TabIndex = 454
        '
        'CylinderValueColumn2
        '
        Me.CylinderValueColumn2.AutoCompleteDisplayMember = Nothing
        Me.CylinderValueColumn2.AutoCompleteValueMember = Nothing
        Me.CylinderValueColumn2.DropDownAnimationEnabled = True
        Me.CylinderValueColumn2.DropDownSizingMode = CType((Telerik.WinControls.UI.SizingMode.UpDown Or Telerik.WinControls.UI.SizingMode.RightBottom), Telerik.WinControls.UI.SizingMode)
        Me.CylinderValueColumn2.Location = New System.Drawing.Point(162, 84)
        Me.CylinderValueColumn2.Name = "CylinderValueColumn2"
        Me.CylinderValueColumn2.RootElement.UseDefaultDisabledPaint = True
        Me.CylinderValueColumn2.Size = New System.Drawing.Size(379, 20)
        Me.CylinderValueColumn2.TabIndex = 453
        '
        'CylinderValueColumn1
        '
        Me.CylinderValueColumn1.AutoCompleteDisplayMember = Nothing
        Me.CylinderValueColumn1.AutoCompleteValueMember = Nothing
        Me.CylinderValueColumn1.DropDownAnimationEnabled = True
        Me.CylinderValueColumn1.DropDownSizingMode = CType((Telerik.WinControls.UI.SizingMode.UpDown Or Telerik.WinControls.UI.SizingMode.RightBottom), Telerik.WinControls.UI.SizingMode)
        Me.CylinderValueColumn1.Location = New System.Drawing.Point(162, 57)
        Me.CylinderValueColumn1.Name = "CylinderValueColumn1"
        Me.CylinderValueColumn1.RootElement.UseDefaultDisabledPaint = True
        Me.CylinderValueColumn1.Size = New System.Drawing.Size(379, 20)
        Me.CylinderValueColumn1.TabIndex = 452
        '
        'CylinderLevelColumn2
        '
        Me.CylinderLevelColumn2.AutoCompleteDisplayMember = Nothing
        Me.CylinderLevelColumn2.AutoCompleteValueMember = Nothing
        Me.CylinderLevelColumn2.DropDownAnimationEnabled = True
        Me.CylinderLevelColumn2.DropDownSizingMode = CType((Telerik.WinControls.UI.SizingMode.UpDown Or Telerik.WinControls.UI.SizingMode.RightBottom), Telerik.WinControls.UI.SizingMode)
        Me.CylinderLevelColumn2.Location = New System.Drawing.Point(162, 30)
        Me.CylinderLevelColumn2.Name = "CylinderLevelColumn2"
        Me.CylinderLevelColumn2.RootElement.UseDefaultDisabledPaint = True
        Me.CylinderLevelColumn2.Size = New System.Drawing.Size(379, 20)
        Me.CylinderLevelColumn2.TabIndex = 451
        '
        'CylinderLevelColumn1
        '
        Me.CylinderLevelColumn1.AutoCompleteDisplayMember = Nothing
        Me.CylinderLevelColumn1.AutoCompleteValueMember = Nothing
        Me.CylinderLevelColumn1.DropDownAnimationEnabled = True
        Me.CylinderLevelColumn1.DropDownSizingMode = CType((Telerik.WinControls.UI.SizingMode.UpDown Or Telerik.WinControls.UI.SizingMode.RightBottom), Telerik.WinControls.UI.SizingMode)
        Me.CylinderLevelColumn1.Location = New System.Drawing.Point(162, 3)
        Me.CylinderLevelColumn1.Name = "CylinderLevelColumn1"
        Me.CylinderLevelColumn1.RootElement.UseDefaultDisabledPaint = True
        Me.CylinderLevelColumn1.Size = New System.Drawing.Size(379, 20)
        Me.CylinderLevelColumn1.TabIndex = 450
        '
        'pgSphere
        '
        Me.pgSphere.AutoScroll = True
        Me.pgSphere.Controls.Add(Me.SphereValueScale)
        Me.pgSphere.Controls.Add(Me.SphereValueColumn)
        Me.pgSphere.Controls.Add(Me.SphereLevelColumn)
        Me.pgSphere.Controls.Add(Me.lSphereValueScale)
        Me.pgSphere.Controls.Add(Me.lSphereLevelColumn)
        Me.pgSphere.Controls.Add(Me.lSphereValueColumn)
        Me.pgSphere.ItemSize = New System.Drawing.SizeF(51.0!, 28.0!)
        Me.pgSphere.Location = New System.Drawing.Point(10, 37)
        Me.pgSphere.Name = "pgSphere"
        Me.pgSphere.Size = New System.Drawing.Size(545, 416)
        Me.pgSphere.Text = "Sphere"
        '
        'SphereValueScale
        '
        Me.SphereValueScale.AutoCompleteDisplayMember = Nothing
        Me.SphereValueScale.AutoCompleteValueMember = Nothing
        Me.SphereValueScale.DropDownAnimationEnabled = True
        Me.SphereValueScale.DropDownSizingMode = CType((Telerik.WinControls.UI.SizingMode.UpDown Or Telerik.WinControls.UI.SizingMode.RightBottom), Telerik.WinControls.UI.SizingMode)
        Me.SphereValueScale.Location = New System.Drawing.Point(162, 57)
        Me.SphereValueScale.Name = "SphereValueScale"
        Me.SphereValueScale.RootElement.UseDefaultDisabledPaint = True
        Me.SphereValueScale.Size = New System.Drawing.Size(379, 20)
        Me.SphereValueScale.TabIndex = 452
        '
        'SphereValueColumn
        '
        Me.SphereValueColumn.AutoCompleteDisplayMember = Nothing
        Me.SphereValueColumn.AutoCompleteValueMember = Nothing
        Me.SphereValueColumn.DropDownAnimationEnabled = True
        Me.SphereValueColumn.DropDownSizingMode = CType((Telerik.WinControls.UI.SizingMode.UpDown Or Telerik.WinControls.UI.SizingMode.RightBottom), Telerik.WinControls.UI.SizingMode)
        Me.SphereValueColumn.Location = New System.Drawing.Point(162, 30)
        Me.SphereValueColumn.Name = "SphereValueColumn"
        Me.SphereValueColumn.RootElement.UseDefaultDisabledPaint = True
        Me.SphereValueColumn.Size = New System.Drawing.Size(379, 20)
        Me.SphereValueColumn.TabIndex = 451
        '
        'SphereLevelColumn
        '
        Me.SphereLevelColumn.AutoCompleteDisplayMember = Nothing
        Me.SphereLevelColumn.AutoCompleteValueMember = Nothing
        Me.SphereLevelColumn.DropDownAnimationEnabled = True
        Me.SphereLevelColumn.DropDownSizingMode = CType((Telerik.WinControls.UI.SizingMode.UpDown Or Telerik.WinControls.UI.SizingMode.RightBottom), Telerik.WinControls.UI.SizingMode)
        Me.SphereLevelColumn.Location = New System.Drawing.Point(162, 3)
        Me.SphereLevelColumn.Name = "SphereLevelColumn"
        Me.SphereLevelColumn.RootElement.UseDefaultDisabledPaint = True
        Me.SphereLevelColumn.Size = New System.Drawing.Size(379, 20)
        Me.SphereLevelColumn.TabIndex = 450
        '
        'pgLog
        '
        Me.pgLog.Controls.Add(Me.WebBrowser)
        Me.pgLog.ItemSize = New System.Drawing.SizeF(35.0!, 28.0!)
        Me.pgLog.Location = New System.Drawing.Point(10, 37)
        Me.pgLog.Name = "pgLog"
        Me.pgLog.Size = New System.Drawing.Size(545, 385)
        Me.pgLog.Text = "Log"
        '
        'WebBrowser
        '
        Me.WebBrowser.Dock = System.Windows.Forms.DockStyle.Fill
        Me.WebBrowser.Location = New System.Drawing.Point(0, 0)
        Me.WebBrowser.MinimumSize = New System.Drawing.Size(20, 20)
        Me.WebBrowser.Name = "WebBrowser"
        Me.WebBrowser.Size = New System.Drawing.Size(545, 385)
        Me.WebBrowser.TabIndex = 1
        '
        'GISId
        '
        Me.GISId.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GISId.AutoCompleteDisplayMember = Nothing
        Me.GISId.AutoCompleteValueMember = Nothing
        Me.GISId.DropDownAnimationEnabled = True
        Me.GISId.DropDownSizingMode = CType((Telerik.WinControls.UI.SizingMode.UpDown Or Telerik.WinControls.UI.SizingMode.RightBottom), Telerik.WinControls.UI.SizingMode)
        Me.GISId.Location = New System.Drawing.Point(174, 15)
        Me.GISId.Name = "GISId"
        Me.GISId.RootElement.UseDefaultDisabledPaint = True
        Me.GISId.Size = New System.Drawing.Size(379, 20)
        Me.GISId.TabIndex = 446
        '
        'GISFormat
        '
        Me.GISFormat.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GISFormat.AutoCompleteDisplayMember = Nothing
        Me.GISFormat.AutoCompleteValueMember = Nothing
        Me.GISFormat.DropDownAnimationEnabled = True
        Me.GISFormat.DropDownSizingMode = CType((Telerik.WinControls.UI.SizingMode.UpDown Or Telerik.WinControls.UI.SizingMode.RightBottom), Telerik.WinControls.UI.SizingMode)
        Me.GISFormat.Location = New System.Drawing.Point(174, 41)
        Me.GISFormat.Name = "GISFormat"
        Me.GISFormat.RootElement.UseDefaultDisabledPaint = True
        Me.GISFormat.Size = New System.Drawing.Size(379, 20)
        Me.GISFormat.TabIndex = 447
        '
        'ShapeType
        '
        Me.ShapeType.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ShapeType.AutoCompleteDisplayMember = Nothing
        Me.ShapeType.AutoCompleteValueMember = Nothing
        Me.ShapeType.DropDownAnimationEnabled = True
        Me.ShapeType.DropDownSizingMode = CType((Telerik.WinControls.UI.SizingMode.UpDown Or Telerik.WinControls.UI.SizingMode.RightBottom), Telerik.WinControls.UI.SizingMode)
        Me.ShapeType.Location = New System.Drawing.Point(174, 68)
        Me.ShapeType.Name = "ShapeType"
        Me.ShapeType.RootElement.UseDefaultDisabledPaint = True
        Me.ShapeType.Size = New System.Drawing.Size(379, 20)
        Me.ShapeType.TabIndex = 448
        '
        'GISFile
        '
        Me.GISFile.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GISFile.Location = New System.Drawing.Point(174, 94)
        Me.GISFile.Name = "GISFile"
        Me.GISFile.RootElement.UseDefaultDisabledPaint = True
        Me.GISFile.Size = New System.Drawing.Size(353, 20)
        Me.GISFile.TabIndex = 461
        '
        'bToggleView
        '
        Me.bToggleView.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.bToggleView.Location = New System.Drawing.Point(515, 198)
        Me.bToggleView.Name = "bToggleView"
        Me.bToggleView.Size = New System.Drawing.Size(38, 24)
        Me.bToggleView.TabIndex = 491
        Me.bToggleView.Text = ">>"
        '
        'bGetGISFile
        '
        Me.bGetGISFile.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.bGetGISFile.Location = New System.Drawing.Point(533, 94)
        Me.bGetGISFile.Name = "bGetGISFile"
        Me.bGetGISFile.Size = New System.Drawing.Size(20, 20)
        Me.bGetGISFile.TabIndex = 492
        Me.bGetGISFile.Text = ". ."
        '
        'Overwrite
        '
        Me.Overwrite.Location = New System.Drawing.Point(174, 198)
        Me.Overwrite.Name = "Overwrite"
        Me.Overwrite.Size = New System.Drawing.Size(15, 15)
        Me.Overwrite.TabIndex = 493
        '
        'bReload
        '
        Me.bReload.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.bReload.Location = New System.Drawing.Point(18, 667)
        Me.bReload.Name = "bReload"
        Me.bReload.Size = New System.Drawing.Size(80, 24)
        Me.bReload.TabIndex = 494
        Me.bReload.Text = "&Reload"
        '
        'bSave
        '
        Me.bSave.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.bSave.Location = New System.Drawing.Point(195, 667)
        Me.bSave.Name = "bSave"
        Me.bSave.Size = New System.Drawing.Size(70, 24)
        Me.bSave.TabIndex = 495
        Me.bSave.Text = "&Save"
        '
        'bExportAll
        '
        Me.bExportAll.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.bExportAll.Location = New System.Drawing.Point(387, 667)
        Me.bExportAll.Name = "bExportAll"
        Me.bExportAll.Size = New System.Drawing.Size(90, 24)
        Me.bExportAll.TabIndex = 497
        Me.bExportAll.Text = "&Export All"
        '
        'bExportSelected
        '
        Me.bExportSelected.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.bExportSelected.Location = New System.Drawing.Point(271, 667)
        Me.bExportSelected.Name = "bExportSelected"
        Me.bExportSelected.Size = New System.Drawing.Size(110, 24)
        Me.bExportSelected.TabIndex = 496
        Me.bExportSelected.Text = "Export Selected"
        '
        'bExit
        '
        Me.bExit.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.bExit.Location = New System.Drawing.Point(483, 667)
        Me.bExit.Name = "bExit"
        Me.bExit.Size = New System.Drawing.Size(70, 24)
        Me.bExit.TabIndex = 498
        Me.bExit.Text = "Exit"
        '
        'OpenFileDialog
        '
        Me.OpenFileDialog.FileName = "OpenFileDialog"
        '
        'MapGroupList
        '
        Me.MapGroupList.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.MapGroupList.AutoCompleteDisplayMember = Nothing
        Me.MapGroupList.AutoCompleteValueMember = Nothing
        Me.MapGroupList.DropDownAnimationEnabled = True
        Me.MapGroupList.DropDownSizingMode = CType((Telerik.WinControls.UI.SizingMode.UpDown Or Telerik.WinControls.UI.SizingMode.RightBottom), Telerik.WinControls.UI.SizingMode)
        Me.MapGroupList.Location = New System.Drawing.Point(174, 172)
        Me.MapGroupList.Name = "MapGroupList"
        Me.MapGroupList.RootElement.UseDefaultDisabledPaint = True
        Me.MapGroupList.Size = New System.Drawing.Size(379, 20)
        Me.MapGroupList.TabIndex = 503
        '
        'lMapGroup
        '
        Me.lMapGroup.AutoSize = True
        Me.lMapGroup.Location = New System.Drawing.Point(15, 173)
        Me.lMapGroup.Name = "lMapGroup"
        Me.lMapGroup.Size = New System.Drawing.Size(69, 13)
        Me.lMapGroup.TabIndex = 502
        Me.lMapGroup.Text = "Map Group:"
        '
        'MapList
        '
        Me.MapList.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.MapList.AutoCompleteDisplayMember = Nothing
        Me.MapList.AutoCompleteValueMember = Nothing
        Me.MapList.DropDownAnimationEnabled = True
        Me.MapList.DropDownSizingMode = CType((Telerik.WinControls.UI.SizingMode.UpDown Or Telerik.WinControls.UI.SizingMode.RightBottom), Telerik.WinControls.UI.SizingMode)
        Me.MapList.Location = New System.Drawing.Point(174, 146)
        Me.MapList.Name = "MapList"
        Me.MapList.RootElement.UseDefaultDisabledPaint = True
        Me.MapList.Size = New System.Drawing.Size(379, 20)
        Me.MapList.TabIndex = 501
        '
        'lMap
        '
        Me.lMap.AutoSize = True
        Me.lMap.Location = New System.Drawing.Point(15, 147)
        Me.lMap.Name = "lMap"
        Me.lMap.Size = New System.Drawing.Size(33, 13)
        Me.lMap.TabIndex = 500
        Me.lMap.Text = "Map:"
        '
        'GISApplication
        '
        Me.GISApplication.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GISApplication.AutoCompleteDisplayMember = Nothing
        Me.GISApplication.AutoCompleteValueMember = Nothing
        Me.GISApplication.DropDownAnimationEnabled = True
        Me.GISApplication.DropDownSizingMode = CType((Telerik.WinControls.UI.SizingMode.UpDown Or Telerik.WinControls.UI.SizingMode.RightBottom), Telerik.WinControls.UI.SizingMode)
        Me.GISApplication.Location = New System.Drawing.Point(174, 120)
        Me.GISApplication.Name = "GISApplication"
        Me.GISApplication.RootElement.UseDefaultDisabledPaint = True
        Me.GISApplication.Size = New System.Drawing.Size(379, 20)
        Me.GISApplication.TabIndex = 505
        '
        'lGISApplication
        '
        Me.lGISApplication.AutoSize = True
        Me.lGISApplication.Location = New System.Drawing.Point(15, 121)
        Me.lGISApplication.Name = "lGISApplication"
        Me.lGISApplication.Size = New System.Drawing.Size(89, 13)
        Me.lGISApplication.TabIndex = 504
        Me.lGISApplication.Text = "GIS Application:"
        '
        'FormGISExporter
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(570, 702)
        Me.Controls.Add(Me.GISApplication)
        Me.Controls.Add(Me.lGISApplication)
        Me.Controls.Add(Me.MapGroupList)
        Me.Controls.Add(Me.lMapGroup)
        Me.Controls.Add(Me.MapList)
        Me.Controls.Add(Me.lMap)
        Me.Controls.Add(Me.bExit)
        Me.Controls.Add(Me.bExportAll)
        Me.Controls.Add(Me.bExportSelected)
        Me.Controls.Add(Me.bSave)
        Me.Controls.Add(Me.bReload)
        Me.Controls.Add(Me.Overwrite)
        Me.Controls.Add(Me.bGetGISFile)
        Me.Controls.Add(Me.bToggleView)
        Me.Controls.Add(Me.GISFile)
        Me.Controls.Add(Me.ShapeType)
        Me.Controls.Add(Me.GISFormat)
        Me.Controls.Add(Me.GISId)
        Me.Controls.Add(Me.RadPageView)
        Me.Controls.Add(Me.lGISDefList)
        Me.Controls.Add(Me.lOverWrite)
        Me.Controls.Add(Me.lGFile)
        Me.Controls.Add(Me.lGISFormat)
        Me.Controls.Add(Me.lShapeType)
        Me.Name = "FormGISExporter"
        Me.RootElement.ApplyShapeToControl = True
        Me.Text = "GISExporter"
        CType(Me.RadPageView, System.ComponentModel.ISupportInitialize).EndInit()
        Me.RadPageView.ResumeLayout(False)
        Me.pgGeneral.ResumeLayout(False)
        Me.pgGeneral.PerformLayout()
        CType(Me.WKTPreference, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.EndTimeColumn, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.StartTimeColumn, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ZScale, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.YScale, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.XScale, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.OutEpsg, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PostalCodeColumn, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ADRColumn, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.WKTColumn, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ZColumn, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.YColumn, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.XColumn, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.InEpsg, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.InProjectionColumn, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pgData.ResumeLayout(False)
        Me.pgData.PerformLayout()
        CType(Me.LabelsInFolder, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.bClearBallonStyle, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.bHTMLPhotoSample, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.bHTMLSample, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.bClearLabel, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.bUpdateDescription, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.BalloonStyle, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Description, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LinkFields, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LabelFields, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DataList, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Table, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Title, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pgStyle.ResumeLayout(False)
        Me.pgStyle.PerformLayout()
        CType(Me.bGetLabelFont, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LabelAllowOverLap, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.EnableOutline, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LabelFont, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LabelPosition, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.OutlineWidth, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LineWidth, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PointSize, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Marker, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.OutlineColor, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LabelFontColor, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PointColor, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.FillColor, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LineColor, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pgCategory.ResumeLayout(False)
        Me.pgCategory.PerformLayout()
        CType(Me.bClearColors, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.bDeleteStyle, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SchemaId, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.bColors, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.CategoryMaxItems, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.bRecalc, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.CategoryType, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.bSaveStyle, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.CategoryColumn, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.bNewStyle, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.CategoriesGrid.MasterTemplate, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.CategoriesGrid, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pgPoint.ResumeLayout(False)
        Me.pgPoint.PerformLayout()
        CType(Me.WKTType, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PointLevel, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PointValueScale, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PointValueColumn, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PointAccuracyAngle, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PointAccuracyDistance, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PointTotalLengthColumn, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PointCFactorColumn, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PointStat2Column, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PointStat1Column, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PointLevelType, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pgLine.ResumeLayout(False)
        Me.pgLine.PerformLayout()
        CType(Me.LineLevel, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LineType, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LineY2Column, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LineX2Column, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LineY1Column, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LineX1Column, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LineLevelType, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pgPolyline.ResumeLayout(False)
        Me.pgPolyline.PerformLayout()
        CType(Me.PolylineLevel, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PolylineValueColumn, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PolylineOffsetColumn2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PolylineOffsetColumn1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PolylineBreakColumn2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PolylineBreakColumn1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PolylineLevelType, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pgCircle.ResumeLayout(False)
        Me.pgCircle.PerformLayout()
        CType(Me.CircleLevel, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.CircleValueScaleHeight, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.CircleValueColumnHeight, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.CircleValueScaleRadius, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.CircleValueColumnRadius, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.CircleLevelType, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pgCylinder.ResumeLayout(False)
        Me.pgCylinder.PerformLayout()
        CType(Me.CylinderValueScale, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.CylinderValueColumn2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.CylinderValueColumn1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.CylinderLevelColumn2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.CylinderLevelColumn1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pgSphere.ResumeLayout(False)
        Me.pgSphere.PerformLayout()
        CType(Me.SphereValueScale, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SphereValueColumn, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SphereLevelColumn, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pgLog.ResumeLayout(False)
        CType(Me.GISId, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GISFormat, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ShapeType, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GISFile, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.bToggleView, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.bGetGISFile, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Overwrite, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.bReload, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.bSave, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.bExportAll, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.bExportSelected, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.bExit, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.MapGroupList, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.MapList, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GISApplication, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
