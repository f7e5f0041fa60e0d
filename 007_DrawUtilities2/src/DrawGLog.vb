' Stores one graphic-log definition as a drGLogs row, loads and saves it through dbTable, and
' renders it as SVG. LoadNew copies the row into properties and then builds one DrawExpr per
' expression property; those evaluators are read against rows of the tables named by LogTable and
' ValueTable in Draw.DSet. Size must run before SVG, because it sets HasData and the primary-value
' range, and SVG stops after adding empty groups when HasData is False. SVG walks the log rows,
' puts each one in a horizontal lane of the parent area, draws its axes, and builds curve, limit
' and fill paths from the matching value rows. Option Compare Text makes the string comparisons
' here, such as ca.Value <> "", case-insensitive.
Option Compare Text
Imports System.Drawing
Imports DBUtilities
Imports Utilities.Strings
Imports Utilities.Lines
Imports DrawUtilities2.Draw
''' <summary>
''' Me.DrawArea and Me.Draw, which LoadNew sets and every other method reads, come from
''' DrawGLogReference.
''' </summary>
Public Class DrawGLog
  Inherits DrawGLogReference
  ''' <summary>
  ''' Display name used in the SVG comment and group titles, paired with CADLayer to compute
  ''' CADLayerC, and given the suffix " Copy" by Copy.
  ''' </summary>
  Public _GLogName As String
  Public Property GLogName As String
    Get
      Return _GLogName
    End Get
    Set(value As String)
      _GLogName = value
    End Set
  End Property
  Public _Sequence As Integer
  Public Property Sequence As Integer
    Get
      Return _Sequence
    End Get
    Set(value As Integer)
      _Sequence = value
    End Set
  End Property
  Public _DesignTitle As DrawTxt
  Public Property DesignTitle As DrawTxt
    Get
      Return _DesignTitle
    End Get
    Set(value As DrawTxt)
      _DesignTitle = value
    End Set
  End Property
  ''' <summary>
  ''' Curve style used for a log when CurveTypeExpr has no value there; only Line and StepLine have
  ''' a case in SVG, so other values add no curve points.
  ''' </summary>
  Public _CurveType As LogCurveType
  Public Property CurveType As LogCurveType
    Get
      Return _CurveType
    End Get
    Set(value As LogCurveType)
      _CurveType = value
    End Set
  End Property
  Public _Caption1 As DrawTxt
  Public Property Caption1 As DrawTxt
    Get
      Return _Caption1
    End Get
    Set(value As DrawTxt)
      _Caption1 = value
    End Set
  End Property
  Public _Caption2 As DrawTxt
  Public Property Caption2 As DrawTxt
    Get
      Return _Caption2
    End Get
    Set(value As DrawTxt)
      _Caption2 = value
    End Set
  End Property
  ''' <summary>
  ''' Name of a table in Draw.DSet; each of its rows is one curve, evaluated by the log-level
  ''' expressions from LogExpr through LimitColorExpr.
  ''' </summary>
  Public _LogTable As String
  Public Property LogTable As String
    Get
      Return _LogTable
    End Get
    Set(value As String)
      _LogTable = value
    End Set
  End Property
  ''' <summary>
  ''' The value of this expression identifies a log: rows without a value are skipped, and its
  ''' column name and value filter ValueTable down to that log's points.
  ''' </summary>
  Public _LogExpr As String
  Public Property LogExpr As String
    Get
      Return _LogExpr
    End Get
    Set(value As String)
      _LogExpr = value
    End Set
  End Property
  Public _CaptionExpr As String
  Public Property CaptionExpr As String
    Get
      Return _CaptionExpr
    End Get
    Set(value As String)
      _CaptionExpr = value
    End Set
  End Property
  Public _CurveTypeExpr As String
  Public Property CurveTypeExpr As String
    Get
      Return _CurveTypeExpr
    End Get
    Set(value As String)
      _CurveTypeExpr = value
    End Set
  End Property
  ''' <summary>
  ''' Its value is the lane number; consecutive logs with the same number share one frame, and a
  ''' change opens a new frame to the right.
  ''' </summary>
  Public _ColumnExpr As String
  Public Property ColumnExpr As String
    Get
      Return _ColumnExpr
    End Get
    Set(value As String)
      _ColumnExpr = value
    End Set
  End Property
  ''' <summary>
  ''' Start and end values give each log's dependent-axis range; a log where either is DBNull is
  ''' skipped and gets no frame.
  ''' </summary>
  Public _StartValueExpr As String
  Public Property StartValueExpr As String
    Get
      Return _StartValueExpr
    End Get
    Set(value As String)
      _StartValueExpr = value
    End Set
  End Property
  Public _EndValueExpr As String
  Public Property EndValueExpr As String
    Get
      Return _EndValueExpr
    End Get
    Set(value As String)
      _EndValueExpr = value
    End Set
  End Property
  ''' <summary>
  ''' When its value is true, the dependent axis is scaled by decades between the start and end
  ''' values.
  ''' </summary>
  Public _LogarithmicScaleExpr As String
  Public Property LogarithmicScaleExpr As String
    Get
      Return _LogarithmicScaleExpr
    End Get
    Set(value As String)
      _LogarithmicScaleExpr = value
    End Set
  End Property
  ''' <summary>
  ''' Threshold on the dependent axis; with a limit type other than None it is drawn as a vertical
  ''' line, and when it is also positive, stretches of the curve above it are filled.
  ''' </summary>
  Public _LimitExpr As String
  Public Property LimitExpr As String
    Get
      Return _LimitExpr
    End Get
    Set(value As String)
      _LimitExpr = value
    End Set
  End Property
  Public _LimitTypeExpr As String
  Public Property LimitTypeExpr As String
    Get
      Return _LimitTypeExpr
    End Get
    Set(value As String)
      _LimitTypeExpr = value
    End Set
  End Property
  ''' <summary>
  ''' When the line, fill and limit color expressions have a value, it is passed to Color.FromArgb
  ''' as one packed 32-bit ARGB integer, replacing the stroke or fill color of the style.
  ''' </summary>
  Public _LineColorExpr As String
  Public Property LineColorExpr As String
    Get
      Return _LineColorExpr
    End Get
    Set(value As String)
      _LineColorExpr = value
    End Set
  End Property
  Public _FillColorExpr As String
  Public Property FillColorExpr As String
    Get
      Return _FillColorExpr
    End Get
    Set(value As String)
      _FillColorExpr = value
    End Set
  End Property
  Public _LimitColorExpr As String
  Public Property LimitColorExpr As String
    Get
      Return _LimitColorExpr
    End Get
    Set(value As String)
      _LimitColorExpr = value
    End Set
  End Property
  ''' <summary>
  ''' Table in Draw.DSet holding the plotted points; SVG selects from it only the rows whose LogExpr
  ''' column equals the current log value.
  ''' </summary>
  Public _ValueTable As String
  Public Property ValueTable As String
    Get
      Return _ValueTable
    End Get
    Set(value As String)
      _ValueTable = value
    End Set
  End Property
  ''' <summary>
  ''' Position along the primary axis; it goes through Val, so text such as "12.5m" becomes 12.5 and
  ''' text that does not start with a number becomes 0.
  ''' </summary>
  Public _PrimaryExpr As String
  Public Property PrimaryExpr As String
    Get
      Return _PrimaryExpr
    End Get
    Set(value As String)
      _PrimaryExpr = value
    End Set
  End Property
  ''' <summary>
  ''' Value plotted across the lane; it goes through Val and then through DataFilter before it is
  ''' drawn.
  ''' </summary>
  Public _ValueExpr As String
  Public Property ValueExpr As String
    Get
      Return _ValueExpr
    End Get
    Set(value As String)
      _ValueExpr = value
    End Set
  End Property
  Public _AverageExpr As String
  Public Property AverageExpr As String
    Get
      Return _AverageExpr
    End Get
    Set(value As String)
      _AverageExpr = value
    End Set
  End Property
  Public _StDevExpr As String
  Public Property StDevExpr As String
    Get
      Return _StDevExpr
    End Get
    Set(value As String)
      _StDevExpr = value
    End Set
  End Property
  ''' <summary>
  ''' Label text for each point, drawn only when DisplayText is set and Text.Align is not None.
  ''' </summary>
  Public _TextExpr As String
  Public Property TextExpr As String
    Get
      Return _TextExpr
    End Get
    Set(value As String)
      _TextExpr = value
    End Set
  End Property
  ''' <summary>
  ''' Keys into Draw.StylesTab; each DrawStyle built from them in SVG also gets its own default
  ''' style string. LoadNew and Save use -999 as the second argument for these ids.
  ''' </summary>
  Public _StyleId As Integer
  Public Property StyleId As Integer
    Get
      Return _StyleId
    End Get
    Set(value As Integer)
      _StyleId = value
    End Set
  End Property
  Public _LimitStyleId As Integer
  Public Property LimitStyleId As Integer
    Get
      Return _LimitStyleId
    End Get
    Set(value As Integer)
      _LimitStyleId = value
    End Set
  End Property
  Public _AverageStyleId As Integer
  Public Property AverageStyleId As Integer
    Get
      Return _AverageStyleId
    End Get
    Set(value As Integer)
      _AverageStyleId = value
    End Set
  End Property
  Public _StDevStyleId As Integer
  Public Property StDevStyleId As Integer
    Get
      Return _StDevStyleId
    End Get
    Set(value As Integer)
      _StDevStyleId = value
    End Set
  End Property
  Public _FrameStyleId As Integer
  Public Property FrameStyleId As Integer
    Get
      Return _FrameStyleId
    End Get
    Set(value As Integer)
      _FrameStyleId = value
    End Set
  End Property
  ''' <summary>
  ''' Width of one lane in drawing units; the dependent-axis range is scaled to fit this width.
  ''' </summary>
  Public _FrameWidth As Single
  Public Property FrameWidth As Single
    Get
      Return _FrameWidth
    End Get
    Set(value As Single)
      _FrameWidth = value
    End Set
  End Property
  ''' <summary>
  ''' Gap left before each new lane, measured from the right edge of the previous lane.
  ''' </summary>
  Public _FrameDistance As Single
  Public Property FrameDistance As Single
    Get
      Return _FrameDistance
    End Get
    Set(value As Single)
      _FrameDistance = value
    End Set
  End Property
  ''' <summary>
  ''' Number of major grid intervals on a linear dependent axis; it divides the value span, so a
  ''' span of 100 with 5 intervals gives a grid interval of 20.
  ''' </summary>
  Public _AxisIntervals As Integer
  Public Property AxisIntervals As Integer
    Get
      Return _AxisIntervals
    End Get
    Set(value As Integer)
      _AxisIntervals = value
    End Set
  End Property
  ''' <summary>
  ''' Copied to DependentAxis.DisplayRightTop, and AxisBottom to DisplayLeftBottom, for every log.
  ''' </summary>
  Public _AxisTop As Boolean
  Public Property AxisTop As Boolean
    Get
      Return _AxisTop
    End Get
    Set(value As Boolean)
      _AxisTop = value
    End Set
  End Property
  Public _AxisBottom As Boolean
  Public Property AxisBottom As Boolean
    Get
      Return _AxisBottom
    End Get
    Set(value As Boolean)
      _AxisBottom = value
    End Set
  End Property
  ''' <summary>
  ''' Axis distance of the first log in a lane; AxisDistance below is added again for each further
  ''' log in the same lane.
  ''' </summary>
  Public _AxisDistanceFrame As Single
  Public Property AxisDistanceFrame As Single
    Get
      Return _AxisDistanceFrame
    End Get
    Set(value As Single)
      _AxisDistanceFrame = value
    End Set
  End Property
  Public _AxisDistance As Single
  Public Property AxisDistance As Single
    Get
      Return _AxisDistance
    End Get
    Set(value As Single)
      _AxisDistance = value
    End Set
  End Property
  Public _AxisAdjustFirstAndLast As Boolean
  Public Property AxisAdjustFirstAndLast As Boolean
    Get
      Return _AxisAdjustFirstAndLast
    End Get
    Set(value As Boolean)
      _AxisAdjustFirstAndLast = value
    End Set
  End Property
  ''' <summary>
  ''' When true, each log gets its own clip path that limits it to the X range of its lane.
  ''' </summary>
  Public _Clip As Boolean
  Public Property Clip As Boolean
    Get
      Return _Clip
    End Get
    Set(value As Boolean)
      _Clip = value
    End Set
  End Property
  ''' <summary>
  ''' Assigned as the dependent axis major grid of each log.
  ''' </summary>
  Public _Grid As DrawGrid
  Public Property Grid As DrawGrid
    Get
      Return _Grid
    End Get
    Set(value As DrawGrid)
      _Grid = value
    End Set
  End Property
  Public _DisplayText As Boolean
  Public Property DisplayText As Boolean
    Get
      Return _DisplayText
    End Get
    Set(value As Boolean)
      _DisplayText = value
    End Set
  End Property
  Public _Text As DrawTxt
  Public Property Text As DrawTxt
    Get
      Return _Text
    End Get
    Set(value As DrawTxt)
      _Text = value
    End Set
  End Property
  ''' <summary>
  ''' Checks each plotted value in SVG; a rejected value whose filter has FilterValueRequired set
  ''' also makes the next accepted point start a new subpath.
  ''' </summary>
  Public _DataFilter As DrawDataFilter
  Public Property DataFilter As DrawDataFilter
    Get
      Return _DataFilter
    End Get
    Set(value As DrawDataFilter)
      _DataFilter = value
    End Set
  End Property
  Public _CADLayer As String
  Public Property CADLayer As String
    Get
      Return _CADLayer
    End Get
    Set(value As String)
      _CADLayer = value
    End Set
  End Property
  ''' <summary>
  ''' When set and Size found no data, SVG returns before adding even the empty groups.
  ''' </summary>
  Public _SkipIfNoData As Boolean
  Public Property SkipIfNoData As Boolean
    Get
      Return _SkipIfNoData
    End Get
    Set(value As Boolean)
      _SkipIfNoData = value
    End Set
  End Property
  ''' <summary>
  ''' Evaluators built at the end of LoadNew from the expression properties of the same kind;
  ''' changing an expression property later has no effect on them until LoadNew runs again. Their
  ''' Value and HasValue are read right after each Read.
  ''' </summary>
  Dim lo As DrawExpr
  Dim ca As DrawExpr
  Dim ct As DrawExpr
  Dim co As DrawExpr
  Dim vs As DrawExpr
  Dim ve As DrawExpr
  Dim lsc As DrawExpr
  Dim li As DrawExpr
  Dim lt As DrawExpr
  Dim lineco As DrawExpr
  Dim fillco As DrawExpr
  Dim limitco As DrawExpr
  Dim p As DrawExpr
  Dim v As DrawExpr
  Dim a As DrawExpr
  Dim st As DrawExpr
  Dim t As DrawExpr
  ''' <summary>
  ''' Current table and row for the loops in Size and SVG; the loops use these fields as control
  ''' variables, so after a loop they hold the last row visited.
  ''' </summary>
  Public LogDataTable As DataTable
  Public LogDataRow As DataRow
  Public ValueDataTable As DataTable
  Public ValueDataRow As DataRow
  ''' <summary>
  ''' Primary-value range set by Size. It starts at ±9e9 so the first numeric value replaces both:
  ''' values 12, 40 and 7 leave PMin 7 and PMax 40. With no values, PMin stays above PMax.
  ''' </summary>
  Public PMin As Double
  Public PMax As Double
  ''' <summary>
  ''' Set by Size when at least one value row has both a primary value and a value; SVG reads it to
  ''' decide whether to draw.
  ''' </summary>
  Public HasData As Boolean = False
  ''' <summary>
  ''' Set when a constructor or LoadNew fails; SVG then returns without drawing anything.
  ''' </summary>
  Public HasError As Boolean = False

  Sub New(ByVal DrawArea As DrawArea, ByVal CRow As DataRow)
    ' Wraps an existing drGLogs row without touching the database.
    LoadNew(DrawArea, CRow)
  End Sub
  Sub New(ByVal DrawArea As DrawArea)
    ' Creates and stores a new drGLogs row for the area, then loads this object from it.
    Dim DTable As dbTable
    Dim GLogs As DataTable
    Dim GLogRow As DataRow
    Dim ErrMessage As String = ""
    Try
      '------------
      Me.DrawArea = DrawArea
      Me.Draw = DrawArea.Draw
      '--------
      DTable = New dbTable(Draw.ConnectDraw, "SELECT * FROM drGLogs WHERE GLogId = {" & GLogId.ToString & "}", "drGLogs", True, False, ErrMessage, Nothing)
      GLogs = DTable.DataTable
      GLogRow = GLogs.NewRow
      '-----
      ' set defaults
      GLogRow("AreaId") = DrawArea.AreaId
      GLogRow("GLogId") = System.Guid.NewGuid
      GLogRow("GLogName") = "New GLog"
      GLogRow("DesignTitle") = "New GLog"
      GLogRow("Visible") = True
      '-------
      GLogs.Rows.Add(GLogRow)
      ' Saved before LoadNew so the row exists in drGLogs; Save, Copy and Delete requery by GLogId
      ' and need to find it.
      DTable.Save(ErrMessage)
      LoadNew(DrawArea, GLogRow)
    Catch ex As Exception
      ' Any failure is shown to the user and flags the object with HasError, which makes SVG
      ' return at once.
      MsgBox(ex.ToString)
      HasError = True
    End Try
  End Sub
  Sub LoadNew(ByVal DrawArea As DrawArea, ByVal GRow As DataRow)
    ' Copies a drGLogs row into the properties, loads references through the DrawingGLogs child
    ' relation, and builds the evaluators last because they take the expression text set just
    ' above.
    Try
      '--------
      Me.DrawArea = DrawArea
      Me.Draw = DrawArea.Draw
      '--------
      GLogId = nz(GRow("GLogId"), System.Guid.Empty)
      Sequence = nz(GRow("Sequence"), -999)
      GLogName = nz(GRow("GLogName"), "")
      '------
      DesignTitle = New DrawTxt(DrawArea, GRow, "DesignTitle", 0)
      '------
      CurveType = nz(GRow("CurveTypeId"), DrawUtilities2.Draw.LogCurveType.Line)
      LogTable = nz(GRow("LogTable"), "")
      LogExpr = nz(GRow("LogExpr"), "")
      CaptionExpr = nz(GRow("CaptionExpr"), "")
      CurveTypeExpr = nz(GRow("CurveTypeExpr"), "")
      ColumnExpr = nz(GRow("ColumnExpr"), "")
      StartValueExpr = nz(GRow("StartValueExpr"), "")
      EndValueExpr = nz(GRow("EndValueExpr"), "")
      LogarithmicScaleExpr = nz(GRow("LogarithmicScaleExpr"), "")
      LimitExpr = nz(GRow("LimitExpr"), "")
      LimitTypeExpr = nz(GRow("LimitTypeExpr"), "")
      LineColorExpr = nz(GRow("LineColorExpr"), "")
      FillColorExpr = nz(GRow("FillColorExpr"), "")
      LimitColorExpr = nz(GRow("LimitColorExpr"), "")
      ValueTable = nz(GRow("ValueTable"), "")
      PrimaryExpr = nz(GRow("PrimaryExpr"), "")
      ValueExpr = nz(GRow("ValueExpr"), "")
      AverageExpr = nz(GRow("AverageExpr"), "")
      StDevExpr = nz(GRow("StDevExpr"), "")
      TextExpr = nz(GRow("TextExpr"), "")
      StyleId = nz(GRow("StyleId"), -999)
      LimitStyleId = nz(GRow("LimitStyleId"), -999)
      AverageStyleId = nz(GRow("AverageStyleId"), -999)
      StDevStyleId = nz(GRow("StDevStyleId"), -999)
      FrameStyleId = nz(GRow("FrameStyleId"), -999)
      FrameWidth = nz(GRow("FrameWidth"), -999)
      FrameDistance = nz(GRow("FrameDistance"), -999)
      AxisIntervals = nz(GRow("AxisIntervals"), -999)
      AxisTop = nz(GRow("AxisTop"), False)
      AxisBottom = nz(GRow("AxisBottom"), False)
      AxisDistanceFrame = nz(GRow("AxisDistanceFrame"), -999)
      AxisDistance = nz(GRow("AxisDistance"), -999)
      AxisAdjustFirstAndLast = nz(GRow("AxisAdjustFirstAndLast"), False)
      Clip = nz(GRow("Clip"), False)
      Grid = New DrawGrid(Me.DrawArea, GRow, "Grid")
      Caption1 = New DrawTxt(DrawArea, GRow, "Caption1", 0)
      Caption2 = New DrawTxt(DrawArea, GRow, "Caption2", 0)
      DisplayText = nz(GRow("DisplayText"), False)
      Text = New DrawTxt(DrawArea, GRow, "Text", 0)
      DataFilter = New DrawDataFilter(GRow)
      CADLayer = nz(GRow("CADLayer"), "")
      ' CADLayerC, not CADLayer, is the layer name passed to every SVG group; GLogName is the
      ' second argument here.
      CADLayerC = nz(CADLayer, GLogName)
      SkipIfNoData = nz(GRow("SkipIfNoData"), False)
      Visible = nz(GRow("Visible"), False)
      Active = nz(GRow("Active"), False)
      '--------
      Dim XRow As DataRow
      ' GetChildRows throws when the row's table has no relation named DrawingGLogs; that lands in
      ' the Catch and sets HasError.
      For Each XRow In GRow.GetChildRows("DrawingGLogs")
        LoadReference(XRow)
      Next
      '------------
      lo = New DrawExpr(Me, "LogExpr_Eval", LogExpr)
      ca = New DrawExpr(Me, "CaptionExpr_Eval", CaptionExpr)
      ct = New DrawExpr(Me, "CurveTypeExpr_Eval", CurveTypeExpr)
      co = New DrawExpr(Me, "ColumnExpr_Eval", ColumnExpr)
      vs = New DrawExpr(Me, "StartValueExpr_Eval", StartValueExpr)
      ve = New DrawExpr(Me, "EndValueExpr_Eval", EndValueExpr)
      lsc = New DrawExpr(Me, "LogarithmicScaleExpr_Eval", LogarithmicScaleExpr)
      li = New DrawExpr(Me, "LimitExpr_Eval", LimitExpr)
      lt = New DrawExpr(Me, "LimitTypeExpr_Eval", LimitTypeExpr)
      lineco = New DrawExpr(Me, "LineColorExpr_Eval", LineColorExpr)
      fillco = New DrawExpr(Me, "FillColorExpr_Eval", FillColorExpr)
      limitco = New DrawExpr(Me, "LimitColorExpr_Eval", LimitColorExpr)
      p = New DrawExpr(Me, "PrimaryExpr_Eval", PrimaryExpr)
      v = New DrawExpr(Me, "ValueExpr_Eval", ValueExpr)
      a = New DrawExpr(Me, "AverageExpr_Eval", AverageExpr)
      st = New DrawExpr(Me, "StDevExpr_Eval", StDevExpr)
      t = New DrawExpr(Me, "TextExpr_Eval", TextExpr)
    Catch ex As Exception
      MsgBox(ex.ToString)
      HasError = True
    End Try
  End Sub
  Sub Save()
    ' Requeries the row by GLogId and writes every property back; sub-objects write their own
    ' columns, and SaveReference runs after the main row is stored.
    Dim DTable As dbTable
    Dim GLogs As DataTable
    Dim GLogRow As DataRow
    Dim ErrMessage As String = ""
    Try
      '-------
      DTable = New dbTable(Draw.ConnectDraw, "Select * from drGLogs where GLogId = {" & GLogId.ToString & "}", "drGLogs", True, False, ErrMessage, Nothing)
      GLogs = DTable.DataTable
      ' If no row matches this GLogId, no columns are written, yet SaveReference still runs.
      For Each GLogRow In GLogs.Rows
        GLogRow("AreaId") = DrawArea.AreaId
        GLogRow("GLogId") = nulv(GLogId, System.Guid.Empty)
        GLogRow("Sequence") = nulv(Sequence, -999)
        GLogRow("GLogName") = nulv(GLogName, "")
        ' DesignTitle, and later Grid, the captions, Text and DataFilter, write their own columns
        ' into this row.
        DesignTitle.Save(GLogRow)
        ' The enum is stored as is; every other numeric column goes through nulv with -999.
        GLogRow("CurveTypeId") = CurveType
        GLogRow("LogTable") = nulv(LogTable, "")
        GLogRow("LogExpr") = nulv(LogExpr, "")
        GLogRow("CaptionExpr") = nulv(CaptionExpr, "")
        GLogRow("CurveTypeExpr") = nulv(CurveTypeExpr, "")
        GLogRow("ColumnExpr") = nulv(ColumnExpr, "")
        GLogRow("StartValueExpr") = nulv(StartValueExpr, "")
        GLogRow("EndValueExpr") = nulv(EndValueExpr, "")
        GLogRow("LogarithmicScaleExpr") = nulv(LogarithmicScaleExpr, "")
        GLogRow("LimitExpr") = nulv(LimitExpr, "")
        GLogRow("LimitTypeExpr") = nulv(LimitTypeExpr, "")
        GLogRow("LineColorExpr") = nulv(LineColorExpr, "")
        GLogRow("FillColorExpr") = nulv(FillColorExpr, "")
        GLogRow("LimitColorExpr") = nulv(LimitColorExpr, "")
        GLogRow("ValueTable") = nulv(ValueTable, "")
        GLogRow("PrimaryExpr") = nulv(PrimaryExpr, "")
        GLogRow("ValueExpr") = nulv(ValueExpr, "")
        GLogRow("AverageExpr") = nulv(AverageExpr, "")
        GLogRow("StDevExpr") = nulv(StDevExpr, "")
        GLogRow("TextExpr") = nulv(TextExpr, "")
        GLogRow("StyleId") = nulv(StyleId, -999)
        GLogRow("LimitStyleId") = nulv(LimitStyleId, -999)
        GLogRow("AverageStyleId") = nulv(AverageStyleId, -999)
        GLogRow("StDevStyleId") = nulv(StDevStyleId, -999)
        GLogRow("FrameStyleId") = nulv(FrameStyleId, -999)
        GLogRow("FrameWidth") = nulv(FrameWidth, -999)
        GLogRow("FrameDistance") = nulv(FrameDistance, -999)
        GLogRow("AxisIntervals") = nulv(AxisIntervals, -999)
        GLogRow("AxisTop") = AxisTop
        GLogRow("AxisBottom") = AxisBottom
        GLogRow("AxisDistanceFrame") = nulv(AxisDistanceFrame, -999)
        GLogRow("AxisDistance") = nulv(AxisDistance, -999)
        GLogRow("AxisAdjustFirstAndLast") = AxisAdjustFirstAndLast
        GLogRow("Clip") = Clip
        Grid.Save(GLogRow)
        Caption1.Save(GLogRow)
        Caption2.Save(GLogRow)
        GLogRow("DisplayText") = DisplayText
        Text.Save(GLogRow)
        DataFilter.Save(GLogRow)
        GLogRow("CADLayer") = nulv(CADLayer, "")
        GLogRow("SkipIfNoData") = SkipIfNoData
        GLogRow("Visible") = Visible
        GLogRow("Active") = Active
      Next
      '-----------
      DTable.Save(ErrMessage)
      '-------
      SaveReference()
    Catch ex As Exception
      ' Errors are only shown here; unlike the constructors, Save does not set HasError.
      MsgBox(ex.ToString)
    End Try
  End Sub
  Function Copy() As DrawGLog
    ' Duplicates the stored row under a new GLogId and returns a new object loaded from it. It
    ' returns Nothing when no row is stored for this GLogId or when any step fails.
    Dim DTable As dbTable
    Dim GLogs As DataTable
    Dim GLogRow0 As DataRow
    Dim GLogRow As DataRow
    Dim ErrMessage As String = ""
    Try
      '-------
      DTable = New dbTable(Draw.ConnectDraw, "Select * from drGLogs where GLogId = {" & GLogId.ToString & "}", "drGLogs", True, False, ErrMessage, Nothing)
      GLogs = DTable.DataTable
      If GLogs.Rows.Count > 0 Then
        GLogRow0 = GLogs.Rows(0)
        GLogRow = GLogs.NewRow
        ' ItemArray copies every column at once, so GLogId must be replaced before the row is
        ' added; otherwise the copy would have the same key.
        GLogRow.ItemArray = GLogRow0.ItemArray
        GLogRow("GLogId") = System.Guid.NewGuid
        ' A name "Gamma" becomes "Gamma Copy", and DesignTitle is set to that new name as well.
        GLogRow("GLogName") = nz(GLogRow("GLogName"), "") + " Copy"
        GLogRow("DesignTitle") = GLogRow("GLogName")
        GLogs.Rows.Add(GLogRow)
        DTable.Save(ErrMessage)
        Return New DrawGLog(DrawArea, GLogRow)
      Else
        Return Nothing
      End If
      '-----------
    Catch ex As Exception
      MsgBox(ex.ToString)
      Return Nothing
    End Try
  End Function
  Sub Delete()
    ' Marks every row with this GLogId as deleted and lets dbTable.Save store the deletion; the
    ' object's properties stay as they were.
    Dim DTable As dbTable
    Dim GLogs As DataTable
    Dim GLogRow As DataRow
    Dim ErrMessage As String = ""
    Try
      '-------
      DTable = New dbTable(Draw.ConnectDraw, "Select * from drGLogs where GLogId = {" & GLogId.ToString & "}", "drGLogs", True, False, ErrMessage, Nothing)
      GLogs = DTable.DataTable
      For Each GLogRow In GLogs.Rows
        GLogRow.Delete()
      Next
      DTable.Save(ErrMessage)
    Catch ex As Exception
      MsgBox(ex.ToString)
    End Try
  End Sub
  '------------------------------------------------------------
  Function OutDataTable() As DataTable
    Dim OutTable As New DataTable
    Dim DRow As DataRow
    Try
      Return OutTable
    Catch ex As Exception
      MsgBox(ex.Message)
      Return Nothing
    End Try
  End Function
  '---------------------------------------------
  Sub Size()
    ' Pre-pass that must run before SVG: it clears HasData, resets PMin and PMax, then scans the
    ' log and value tables to set them again.
    Try
      '----------
      HasData = False
      PMin = 9000000000.0
      PMax = -9000000000.0
      '----------
      LogDataTable = Draw.DSet.Tables(LogTable)
      ValueDataTable = Draw.DSet.Tables(ValueTable)
      If IsNothing(LogDataTable) Then
        Exit Sub
      End If
      '--------------------------------------------------------------
      For Each LogDataRow In LogDataTable.Rows
        '----------------
        ' read log expression
        If lo.Read(LogDataRow, False) = False Then
          Exit Sub
        End If
        If lo.HasValue = False Then
          Continue For
        End If
        '----------------
        For Each ValueDataRow In ValueDataTable.Select("")
          '----------------------------
          ' PrimaryExpr
          If p.Read(ValueDataRow, True) = False Then
            Exit Sub
          End If
          If p.HasValue = False Then
            Continue For
          End If
          ' Val makes the primary value numeric before the range checks below.
          p.Value = Val(p.Value)
          '----------------------------
          ' ValueExpr
          If v.Read(ValueDataRow, True) = False Then
            Exit Sub
          End If
          If v.HasValue = False Then
            Continue For
          End If
          '---------------------
          HasData = True
          If p.HasValue Then
            p.Value = Val(p.Value)
            ' Both bounds also need p.IsNumeric, so a row whose primary value is not numeric sets
            ' HasData but does not change the range.
            If p.Value < PMin And p.IsNumeric Then
              PMin = p.Value
            End If
            If p.Value > PMax And p.IsNumeric Then
              PMax = p.Value
            End If
          End If
        Next
      Next
    Catch ex As Exception
      MsgBox(ex.ToString)
    End Try
  End Sub
  Public CADLayerC As String = ""
  Public PrimaryAxis As DrawAxis
  Public DependentAxis As DrawAxis
  '------------------------------------------------------------
  Sub SVG(ByRef pElement As Xml.XmlElement, ByRef psElement As Xml.XmlElement)
    ' Renders the log into two groups: Element under pElement receives static parts such as frames
    ' and axes, and sElement under psElement receives the curve, fill, limit and labels. Each
    ' drawn log row gets a child group in each.
    Dim Element As Xml.XmlElement
    Dim sElement As Xml.XmlElement
    Dim ITElement As Xml.XmlElement
    Dim SITElement As Xml.XmlElement
    Dim ClipString As String = ""
    ' True means the next curve point begins a new subpath with M; False means it continues with
    ' L.
    Dim W As Boolean = True
    Dim FirstValue As Boolean = False
    ' Previous plotted point; it is the start of the step and the crossing segment, and a new
    ' point within 0.01 of it is dropped.
    Dim LastS1 As PointF
    Dim s2 As PointF
    Dim pText As PointF
    Dim pA As PointF
    Dim pB As PointF
    '---------------
    Dim x2ll As PointF ' start of limit line segment
    Dim x2uu As PointF ' end of limit line segment
    '---------------
    Dim sText As String = ""
    Dim MidText As New DrawTxtBox
    Dim LineType As LogCurveType
    Dim LimitType As LogLimitType
    Dim n As Integer = 0
    Dim n1 As Integer = 0
    Dim CurveLine As String = ""
    Dim LimitLine As String = ""
    Dim AreaLine As String = ""
    Dim AreaVisible As Boolean = False
    ' Point where the fill polygon meets the limit line.
    Dim x2uux As Single
    Dim x2uuy As Single
    Dim yPrimary As Single = 0
    ' X bounds of the current lane, despite their names; both start at the parent's inner left
    ' edge, so the first lane begins one FrameDistance to the right of it.
    Dim yLeft As Single
    Dim yRight As Single
    ' Axis distance for the current log; it grows inside a lane and resets on a new lane.
    Dim FrameYOffset As Single = 0
    '------------
    Try
      ' Logs that failed to load or are not Active add nothing to the document.
      If HasError = True Then Exit Sub
      If Active = False Then Exit Sub
      '-------
      If SkipIfNoData = True And HasData = False Then Exit Sub
      '--------------------
      yLeft = Me.DrawArea.InnerBoundary.p1.X
      yRight = yLeft
      '---------
      AddComment(Draw.Doc, pElement, "GLog: " + GLogName)
      ' Group ids are the first eight characters of the GLogId text plus "Static" or "Scaled".
      Element = NewG(Draw.Doc, pElement, Mid(GLogId.ToString, 1, 8) + "Static", GLogName, "", "", CADLayerC, "", "")
      sElement = NewG(Draw.Doc, psElement, Mid(GLogId.ToString, 1, 8) + "Scaled", GLogName, "", "", CADLayerC, "", ClipString)
      ' A hidden log still gets all its content; only the visibility attribute differs.
      If Visible = False Then
        Element.SetAttribute("visibility", "hidden")
        sElement.SetAttribute("visibility", "hidden")
      End If
      ' Without SkipIfNoData, a log with no data leaves its two empty groups in the document.
      If HasData = False Then
        Exit Sub
      End If
      '--------------------------------------------------------------
      PrimaryAxis = Me.DrawArea.PrimaryAxis
      LogDataTable = Draw.DSet.Tables(LogTable)
      If IsNothing(LogDataTable) Then
        Exit Sub
      End If
      '--------------------------------------------------------------
      pB.X = -9999
      pB.Y = -9999
      yPrimary = Me.DrawArea.InnerBoundary.p1.Y
      '--------------------------------------------------------------
      Dim pFirst As Integer = 0
      For Each LogDataRow In LogDataTable.Rows
        '----------------
        ' read log expression
        If lo.Read(LogDataRow, True) = False Then
          Exit Sub
        End If
        If lo.HasValue = False Then
          GoTo NextA
        End If
        '----------------
        ' read values for this log.
        If ca.Read(LogDataRow, True) = False Then
          Exit Sub
        End If
        If ct.Read(LogDataRow, True) = False Then
          Exit Sub
        End If
        If co.Read(LogDataRow, True) = False Then
          Exit Sub
        End If
        If vs.Read(LogDataRow, True) = False Then
          Exit Sub
        End If
        If ve.Read(LogDataRow, True) = False Then
          Exit Sub
        End If
        '------
        If lsc.Read(LogDataRow, True) = False Then
          Exit Sub
        End If
        If li.Read(LogDataRow, True) = False Then
          Exit Sub
        End If
        If lt.Read(LogDataRow, True) = False Then
          Exit Sub
        End If
        If lineco.Read(LogDataRow, True) = False Then
          Exit Sub
        End If
        If fillco.Read(LogDataRow, True) = False Then
          Exit Sub
        End If
        If limitco.Read(LogDataRow, True) = False Then
          Exit Sub
        End If
        '--------------
        If IsDBNull(vs.Value) Or IsDBNull(ve.Value) Then
          GoTo NextA
        End If
        '----------------------------
        n1 += 1
        '------
        Dim DrawArea As New DrawArea(Draw)
        '-------------
        ' offset if new sequence
        Dim n11 As Integer = nz(co.Value, 1)
        If n11 <> pFirst Then
          yLeft = yRight + FrameDistance
          yRight = yLeft + FrameWidth
        End If
        '--------------------
        ' fix up area
        DrawArea.OuterBoundary = Me.DrawArea.InnerBoundary
        '----------
        ' fix boundary
        DrawArea.OuterBoundary.StyleId = FrameStyleId
        DrawArea.OuterBoundary.DrawStyle = New DrawStyle(Draw.StylesTab, FrameStyleId)
        DrawArea.OuterBoundary.p1.X = yLeft
        DrawArea.OuterBoundary.p2.X = yRight
        DrawArea.InnerBoundary = DrawArea.OuterBoundary
        DrawArea.TextBoundary = DrawArea.OuterBoundary
        DrawArea.PrimaryAxisDirection = Me.DrawArea.PrimaryAxisDirection
        '--------------
        ' setup clip path
        Dim ClipId As String
        ' Each clipped log gets a random id and a rectangle over its lane's X range and -3000 to
        ' +3000 in Y; ClipString then applies to the scaled groups added after it.
        If Clip Then
          ClipId = "Clip" + Mid(System.Guid.NewGuid.ToString, 1, 8)
          Draw.NewClipPath(Draw.Doc, Draw.ClipElement, ClipId, DrawArea.AreaName,
                         PathRect(DrawArea.InnerBoundary.p1.X, -3000, DrawArea.InnerBoundary.p2.X, +3000))
          ClipString = "clip-path:url(#" + ClipId + ")"
        End If
        '--------------
        ' add elements
        ITElement = NewG(Draw.Doc, Element, Mid(lo.Value.ToString, 1, 8), ca.Value, "", "", CADLayerC, "", "")
        SITElement = NewG(Draw.Doc, sElement, Mid(lo.Value.ToString, 1, 8), ca.Value, "", "", CADLayerC, "", ClipString)
        '--------------
        ' frame
        If n11 <> pFirst Then
          NewRect(Draw.Doc, ITElement, Mid(lo.Value.ToString, 1, 8) & "Boundary",
                           "Boundary", "", DrawArea.OuterBoundary)
        End If
        '--------------------------------------------------------------
        '----------------
        ' unpack data
        LineType = nz(ct.Value, CurveType)
        '--------------
        ' setup style
        Dim LineStyle As DrawStyle = New DrawStyle(Draw.StylesTab, StyleId, "", "stroke:black;stroke-width:0.1;fill:none")
        If lineco.HasValue Then LineStyle.SetStrokeColor(System.Drawing.Color.FromArgb(lineco.Value))
        Dim FillStyle As DrawStyle = New DrawStyle("stroke:black;stroke-width:0.1;fill:red")
        If fillco.HasValue Then FillStyle.SetFillColor(System.Drawing.Color.FromArgb(fillco.Value))
        Dim LimitStyle As DrawStyle = New DrawStyle(Draw.StylesTab, LimitStyleId, "", "stroke:red;stroke-width:0.3;fill:none")
        If limitco.HasValue Then LimitStyle.SetStrokeColor(System.Drawing.Color.FromArgb(limitco.Value))
        '--------------
        PrimaryAxis = New DrawAxis(DrawArea)
        PrimaryAxis.Align(Me.DrawArea.PrimaryAxis)
        PrimaryAxis.MajorGrid.Display = True
        PrimaryAxis.MajorGrid.DisplayGridlines = True
        PrimaryAxis.MajorGrid.StyleId = FrameStyleId
        PrimaryAxis.SVG(Element, SITElement)
        DependentAxis = New DrawAxis(DrawArea)
        DependentAxis.MajorGrid = Grid
        DependentAxis.StartValue = nz(vs.Value, 0)
        DependentAxis.EndValue = nz(ve.Value, 100)
        DependentAxis.LogarithmicScale = nz(lsc.Value, False)
        ' Log scale example: start 1 and end 1000 give d = 3 decades, so a 30-wide lane gets 10
        ' units per decade.
        If DependentAxis.LogarithmicScale Then
          Dim d As Double = Math.Abs(Math.Log10(DependentAxis.EndValue) - Math.Log10(DependentAxis.StartValue))
          DependentAxis.Scale = FrameWidth / d
          DependentAxis.MajorGrid.Interval = 10
        Else
          ' Linear example: start 0 and end 100 in a 30-wide lane give a scale of 0.3. When start
          ' equals end, the scale is 1 and the grid interval stays as it was.
          If Math.Abs(ve.Value - vs.Value) > 0 Then
            DependentAxis.Scale = FrameWidth / (ve.Value - vs.Value)
            DependentAxis.MajorGrid.Interval = Math.Abs(ve.Value - vs.Value) / AxisIntervals
          Else
            DependentAxis.Scale = 1
          End If
        End If
        DependentAxis.AdjustFirstAndLast = AxisAdjustFirstAndLast
        ' With AxisDistanceFrame 5 and AxisDistance 8, the logs in one lane get axis distances 5,
        ' 13 and 21.
        If n11 = pFirst Then
          FrameYOffset += AxisDistance
        Else
          FrameYOffset = AxisDistanceFrame
        End If
        DependentAxis.DisplayRightTop = AxisTop
        DependentAxis.DisplayLeftBottom = AxisBottom
        DependentAxis.Distance = FrameYOffset
        ' A non-empty caption with an anchored Caption1 becomes the axis title and adds a 15-unit
        ' legend line in the curve style.
        If ca.Value <> "" AndAlso Caption1.Anchor <> Draw.Anchor.None Then
          DependentAxis.Title1 = Caption1.Clone
          DependentAxis.Title1.Text0 = DependentAxis.Title1.TextFormat(ca.Value)
          DependentAxis.DisplayLegendLine = True
          DependentAxis.LegendLineDistance = Caption1.p.Y
          DependentAxis.LegendLineLength = 15
          DependentAxis.LegendLineStyle = LineStyle.Style
        End If
        ' When both captions are anchored, the legend line distance and style set for Caption2
        ' replace those set for Caption1.
        If ca.Value <> "" AndAlso Caption2.Anchor <> Draw.Anchor.None Then
          DependentAxis.Title2 = Caption2.Clone
          DependentAxis.Title2.Text0 = DependentAxis.Title2.TextFormat(ca.Value)
          DependentAxis.DisplayLegendLine = True
          DependentAxis.LegendLineDistance = Caption2.p.Y
          DependentAxis.LegendLineLength = 15
          DependentAxis.LegendLineStyle = LineStyle.Style
        End If
        DependentAxis.MajorGrid.StyleId = FrameStyleId
        DependentAxis.SVG(Element, Element)
        '------------------------------------------------
        ' points
        CurveLine = ""
        LimitLine = ""
        AreaLine = ""
        AreaVisible = False
        W = True
        ' limit
        LimitType = nz(lt.Value, LogLimitType.None)
        If li.HasValue AndAlso LimitType <> LogLimitType.None Then
          x2ll.X = DependentAxis.ScaleValue(li.Value) + yLeft
          x2ll.Y = PrimaryAxis.ScaleValue(CSng(Me.DrawArea.PMin))
          x2uu.X = x2ll.X
          x2uu.Y = PrimaryAxis.ScaleValue(CSng(Me.DrawArea.PMax))
          PathAppend(LimitLine, "M", x2ll)
          PathAppend(LimitLine, "L", x2uu)
        End If
        '------------------------------------------------
        For Each ValueDataRow In ValueDataTable.Select(lo.ColumnName + " = '" + lo.Value.ToString.Replace("'", "''") + "'")
          '----------------------------
          ' PrimaryExpr
          If p.Read(ValueDataRow, True) = False Then
            Exit Sub
          End If
          If p.HasValue = False Then
            Continue For
          End If
          p.Value = Val(p.Value)
          '----------------------------
          ' ValueExpr
          If v.Read(ValueDataRow, True) = False Then
            Exit Sub
          End If
          If v.HasValue = False Then
            Continue For
          End If
          v.Value = Val(v.Value)
          '---------------------
          If Not DataFilter.IsValid(v.Value) Then
            If DataFilter.FilterValueRequired = True Then W = True
            Continue For
          End If
          '----------------------------
          If a.Read(ValueDataRow, True) = False Then
            Exit Sub
          End If
          If st.Read(ValueDataRow, True) = False Then
            Exit Sub
          End If
          If t.Read(ValueDataRow, False) = False Then
            Exit Sub
          End If
          '----------------------------
          n += 1
          ' calculate points
          Select Case LineType
            Case LogCurveType.Line
              ' Y comes from the parent's primary axis after subtracting OffsetValue; X is the
              ' value scaled on the lane's dependent axis plus the lane's left edge.
              s2.Y = Me.DrawArea.PrimaryAxis.ScaleValue(p.Value - Me.DrawArea.OffsetValue)
              s2.X = DependentAxis.ScaleValue(v.Value) + yLeft
              ' The drop happens before W and LastS1 are updated, so the next point is compared
              ' with the last point that was kept.
              If Math.Abs(s2.X - LastS1.X) < 0.01 And Math.Abs(s2.Y - LastS1.Y) < 0.01 Then Continue For
              If W = True Then
                PathAppend(CurveLine, "M", s2)
              Else
                PathAppend(CurveLine, "L", s2)
              End If
              ' Filling needs a positive limit. Entering the region above it starts the polygon on
              ' the limit line, at the crossing point or at the current Y when a subpath starts;
              ' leaving closes it at the crossing. With limit 50 and values 40 then 60, the fill
              ' starts where that segment crosses 50.
              If Me.li.HasValue AndAlso li.Value > 0 AndAlso LimitType <> LogLimitType.None Then
                If v.Value > li.Value Then
                  If AreaVisible = False Then
                    If W Then
                      x2uux = x2ll.X
                      x2uuy = s2.Y
                    Else
                      ' LCross gets the previous segment, the limit line and x2uux and x2uuy,
                      ' which are then used as the crossing point.
                      LCross(LastS1.X, LastS1.Y, s2.X, s2.Y,
                          x2ll.X, x2ll.Y, x2uu.X, x2uu.Y,
                          x2uux, x2uuy)
                    End If
                    PathAppend(AreaLine, "M", x2uux, x2uuy)
                    AreaVisible = True
                  End If
                  PathAppend(AreaLine, "L", s2)
                Else
                  If AreaVisible Then
                    LCross(LastS1.X, LastS1.Y, s2.X, s2.Y,
                           x2ll.X, x2ll.Y, x2uu.X, x2uu.Y,
                           x2uux, x2uuy)
                    PathAppend(AreaLine, "L", x2uux, x2uuy)
                    AreaVisible = False
                  End If
                End If
              End If
              sText = ""
              ' Labels are placed at the point offset by Text.p and rotated by Text.Angle; an
              ' empty formatted text draws nothing.
              If DisplayText Then
                If (t.HasValue Or Text.HasText) And Text.Align <> Draw.Align.None Then
                  sText = Text.TextFormat2(nz(t.Value, ""), v.Value, ValueDataRow)
                  If sText <> "" Then
                    pText = PointsAdd(s2, Text.p)
                    NewText(Draw.Doc, SITElement, Transform(pText, Text.Angle), sText, Text.DrawStyle.Style)
                  End If
                End If
              End If
            Case LogCurveType.StepLine
              ' Each value is held until the next primary position: from previous point (20,100)
              ' to new point (35,110), the path runs to (20,110) and then to (35,110).
              s2.Y = Me.DrawArea.PrimaryAxis.ScaleValue(p.Value - Me.DrawArea.OffsetValue)
              s2.X = DependentAxis.ScaleValue(v.Value) + yLeft
              If Math.Abs(s2.X - LastS1.X) < 0.01 And Math.Abs(s2.Y - LastS1.Y) < 0.01 Then Continue For
              If W = True Then
                PathAppend(CurveLine, "M", s2)
              Else
                pA.X = LastS1.X
                pA.Y = s2.Y
                PathAppend(CurveLine, "L", pA)
                PathAppend(CurveLine, "L", s2)
              End If
              If li.HasValue AndAlso li.Value > 0 AndAlso LimitType <> LogLimitType.None Then
                If v.Value > li.Value Then
                  ' While filling, the fill follows the same two step segments as the curve.
                  If AreaVisible Then
                    PathAppend(AreaLine, "L", pA)
                    PathAppend(AreaLine, "L", s2)
                  Else
                    If W Then
                      x2uux = x2ll.X
                      x2uuy = s2.Y
                      PathAppend(AreaLine, "M", x2uux, x2uuy)
                      PathAppend(AreaLine, "L", s2)
                    Else
                      x2uux = x2ll.X
                      x2uuy = s2.Y
                      PathAppend(AreaLine, "M", x2uux, x2uuy)
                      PathAppend(AreaLine, "L", s2)
                    End If
                    AreaVisible = True
                  End If
                Else
                  ' Leaving the region above the limit runs the fill along the previous X to the
                  ' new Y and then across to the limit line at that Y.
                  If AreaVisible Then
                    x2uux = LastS1.X : x2uuy = s2.Y
                    PathAppend(AreaLine, "L", x2uux, x2uuy)
                    x2uux = x2ll.X : x2uuy = s2.Y
                    PathAppend(AreaLine, "L", x2uux, x2uuy)
                    AreaVisible = False
                  End If
                End If
              End If
              sText = ""
              If DisplayText Then
                If (t.HasValue Or Text.HasText) And Text.Align <> Draw.Align.None Then
                  sText = Text.TextFormat2(nz(t.Value, ""), v.Value, ValueDataRow)
                  If sText <> "" Then
                    pText = PointsAdd(s2, Text.p)
                    NewText(Draw.Doc, SITElement, Transform(pText, Text.Angle), sText, Text.DrawStyle.Style)
                  End If
                End If
              End If
          End Select
          ' Besides this line, W becomes True again at the start of each log and after a rejected
          ' value whose filter requires a value.
          If v.HasValue Then W = False Else W = True
          LastS1 = s2
          FirstValue = True
        Next
        ' A fill still open after the last point is closed by a segment back to the limit line at
        ' the last Y.
        If Me.li.HasValue AndAlso li.Value > 0 Then
          If AreaVisible Then
            PathAppend(AreaLine, "L", x2ll.X, s2.Y)
          End If
        End If
        ' Paths are added as fill, then limit, then curve; SVG paints in document order, so the
        ' curve lies on top.
        NewPath(Draw.Doc, SITElement, AreaLine, FillStyle.Style)
        NewPath(Draw.Doc, SITElement, LimitLine, LimitStyle.Style)
        NewPath(Draw.Doc, SITElement, CurveLine, LineStyle.Style)
        CurveLine = ""
        '----------------------------------------------------------
NextA:
        ' The next log compares its column number with this one to decide whether it opens a new
        ' lane.
        pFirst = n11
      Next
      '--------------------------------------------------------------
    Catch ex As Exception
      ' Only the message is shown here, while the other methods show the full exception text.
      MsgBox(ex.Message)
    End Try
  End Sub
End Class
