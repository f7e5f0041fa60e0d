' Loads one curve definition from a drCurves configuration row, keeps it as properties, and writes
' it back, copies it or deletes it. Size scans the curve's data rows and records the primary and
' dependent value ranges and whether any row is drawable. SVG walks the same rows again and emits
' SVG paths, markers, bubbles and labels for the chosen CurveType. WKTParse turns geometry text
' into point and ring arrays. LoadNew must finish first, because it creates the expression objects
' that every later method reads through the shared DataRow field. Option Compare Text makes every
' =, <> and InStr string test in this class case-insensitive, which the "Auto", "Polygon" and
' class-value comparisons depend on.
Option Compare Text

Imports System.Drawing
Imports System.Xml
Imports DBUtilities
Imports Utilities

''' <summary>
''' A curve inside a DrawArea. It is built either from an existing configuration row or as a new
''' database row. Reference rows are read by LoadReference and written by SaveReference, both
''' inherited from DrawCurveReference.
''' </summary>
Public Class DrawCurve
	Inherits DrawCurveReference
	''' <summary>
	''' A pending minimum or maximum label collected while DisplayExtremeTextOnly is on. tp is where
	''' it would be drawn, v is the dependent value used to pick the most extreme candidate, and
	''' Text is the already formatted label.
	''' </summary>
	Public Structure ExtremeTextDef
		Dim tp As PointF
		Dim v As Double
		Dim Text As String
	End Structure

	''' <summary>
	''' Each of the following properties is filled from the same-named column in LoadNew and written
	''' back in Save. DrawTxt, DrawSym, DrawAxis, DrawValues, DrawDataFilter and DrawForm members
	''' load and save their own columns from the same row.
	''' </summary>
	Public Property CurveName As String
	Public Property Sequence As Integer
	Public Property DesignTitle As DrawTxt
	''' <summary>
	''' Selects the branch taken in Size and the Select Case in SVG. LoadNew defaults it to 1 when
	''' the column is null.
	''' </summary>
	Public Property CurveType As Draw.CurveType
	''' <summary>
	''' Name of a table in Draw.DSet. Values.Text, when not empty, takes its place in Size and
	''' OutDataTable.
	''' </summary>
	Public Property Table As String
	''' <summary>
	''' A DataTable.Select filter expression applied to the data rows in Size, SVG and OutDataTable.
	''' An empty filter selects all rows.
	''' </summary>
	Public Property Filter As String
	Public Property Values As DrawValues
	''' <summary>
	''' The expression strings below are compiled into the private DrawExpr fields at the end of
	''' LoadNew. Changing one of these properties later has no effect on drawing until LoadNew runs
	''' again.
	''' </summary>
	Public Property PrimaryExpr As String
	Public Property StepExpr As String
	Public Property DependentExpr1 As String
	Public Property DependentExpr2 As String
	Public Property DependentExpr3 As String
	Public Property DependentExpr4 As String
	Public Property ValueExpr As String
	Public Property WKTExpr As String
	Public Property TextExpr1 As String
	Public Property TextExpr2 As String
	Public Property TextExpr3 As String
	Public Property TextExpr4 As String
	Public Property TextExpr5 As String
	Public Property TextExpr6 As String
	Public Property ColorExpr As String
	Public Property MarkerExpr As String
	Public Property ClassExpr As String
	Public Property ClassId As Guid
	Public Property IgnoreSize As Boolean
	Public Property StyleId As Integer
	Public Property DisplayBubble As Boolean
	Public Property BubbleScaleType As Draw.BubbleScaleType
	''' <summary>
	''' Multiplier or fixed radius for the bubble circles in SVG. The value must be above zero for
	''' any bubble to be drawn.
	''' </summary>
	Public Property BubbleScale As Double
	Public Property BubbleStyleId As Integer
	Public Property DisplayMarker As Boolean
	Public Property Marker As DrawSym
	Public Property DisplayMinMarker As Boolean
	Public Property MinMarker As DrawSym
	Public Property DisplayMaxMarker As Boolean
	Public Property MaxMarker As DrawSym
	''' <summary>
	''' When True, labels are passed to DrawArea.AddDrawTxt and marker boxes to DrawArea.AddExtent
	''' instead of being written straight into the SVG.
	''' </summary>
	Public Property SaveExtents As Boolean
	''' <summary>
	''' Width and height of the box registered with DrawArea.AddExtent around each marker. The
	''' LoadNew default is 1.6.
	''' </summary>
	Public Property ExtentWidth As Single
	Public Property ExtentHeight As Single
	Public Property Caption1 As DrawTxt
	Public Property Caption2 As DrawTxt
	Public Property DisplayCurveCaption As Boolean
	Public Property CurveCaption As DrawTxt
	Public Property DisplayText As Boolean
	Public Property Text1 As DrawTxt
	Public Property Text2 As DrawTxt
	Public Property Text3 As DrawTxt
	Public Property Text4 As DrawTxt
	Public Property Text5 As DrawTxt
	Public Property Text6 As DrawTxt
	Public Property DisplayMinText As Boolean
	Public Property MinText As DrawTxt
	Public Property DisplayMaxText As Boolean
	Public Property MaxText As DrawTxt
	''' <summary>
	''' Together with Clip, collects out-of-range min/max labels and emits only the most extreme one
	''' per excursion instead of one label per row.
	''' </summary>
	Public Property DisplayExtremeTextOnly As Boolean
	''' <summary>
	''' When True, every Line/Scatter/ScatterLine point gets a DrawTxtBox in DrawArea.DrawTxtBoxes,
	''' and its texts go into that box rather than into the SVG.
	''' </summary>
	Public Property DisplayTextBoxes As Boolean
	Public Property TextBoxFixedWidth As Boolean
	Public Property TextBoxWidth As Single
	Public Property TextBoxFixedHeight As Boolean
	Public Property TextBoxHeight As Single
	Public Property TextBoxDistance As Single
	Public Property DataFilter As DrawDataFilter
	''' <summary>
	''' Enables the area clip path on the scaled group and the min/max clamping and labelling of
	''' out-of-range dependent values.
	''' </summary>
	Public Property Clip As Boolean
	''' <summary>
	''' True makes the curve share the DrawArea's primary axis. False makes it use its own
	''' CurvePrimaryAxis child row. The same pattern holds for the other three axes.
	''' </summary>
	Public Property UsePrimaryAreaAxis As Boolean
	Public Property DisplayPrimaryAxis As Boolean
	Public Property PrimaryAxis As DrawAxis
	Public Property UsePrimaryAreaAxis2 As Boolean
	Public Property DisplayPrimaryAxis2 As Boolean
	Public Property PrimaryAxis2 As DrawAxis
	Public Property UseDependentAreaAxis As Boolean
	Public Property DisplayDependentAxis As Boolean
	Public Property DependentAxis As DrawAxis
	Public Property UseDependentAreaAxis2 As Boolean
	Public Property DisplayDependentAxis2 As Boolean
	Public Property DependentAxis2 As DrawAxis
	Public Property PrimaryValues As String
	Public Property DependentValues As String
	Public Property FormData As DrawForm
	Public Property Hyperlink As String
	Public Property Tooltip As String
	Public Property CADLayer As String
	''' <summary>
	''' When True and Size found nothing drawable, SVG returns before creating any group, so no
	''' caption or axis appears either.
	''' </summary>
	Public Property SkipIfNoData As Boolean

	''' <summary>
	''' Cache of symbol definitions looked up from numeric MarkerExpr values. Each number is
	''' resolved with DrawSymbolDef once and added to the document's symbol defs once.
	''' </summary>
	Public DRawSymbolDefs As New List(Of DrawSymbolDef)

	''' <summary>
	''' Compiled expressions, one per expression property. Each Read call evaluates against the
	''' current DataRow and leaves Value, HasValue and IsNumeric for the code that follows. A False
	''' return from Read aborts the whole scan or render.
	''' </summary>
	Private p As DrawExpr
	Private sp As DrawExpr
	Private d1 As DrawExpr
	Private d2 As DrawExpr
	Private d3 As DrawExpr
	Private d4 As DrawExpr
	''' <summary>
	''' Bubble size expression used in SVG.
	''' </summary>
	Private v As DrawExpr
	''' <summary>
	''' Geometry text expression, parsed with WKTParse for WKT curves.
	''' </summary>
	Private w As DrawExpr
	Private t1 As DrawExpr
	Private t2 As DrawExpr
	Private t3 As DrawExpr
	Private t4 As DrawExpr
	Private t5 As DrawExpr
	Private t6 As DrawExpr
	''' <summary>
	''' Colour expression. It is read as an ARGB integer through Color.FromArgb, except where noted.
	''' </summary>
	Private c As DrawExpr
	''' <summary>
	''' Marker expression. A numeric value picks a cached DrawSymbolDef and any other value is used
	''' as a symbol name.
	''' </summary>
	Private m As DrawExpr
	''' <summary>
	''' Class expression. Each change of its value ends the current SVG path and starts a new one
	''' with its own colour and auto symbol.
	''' </summary>
	Private cl As DrawExpr

	''' <summary>
	''' Data source resolved by Size, SVG and OutDataTable. Each of them overwrites it before
	''' looping.
	''' </summary>
	Public DataTable As DataTable
	''' <summary>
	''' The row currently being evaluated. It is assigned before every batch of Read calls so the
	''' expressions see the right row.
	''' </summary>
	Public DataRow As DataRow

	''' <summary>
	''' Ranges found by Size. They start at ±9e9 so the first value replaces them. If no row
	''' qualifies, they stay at those sentinels.
	''' </summary>
	Public PMin, PMax, DMin, DMax As Double

	''' <summary>
	''' Set only by Size. In SVG it gates all per-row drawing, and together with SkipIfNoData it can
	''' suppress the whole curve.
	''' </summary>
	Public HasData As Boolean = False
	''' <summary>
	''' Set when loading fails or an expression reports an error. SVG returns at once when it is
	''' True.
	''' </summary>
	Public HasError As Boolean = False
	''' <summary>
	''' Layer name given to both SVG groups. It is computed with nz from CADLayer, with CurveName as
	''' the fallback.
	''' </summary>
	Public CADLayerC As String = ""

	Sub New(ByVal DrawArea As DrawArea, ByVal CRow As DataRow)
		' Loads an existing curve from its configuration row.
		LoadNew(DrawArea, CRow)
	End Sub

	''' <summary>
	''' Fills every property from CRow, using nz defaults for null columns. It then resolves the
	''' four axes, loads reference rows and compiles the expressions. If an axis had to be created,
	''' the curve row is saved at the end so that the new axis Id is stored.
	''' </summary>
	Public Sub LoadNew(ByVal DrawArea As DrawArea, ByVal CRow As DataRow)


		' Becomes True when a default axis is created. That axis exists only in memory and its own
		' table until Save writes its Id into the curve row.
		Dim SaveFlag As Boolean = False

		Try
			Me.DrawArea = DrawArea
			Me.Draw = DrawArea.Draw

			' A null CurveId becomes Guid.Empty. DirectCast then unboxes it as a Guid.
			CurveId = DirectCast(Utilities.nz(CRow("CurveId"), Guid.Empty), System.Guid)
			CurveName = Utilities.nz(CRow("CurveName"), "")
			Sequence = Utilities.nz(CRow("Sequence"), 0)
			' DrawTxt members read their column family from CRow using the prefix given as the
			' third argument.
			DesignTitle = New DrawTxt(DrawArea, CRow, "DesignTitle", 0)
			CurveType = Utilities.nz(CRow("CurveTypeId"), 1)
			Table = Utilities.nz(CRow("Table"), "")
			Filter = Utilities.nz(CRow("Filter"), "")
			Values = New DrawValues(CRow, "")
			PrimaryExpr = Utilities.nz(CRow("PrimaryExpr"), "")
			StepExpr = Utilities.nz(CRow("StepExpr"), "")
			DependentExpr1 = Utilities.nz(CRow("DependentExpr1"), "")
			DependentExpr2 = Utilities.nz(CRow("DependentExpr2"), "")
			DependentExpr3 = Utilities.nz(CRow("DependentExpr3"), "")
			DependentExpr4 = Utilities.nz(CRow("DependentExpr4"), "")
			ValueExpr = Utilities.nz(CRow("ValueExpr"), "")
			WKTExpr = Utilities.nz(CRow("WKTExpr"), "")
			TextExpr1 = Utilities.nz(CRow("TextExpr1"), "")
			TextExpr2 = Utilities.nz(CRow("TextExpr2"), "")
			TextExpr3 = Utilities.nz(CRow("TextExpr3"), "")
			TextExpr4 = Utilities.nz(CRow("TextExpr4"), "")
			TextExpr5 = Utilities.nz(CRow("TextExpr5"), "")
			TextExpr6 = Utilities.nz(CRow("TextExpr6"), "")
			ColorExpr = Utilities.nz(CRow("ColorExpr"), "")
			MarkerExpr = Utilities.nz(CRow("MarkerExpr"), "")
			ClassExpr = Utilities.nz(CRow("ClassExpr"), "")
			ClassId = DirectCast(Utilities.nz(CRow("ClassId"), System.Guid.Empty), System.Guid)
			IgnoreSize = Utilities.nz(CRow("IgnoreSize"), False)
			StyleId = Utilities.nz(CRow("StyleId"), 0)
			DisplayBubble = Utilities.nz(CRow("DisplayBubble"), False)
			BubbleScaleType = Utilities.nz(CRow("BubbleScaleTypeId"), 0)
			BubbleScale = Utilities.nz(CRow("BubbleScale"), 0)
			BubbleStyleId = Utilities.nz(CRow("BubbleStyleId"), 0)
			DisplayMarker = Utilities.nz(CRow("DisplayMarker"), False)
			Marker = New DrawSym(Draw, CRow, "Marker")
			DisplayMinMarker = Utilities.nz(CRow("DisplayMinMarker"), False)
			MinMarker = New DrawSym(Draw, CRow, "MinMarker")
			DisplayMaxMarker = Utilities.nz(CRow("DisplayMaxMarker"), False)
			MaxMarker = New DrawSym(Draw, CRow, "MaxMarker")
			SaveExtents = Utilities.nz(CRow("SaveExtents"), False)
			ExtentWidth = Utilities.nz(CRow("ExtentWidth"), 1.6)
			ExtentHeight = Utilities.nz(CRow("ExtentHeight"), 1.6)
			Caption1 = New DrawTxt(DrawArea, CRow, "Caption1", 0)
			Caption2 = New DrawTxt(DrawArea, CRow, "Caption2", 0)
			DisplayCurveCaption = Utilities.nz(CRow("DisplayCurveCaption"), False)
			CurveCaption = New DrawTxt(DrawArea, CRow, "CurveCaption", 0)
			' An unrotated curve caption defaults to bottom-centre alignment. A rotated one keeps
			' the alignment stored in its columns.
			If CurveCaption.Angle = 0 Then
				CurveCaption.SetAlign(Draw.Align.BottomCenter)
			End If
			DisplayText = Utilities.nz(CRow("DisplayText"), False)
			Text1 = New DrawTxt(DrawArea, CRow, "Text1", 0)
			Text2 = New DrawTxt(DrawArea, CRow, "Text2", 0)
			Text3 = New DrawTxt(DrawArea, CRow, "Text3", 0)
			Text4 = New DrawTxt(DrawArea, CRow, "Text4", 0)
			Text5 = New DrawTxt(DrawArea, CRow, "Text5", 0)
			Text6 = New DrawTxt(DrawArea, CRow, "Text6", 0)
			DisplayMinText = Utilities.nz(CRow("DisplayMinText"), False)
			MinText = New DrawTxt(DrawArea, CRow, "MinText", 0)
			DisplayMaxText = Utilities.nz(CRow("DisplayMaxText"), False)
			MaxText = New DrawTxt(DrawArea, CRow, "MaxText", 0)
			DisplayExtremeTextOnly = Utilities.nz(CRow("DisplayExtremeTextOnly"), False)

			DisplayTextBoxes = Utilities.nz(CRow("DisplayTextBoxes"), False)
			TextBoxFixedWidth = Utilities.nz(CRow("TextBoxFixedWidth"), False)
			TextBoxWidth = Utilities.nz(CRow("TextBoxWidth"), 20)
			TextBoxFixedHeight = Utilities.nz(CRow("TextBoxFixedHeight"), False)
			TextBoxHeight = Utilities.nz(CRow("TextBoxHeight"), 20)
			TextBoxDistance = Utilities.nz(CRow("TextBoxDistance"), 5)

			DataFilter = New DrawDataFilter(CRow)
			Clip = Utilities.nz(CRow("Clip"), False)
			UsePrimaryAreaAxis = Utilities.nz(CRow("UsePrimaryAreaAxis"), False)
			DisplayPrimaryAxis = Utilities.nz(CRow("DisplayPrimaryAxis"), False)

			' With its own axis, the curve takes the axis built from the CurvePrimaryAxis child
			' rows. If there are several, the last child wins, because each iteration overwrites
			' PrimaryAxis.
			If UsePrimaryAreaAxis Then
				PrimaryAxis = Me.DrawArea.PrimaryAxis
			Else
				For Each Row In CRow.GetChildRows("CurvePrimaryAxis")
					PrimaryAxis = New DrawAxis(Me, Row)
				Next
			End If

			' No area axis and no child row leaves PrimaryAxis as Nothing. A default axis is then
			' created and saved immediately so it gets an AxisId that the curve row can reference.
			' The same fallback is repeated for each of the other three axes.
			If IsNothing(PrimaryAxis) Then
				PrimaryAxis = New DrawAxis(DrawArea)
				PrimaryAxis.Save()
				SaveFlag = True
			End If

			UsePrimaryAreaAxis2 = Utilities.nz(CRow("UsePrimaryAreaAxis2"), False)
			DisplayPrimaryAxis2 = Utilities.nz(CRow("DisplayPrimaryAxis2"), False)
			If UsePrimaryAreaAxis2 Then
				PrimaryAxis2 = Me.DrawArea.PrimaryAxis2
			Else
				For Each Row In CRow.GetChildRows("CurvePrimaryAxis2")
					PrimaryAxis2 = New DrawAxis(Me, Row)
				Next
			End If

			If IsNothing(PrimaryAxis2) Then
				PrimaryAxis2 = New DrawAxis(DrawArea)
				PrimaryAxis2.Save()
				SaveFlag = True
			End If

			UseDependentAreaAxis = Utilities.nz(CRow("UseDependentAreaAxis"), False)
			DisplayDependentAxis = Utilities.nz(CRow("DisplayDependentAxis"), False)
			If UseDependentAreaAxis Then
				DependentAxis = Me.DrawArea.DependentAxis
			Else
				For Each Row In CRow.GetChildRows("CurveDependentAxis")
					DependentAxis = New DrawAxis(Me, Row)
				Next
			End If

			If IsNothing(DependentAxis) Then
				DependentAxis = New DrawAxis(DrawArea)
				DependentAxis.Save()
				SaveFlag = True
			End If

			UseDependentAreaAxis2 = Utilities.nz(CRow("UseDependentAreaAxis2"), False)
			DisplayDependentAxis2 = Utilities.nz(CRow("DisplayDependentAxis2"), False)
			If UseDependentAreaAxis2 Then
				DependentAxis2 = Me.DrawArea.DependentAxis2
			Else
				For Each Row In CRow.GetChildRows("CurveDependentAxis2")
					DependentAxis2 = New DrawAxis(Me, Row)
				Next
			End If

			If IsNothing(DependentAxis2) Then
				DependentAxis2 = New DrawAxis(DrawArea)
				DependentAxis2.Save()
				SaveFlag = True
			End If

			FormData = New DrawForm(Me, CRow)
			Hyperlink = Utilities.nz(CRow("Hyperlink"), "")
			Tooltip = Utilities.nz(CRow("Tooltip"), "")
			CADLayer = Utilities.nz(CRow("CADLayer"), "")
			' CADLayerC is computed after CADLayer and CurveName are both loaded, because it
			' depends on both.
			CADLayerC = Utilities.nz(CADLayer, CurveName)

			SkipIfNoData = Utilities.nz(CRow("SkipIfNoData"), False)

			' Both flags default to False, so a row with null Visible/Active is neither shown nor
			' drawn. SVG exits when Active is False.
			Visible = Utilities.nz(CRow("Visible"), False)
			Active = Utilities.nz(CRow("Active"), False)

			' Each DrawingCurves child row is handed to the inherited LoadReference.
			For Each Row As DataRow In CRow.GetChildRows("DrawingCurves")
				LoadReference(Row)
			Next

			' The expressions are built last, after all properties are set, and each receives Me.
			' The second argument follows the same naming pattern as the TextExpr4_Eval function
			' in this class.
			p = New DrawExpr(Me, "PrimaryExpr_Eval", PrimaryExpr)
			sp = New DrawExpr(Me, "StepExpr_Eval", StepExpr)
			d1 = New DrawExpr(Me, "DependentExpr1_Eval", DependentExpr1)
			d2 = New DrawExpr(Me, "DependentExpr2_Eval", DependentExpr2)
			d3 = New DrawExpr(Me, "DependentExpr3_Eval", DependentExpr3)
			d4 = New DrawExpr(Me, "DependentExpr4_Eval", DependentExpr4)
			v = New DrawExpr(Me, "ValueExpr_Eval", ValueExpr)
			w = New DrawExpr(Me, "WKTExpr_Eval", WKTExpr)
			t1 = New DrawExpr(Me, "TextExpr1_Eval", TextExpr1)
			t2 = New DrawExpr(Me, "TextExpr2_Eval", TextExpr2)
			t3 = New DrawExpr(Me, "TextExpr3_Eval", TextExpr3)
			t4 = New DrawExpr(Me, "TextExpr4_Eval", TextExpr4)
			t5 = New DrawExpr(Me, "TextExpr5_Eval", TextExpr5)
			t6 = New DrawExpr(Me, "TextExpr6_Eval", TextExpr6)
			c = New DrawExpr(Me, "ColorExpr_Eval", ColorExpr)
			m = New DrawExpr(Me, "MarkerExpr_Eval", MarkerExpr)
			cl = New DrawExpr(Me, "ClassExpr_Eval", ClassExpr)

			' Saves the curve row only when a default axis was created above, so its AxisId
			' columns point at that axis.
			If SaveFlag Then
				Save()
			End If
		Catch ex As Exception
			' Any failure while loading is shown to the user and marks the curve with HasError.
			' SVG then skips it.
			MsgBox(ex.ToString)
			HasError = True
		End Try
	End Sub

	''' <summary>
	''' Creates a brand-new curve. It inserts a drCurves row with a fresh Guid and a few defaults,
	''' saves it, and then loads it through LoadNew like any existing row.
	''' </summary>
	Sub New(ByVal DrawArea As DrawArea)

		Dim dbTab As dbTable
		Dim DTab As DataTable
		Dim NewRow As DataRow
		Dim e As String = ""

		Try
			Me.DrawArea = DrawArea
			Me.Draw = DrawArea.Draw

			' This constructor has not assigned CurveId at this point. The query mainly provides a
			' DataTable with the drCurves columns for NewRow.
			dbTab = New dbTable(Draw.ConnectDraw, "Select * from drCurves where CurveId = {" & CurveId.ToString & "}", "drCurves", True, False, e, Nothing)
			DTab = dbTab.DataTable

			NewRow = DTab.NewRow
			NewRow("AreaId") = DrawArea.AreaId
			NewRow("CurveId") = System.Guid.NewGuid
			NewRow("CurveName") = "New Curve"
			NewRow("DesignTitle") = "New Curve"
			' All other columns stay null here, so LoadNew supplies its nz defaults for them, such
			' as CurveType 1 and ExtentWidth 1.6.
			NewRow("Visible") = True

			DTab.Rows.Add(NewRow)
			' The row is saved before LoadNew. This way, the Save that LoadNew may trigger after
			' creating default axes finds the row by CurveId.
			dbTab.Save(e)

			LoadNew(DrawArea, NewRow)
		Catch ex As Exception
			MsgBox(ex.ToString)
			HasError = True
		End Try
	End Sub

	''' <summary>
	''' Re-reads the curve's drCurves row by CurveId and overwrites every column from the current
	''' properties. It then saves the row, moves each axis to the DrawArea's block, and saves the
	''' references. It requires the four axes to be set, which a successful LoadNew ensures.
	''' </summary>
	Public Sub Save()

		Dim dbTab As dbTable
		Dim DTab As DataTable
		Dim r As DataRow
		Dim e As String = ""

		Try
			dbTab = New dbTable(Draw.ConnectDraw, "Select * from drCurves where CurveId = {" & CurveId.ToString & "}", "drCurves", True, False, e, Nothing)
			DTab = dbTab.DataTable

			' The query is keyed on CurveId, so this normally visits one row. When no row matches,
			' nothing is written, but the axis and reference steps below still run.
			For Each r In DTab.Rows
				r("AreaId") = DrawArea.AreaId
				r("CurveName") = Utilities.nulv(CurveName, "")
				r("Sequence") = Sequence
				DesignTitle.Save(r)
				r("CurveTypeId") = CurveType
				r("Table") = Utilities.nulv(Table, "")
				r("Filter") = Utilities.nulv(Filter, "")
				Values.Save(r)
				r("PrimaryExpr") = Utilities.nulv(PrimaryExpr, "")
				r("StepExpr") = Utilities.nulv(StepExpr, "")
				r("DependentExpr1") = Utilities.nulv(DependentExpr1, "")
				r("DependentExpr2") = Utilities.nulv(DependentExpr2, "")
				r("DependentExpr3") = Utilities.nulv(DependentExpr3, "")
				r("DependentExpr4") = Utilities.nulv(DependentExpr4, "")
				r("ValueExpr") = Utilities.nulv(ValueExpr, "")
				r("WKTExpr") = Utilities.nulv(WKTExpr, "")
				r("TextExpr1") = Utilities.nulv(TextExpr1, "")
				r("TextExpr2") = Utilities.nulv(TextExpr2, "")
				r("TextExpr3") = Utilities.nulv(TextExpr3, "")
				r("TextExpr4") = Utilities.nulv(TextExpr4, "")
				r("TextExpr5") = Utilities.nulv(TextExpr5, "")
				r("TextExpr6") = Utilities.nulv(TextExpr6, "")
				r("ColorExpr") = Utilities.nulv(ColorExpr, "")
				r("MarkerExpr") = Utilities.nulv(MarkerExpr, "")
				r("ClassExpr") = Utilities.nulv(ClassExpr, "")
				' Guid.Empty is stored as DBNull, which mirrors LoadNew's nz default in the other
				' direction.
				If ClassId = System.Guid.Empty Then
					r("ClassId") = System.DBNull.Value
				Else
					r("ClassId") = ClassId
				End If
				r("IgnoreSize") = IgnoreSize
				r("StyleId") = StyleId
				r("DisplayBubble") = CBool(DisplayBubble)
				r("BubbleScaleTypeId") = BubbleScaleType
				r("BubbleScale") = BubbleScale
				r("BubbleStyleId") = BubbleStyleId
				r("DisplayMarker") = CBool(DisplayMarker)
				Marker.Save(r)
				r("DisplayMinMarker") = CBool(DisplayMinMarker)
				MinMarker.Save(r)
				r("DisplayMaxMarker") = CBool(DisplayMaxMarker)
				MaxMarker.Save(r)
				r("SaveExtents") = CBool(SaveExtents)
				r("ExtentWidth") = nulv(ExtentWidth, -999)
				r("ExtentHeight") = nulv(ExtentHeight, -999)
				Caption1.Save(r)
				Caption2.Save(r)
				r("DisplayCurveCaption") = CBool(DisplayCurveCaption)
				CurveCaption.Save(r)
				r("DisplayText") = CBool(DisplayText)
				Text1.Save(r)
				Text2.Save(r)
				Text3.Save(r)
				Text4.Save(r)
				Text5.Save(r)
				Text6.Save(r)
				r("DisplayMinText") = CBool(DisplayMinText)
				MinText.Save(r)
				r("DisplayMaxText") = CBool(DisplayMaxText)
				MaxText.Save(r)
				r("DisplayExtremeTextOnly") = CBool(DisplayExtremeTextOnly)
				r("DisplayTextBoxes") = CBool(DisplayTextBoxes)
				r("TextBoxFixedWidth") = CBool(TextBoxFixedWidth)
				r("TextBoxWidth") = nulv(TextBoxWidth, -999)
				r("TextBoxFixedHeight") = CBool(TextBoxFixedHeight)
				r("TextBoxHeight") = nulv(TextBoxHeight, -999)
				r("TextBoxDistance") = nulv(TextBoxDistance, -999)
				DataFilter.Save(r)
				r("Clip") = CBool(Clip)
				r("UsePrimaryAreaAxis") = UsePrimaryAreaAxis
				r("DisplayPrimaryAxis") = DisplayPrimaryAxis
				' An axis Id column is written only when the axis exists. LoadNew always assigns
				' all four axes when it succeeds.
				If Not IsNothing(PrimaryAxis) Then
					r("PrimaryAxisId") = PrimaryAxis.AxisId
				End If
				r("UsePrimaryAreaAxis2") = UsePrimaryAreaAxis2
				r("DisplayPrimaryAxis2") = DisplayPrimaryAxis2
				If Not IsNothing(PrimaryAxis2) Then
					r("PrimaryAxisId2") = PrimaryAxis2.AxisId
				End If
				r("UseDependentAreaAxis") = UseDependentAreaAxis
				r("DisplayDependentAxis") = DisplayDependentAxis
				If Not IsNothing(DependentAxis) Then
					r("DependentAxisId") = DependentAxis.AxisId
				End If
				r("UseDependentAreaAxis2") = UseDependentAreaAxis2
				r("DisplayDependentAxis2") = DisplayDependentAxis2
				If Not IsNothing(DependentAxis2) Then
					r("DependentAxisId2") = DependentAxis2.AxisId
				End If
				FormData.Save(r)
				r("Hyperlink") = Utilities.nulv(Hyperlink, "")
				r("Tooltip") = Utilities.nulv(Tooltip, "")
				r("CADLayer") = Utilities.nulv(CADLayer, "")
				r("SkipIfNoData") = CBool(SkipIfNoData)
				r("Visible") = Visible
				r("Active") = Active
			Next

			' The curve row is saved before the axes, so the AxisId columns above refer to axes
			' that are then updated to the same block.
			dbTab.Save(e)

			' Each axis whose BlockId differs from the area's is re-pointed to the area's block
			' and saved. A shared area axis is re-saved the same way.
			If PrimaryAxis.BlockId <> DrawArea.BlockId Then
				PrimaryAxis.BlockId = DrawArea.BlockId
				PrimaryAxis.Save()
			End If
			If PrimaryAxis2.BlockId <> DrawArea.BlockId Then
				PrimaryAxis2.BlockId = DrawArea.BlockId
				PrimaryAxis2.Save()
			End If
			If DependentAxis.BlockId <> DrawArea.BlockId Then
				DependentAxis.BlockId = DrawArea.BlockId
				DependentAxis.Save()
			End If
			If DependentAxis2.BlockId <> DrawArea.BlockId Then
				DependentAxis2.BlockId = DrawArea.BlockId
				DependentAxis2.Save()
			End If

			SaveReference()
		Catch ex As Exception
			' Save only reports errors. It does not set HasError, so a failed save does not stop
			' drawing.
			MsgBox(ex.ToString)
		End Try
	End Sub

	''' <summary>
	''' Duplicates the stored curve row under a new CurveId, appends " Copy" to its name, and loads
	''' the copy as a new DrawCurve. Example: CurveName "Depth" becomes "Depth Copy", and
	''' DesignTitle is set to the same text. It returns Nothing when the source row is missing or
	''' anything fails.
	''' </summary>
	Public Function Copy() As DrawCurve

		Dim dbTab As dbTable
		Dim DTab As DataTable
		Dim SRow, TRow As DataRow
		Dim e As String = ""

		Try
			dbTab = New dbTable(Draw.ConnectDraw, "Select * from drCurves where CurveId = {" & CurveId.ToString & "}", "drCurves", True, False, e, Nothing)
			DTab = dbTab.DataTable

			If DTab.Rows.Count > 0 Then
				SRow = DTab.Rows(0)
				TRow = DTab.NewRow
				' ItemArray copies every column, including AreaId and the axis Id columns, so the
				' copy starts out pointing at the same axes.
				TRow.ItemArray = SRow.ItemArray
				TRow("CurveId") = System.Guid.NewGuid
				TRow("CurveName") = Utilities.nz(TRow("CurveName"), "") + " Copy"
				TRow("DesignTitle") = TRow("CurveName")
				DTab.Rows.Add(TRow)
				dbTab.Save(e)

				Return New DrawCurve(DrawArea, TRow)
			Else
				Return Nothing
			End If
		Catch ex As Exception
			MsgBox(ex.ToString)
			Return Nothing
		End Try
	End Function

	''' <summary>
	''' Deletes only the curve's own drCurves row. Axes and reference rows are not touched here.
	''' </summary>
	Public Sub Delete()

		Dim dbTab As dbTable
		Dim DTab As DataTable
		Dim r As DataRow
		Dim e As String = ""

		Try
			dbTab = New dbTable(Draw.ConnectDraw, "Select * from drCurves where CurveId = {" & CurveId.ToString & "}", "drCurves", True, False, e, Nothing)
			DTab = dbTab.DataTable

			For Each r In DTab.Rows
				r.Delete()
			Next

			dbTab.Save(e)
		Catch ex As Exception
			MsgBox(ex.ToString)
		End Try
	End Sub

	''' <summary>
	''' Scans the filtered data rows to set HasData and the PMin/PMax/DMin/DMax ranges, after
	''' restoring every axis to its stored start and end. Example: rows with p = 0, 5, 10 and d1 =
	''' 3, 7, 1 give PMin 0, PMax 10, DMin 1 and DMax 7.
	''' </summary>
	Public Sub Size()

		Dim Row, Rows() As DataRow

		Try

			' HasData is cleared first. Any early exit, such as a missing table or a failed Read,
			' therefore leaves it False, unless a row already set it True.
			HasData = False

			' Inline Values text takes precedence over the named Table. A Table name absent from
			' Draw.DSet ends the scan without data.
			If Values.Text <> "" Then
				DataTable = Values.DataTable
			Else
				If Draw.DSet.Tables.Contains(Table) Then
					DataTable = Draw.DSet.Tables(Table)
				Else
					Exit Sub
				End If
			End If

			If IsNothing(DataTable) Then Exit Sub

			PMin = 9000000000
			PMax = -9000000000
			DMin = 9000000000
			DMax = -9000000000

			' Resetting StartValue/EndValue from StartValue0/EndValue0 and clearing Resized means
			' every call starts from the stored axis settings rather than from a previous result.
			PrimaryAxis.Resized = False
			PrimaryAxis.StartValue = PrimaryAxis.StartValue0
			PrimaryAxis.EndValue = PrimaryAxis.EndValue0
			PrimaryAxis2.Resized = False
			PrimaryAxis2.StartValue = PrimaryAxis2.StartValue0
			PrimaryAxis2.EndValue = PrimaryAxis2.EndValue0

			DependentAxis.Resized = False
			DependentAxis.StartValue = DependentAxis.StartValue0
			DependentAxis.EndValue = DependentAxis.EndValue0
			DependentAxis2.Resized = False
			DependentAxis2.StartValue = DependentAxis2.StartValue0
			DependentAxis2.EndValue = DependentAxis2.EndValue0

			' Filter is a DataTable.Select expression. An invalid one throws, and the Catch at the
			' end reports it.
			Rows = DataTable.Select(Filter)

			For Each Row In Rows
				DataRow = Row
				If CurveType = Draw.CurveType.WKT Then

					' A False from Read aborts the whole scan. A row whose geometry is empty is
					' skipped without changing HasData.
					If Not w.Read(DataRow, False) Then Exit Sub
					If Not w.HasValue Then Continue For
					HasData = True


					' Buffers for WKTParse: point indices 0 to 5000, and ring offsets NP(0) to
					' NP(50).
					Dim Pts(5000) As System.Windows.Point
					Dim NP(50) As Integer
					Dim NR As Integer
					Dim XMin, YMin, XMax, YMax As Double

					WKTParse(w.Value, Pts, NP, NR, XMin, YMin, XMax, YMax)

					' The geometry's bounding box widens the ranges, with X going to the primary
					' range and Y to the dependent range. When WKTParse finds no points, its
					' bounds stay at ±9e9 and no comparison changes the ranges.
					If XMin <> -999 AndAlso YMin <> -999 AndAlso XMax <> -999 AndAlso YMax <> -999 Then
						If XMin < PMin Then PMin = XMin
						If XMax > PMax Then PMax = XMax
						If YMin < DMin Then DMin = YMin
						If YMax > DMax Then DMax = YMax
					Else
						HasData = False
					End If

				ElseIf CurveType = Draw.CurveType.Atterberg Then
					' Atterberg rows need a numeric primary value. They are kept if any of d1, t1,
					' d2 or t2 carries something, and the data filter may still reject d1 unless
					' t1 has text.
					If Not p.Read(DataRow, True) Then Exit Sub
					If Not (p.HasValue And p.IsNumeric) Then Continue For

					If Not d1.Read(DataRow, True) Then Exit Sub
					If Not t1.Read(DataRow, False) Then Exit Sub
					If Not d2.Read(DataRow, True) Then Exit Sub
					If Not t2.Read(DataRow, False) Then Exit Sub

					If Not (d1.HasValue And d1.IsNumeric) And Not t1.HasValue And Not (d2.HasValue And d2.IsNumeric) And Not t2.HasValue Then Continue For
					If Not DataFilter.IsValid(d1.Value) And Not t1.HasValue Then Continue For

					HasData = True

					If p.HasValue Then
						' Val reads the leading number, so "12.5 m" becomes 12.5. Storing it back
						' makes later comparisons numeric.
						p.Value = Val(p.Value)
						If p.Value < PMin And p.IsNumeric Then PMin = p.Value
						If p.Value > PMax And p.IsNumeric Then PMax = p.Value
					End If

					If d1.HasValue And d1.IsNumeric Then
						d1.Value = Val(d1.Value)
						If d1.Value < DMin Then DMin = d1.Value
						If d1.Value > DMax Then DMax = d1.Value
					End If

					If d2.HasValue And d2.IsNumeric Then
						d2.Value = Val(d2.Value)
						If d2.Value < DMin Then DMin = d2.Value
						If d2.Value > DMax Then DMax = d2.Value
					End If

				Else
					' General case. DependentValueOnly may lack a primary value and
					' PrimaryValueOnly may lack a dependent one, and each of the other types needs
					' both (d1 or t1). d2 is read only after the row passed these checks.
					If Not p.Read(DataRow, True) Then Exit Sub
					If CurveType <> Draw.CurveType.DependentValueOnly And Not (p.HasValue And p.IsNumeric) Then Continue For

					If Not d1.Read(DataRow, True) Then Exit Sub
					If Not t1.Read(DataRow, False) Then Exit Sub
					If CurveType <> Draw.CurveType.PrimaryValueOnly And Not (d1.HasValue And d1.IsNumeric) And Not t1.HasValue Then Continue For
					' A d1 outside the DataFilter limits drops the row, unless a label text keeps
					' it.
					If Not DataFilter.IsValid(d1.Value) And Not t1.HasValue Then Continue For

					If Not d2.Read(DataRow, True) Then Exit Sub


					HasData = True

					' Both d1 and d2 feed the single dependent range, so a second dependent series
					' can widen DMin/DMax.
					If p.HasValue Then
						p.Value = Val(p.Value)
						If p.Value < PMin And p.IsNumeric Then PMin = p.Value
						If p.Value > PMax And p.IsNumeric Then PMax = p.Value
					End If
					If d1.HasValue And d1.IsNumeric Then
						d1.Value = Val(d1.Value)
						If d1.Value < DMin Then DMin = d1.Value
						If d1.Value > DMax Then DMax = d1.Value
					End If

					If d2.HasValue And d2.IsNumeric Then
						d2.Value = Val(d2.Value)
						If d2.Value < DMin Then DMin = d2.Value
						If d2.Value > DMax Then DMax = d2.Value
					End If

				End If
			Next

		Catch ex As Exception
			' Errors are only shown. HasData and the ranges keep whatever values they had reached.
			MsgBox(ex.ToString)
		End Try

	End Sub

	Public Sub AddPrimaryAxis()

	End Sub

	Public Sub AddPoint()

	End Sub

	''' <summary>
	''' Renders the curve into two SVG groups. The "Static" group under pElement receives captions
	''' and axes. The "Scaled" group under psElement, clipped when Clip is on, receives the data
	''' graphics. Each data row is evaluated, filtered per CurveType, split into segments at class
	''' changes and interval breaks, and drawn. Path data is collected in strings and written into
	''' the path element at the end.
	''' </summary>
	Public Sub SVG(ByRef pElement As XmlElement, ByRef psElement As XmlElement)

		Dim cPath, cSTag As XmlElement
		Dim ClipPathUrl As String = ""

		' Previous-row state carried across iterations: the primary value of the last row with a
		' d1, that row's d1, and, below, its screen point. Break detection and step connection use
		' them.
		Dim PrimaryValue, OldPrimaryValue, PrevDependentValue As Single
		Dim TextFormatted As String = ""
		' Candidate min and max labels for the current out-of-range excursion. They are emitted
		' and cleared when the curve returns into range, and again after the loop.
		Dim ExtremeTextDefs As New List(Of ExtremeTextDef)
		Dim MaxExtremeTextDefs As New List(Of ExtremeTextDef)
		Dim TextDef As ExtremeTextDef

		Dim TextBox As New DrawTxtBox

		Dim PrevDependentPoint As PointF
		Dim DependentPoint As PointF
		Dim DependentPoint0 As PointF
		Dim DependentPoint1 As PointF
		Dim TextPoint As PointF
		Dim LastTextPoint As PointF
		Dim AnchorPoint As PointF
		Dim PrevDrawStyle As DrawStyle

		' Segment-start flag. While True, the next point begins a new subpath (M instead of L) and
		' the curve caption may be drawn there. It starts True so the first point is a move.
		' Filter rejections, class changes, interval breaks and rows without d1 set it back to
		' True.
		Dim IgnoreCaption As Boolean = True
		' Becomes True after the first processed row. Shape uses it to decide whether a previous
		' polygon must be closed.
		Dim First As Boolean = False
		Dim CaptionWritten As Boolean = False
		Dim n As Integer
		' Path data strings. s1 serves most curve types. For ShapeDiff, s0 follows the d1 points
		' in row order and s2 collects the d2 points with PathPrefix. They are joined with a space
		' into one outline.
		Dim s0 As String = ""
		Dim s1 As String = ""
		Dim s2 As String = ""
		Dim ClassValue As String = ""
		' Inner-boundary edges: sx and sl are the left and right X values, and sy and sly are the
		' Y edges at the dependent axis's start and end.
		Dim sx, sl, sy, sly As Single

		Dim FillColor As System.Drawing.Color
		Dim i As Integer = 0
		Dim i0 As Integer = 0
		Dim k As Integer
		Dim AutoSymbolFlag As Boolean = False
		Dim AutoSymbol As String
		Dim PathElement As XmlElement
		Dim DS As DrawStyle
		Dim sd As DrawSymbolDef
		Dim Interval As Single
		Dim Style As String
		Dim Line1 As String
		Dim StepLinePath As XmlElement
		Dim DependentPath As XmlElement
		Dim FillColor2 As System.Drawing.Color
		Dim FillColor3 As System.Drawing.Color
		Dim StrokeColor3 As String

		Try
			' Curves that failed to load, that are inactive, or that have no data while
			' SkipIfNoData is on produce no output at all.
			If HasError Then Exit Sub
			If Not Active Then Exit Sub
			If SkipIfNoData And Not HasData Then Exit Sub

			' With a horizontal primary axis, sy is the top edge when DependentAxis.Scale is
			' positive and the bottom edge otherwise, and sly is the opposite edge. Example: an
			' inner boundary from Y 10 to 90 with a negative scale gives sy = 90 and sly = 10. A
			' vertical primary axis sets only sx and sl.
			If DrawArea.PrimaryAxisDirection = Draw.AxisDirection.Horizontal Then
				sx = DrawArea.InnerBoundary.p1.X
				sl = DrawArea.InnerBoundary.p2.X
				If DependentAxis.Scale > 0 Then
					sy = DrawArea.InnerBoundary.p1.Y
					sly = DrawArea.InnerBoundary.p2.Y
				Else
					sy = DrawArea.InnerBoundary.p2.Y
					sly = DrawArea.InnerBoundary.p1.Y
				End If
			Else
				sx = DrawArea.InnerBoundary.p1.X
				sl = DrawArea.InnerBoundary.p2.X
			End If

			Draw.AddComment(Draw.Doc, pElement, "Curve: " + CurveName)

			' Group ids use the first 8 characters of CurveId plus "Static" or "Scaled", so the
			' two groups of one curve share a prefix.
			cPath = Draw.NewG(Draw.Doc, pElement, Mid(CurveId.ToString, 1, 8) + "Static", CurveName, "", "", CADLayerC, "", "")

			' Only the scaled group gets the clip path, so captions and axes in the static group
			' are never clipped.
			If Clip Then
				ClipPathUrl = "clip-path:url(#" & DrawArea.ClipPath & ")"
			End If

			cSTag = Draw.NewG(Draw.Doc, psElement, Mid(CurveId.ToString, 1, 8) + "Scaled", CurveName, "", "", CADLayerC, "", ClipPathUrl)

			' Invisible curves are still emitted, with visibility hidden on both groups.
			If Not Visible Then
				cPath.SetAttribute("visibility", "hidden")
				cSTag.SetAttribute("visibility", "hidden")
			End If

			' Captions are placed relative to Area1 and Area2 and drawn whether or not there is
			' data. Alignment None suppresses them.
			If Caption1.Text <> "" Then
				If Caption1.Anchor <> Draw.Align.None Then
					Draw.NewText(Draw.Doc, cPath, DrawArea.Area1.Translate(Caption1.Anchor, Caption1.p), Caption1.TextFormat(Nothing), Caption1.DrawStyle.Style)
				End If
			End If

			If Caption2.Text <> "" Then
				If Caption2.Anchor <> Draw.Align.None Then
					Draw.NewText(Draw.Doc, cPath, DrawArea.Area2.Translate(Caption2.Anchor, Caption2.p), Caption2.TextFormat(Nothing), Caption2.DrawStyle.Style)
				End If
			End If

			If HasData Then

				' AutoSymbol remembers the configured symbol so rows without a marker value can
				' fall back to it. "Auto" turns on per-class symbol cycling, and the Finally block
				' restores it.
				AutoSymbol = Marker.Symbol

				If Marker.Symbol = "Auto" Then
					AutoSymbolFlag = True
				Else
					Draw.AddSymbolDef(Marker.Symbol)
				End If

				Draw.AddSymbolDef(MinMarker.Symbol)
				Draw.AddSymbolDef(MaxMarker.Symbol)

				' The first path uses the StyleId style, or a thin black unfilled stroke when that
				' style is not found. Class changes and breaks replace PathElement with a new
				' path.
				PathElement = Draw.NewPath(Draw.Doc, cSTag, "", (New DrawStyle(Draw.StylesTab, StyleId, "", "stroke:black;stroke-width:0.1;fill:none")).Style)

				' Bubble style. It falls back to a half-transparent green fill.
				DS = New DrawStyle(Draw.StylesTab, BubbleStyleId, "", "stroke:green;stroke-width:0.1;fill:green;fill-opacity:0.5")

				' Rows come from the named Table in Draw.DSet. A missing table ends rendering
				' before the loop.
				DataTable = Draw.DSet.Tables(Table)
				If IsNothing(DataTable) Then Exit Sub

				' LastTextPoint starts far outside the drawing, so the first min/max label always
				' passes the 2.7 spacing test.
				LastTextPoint.X = -9999
				LastTextPoint.Y = -9999

				For Each Row As DataRow In DataTable.Select(Filter)
					' DataRow must be set before the Read calls, because the expressions evaluate
					' against it.
					DataRow = Row

					If CurveType = Draw.CurveType.WKT Then

						If Not w.Read(DataRow, False) Then Exit Sub
						If Not w.HasValue Then Continue For

					Else
						' DependentValueOnly rows do not read p. PrimaryValue then keeps its last
						' value, or 0 at the start.
						If CurveType <> Draw.CurveType.DependentValueOnly Then
							If Not p.Read(DataRow, True) Then Exit Sub
							If Not (p.HasValue And p.IsNumeric) Then Continue For

							If p.HasValue And p.IsNumeric Then
								p.Value = Val(p.Value)
							End If

							PrimaryValue = p.Value
						End If
					End If


					' The step comes from StepExpr when it is numeric. Otherwise, the gap to the
					' previous primary value becomes the step if it is below
					' FilterMaxPrimaryInterval. Example: previous 2.0, current 2.5 and a limit of
					' 1 give a step of 0.5.
					If Not sp.Read(DataRow, True) Then Exit Sub
					If sp.HasValue And sp.IsNumeric Then
						sp.Value = Val(sp.Value)
					ElseIf Math.Abs(PrimaryValue - OldPrimaryValue) < DataFilter.FilterMaxPrimaryInterval Then
						sp.Value = Math.Abs(PrimaryValue - OldPrimaryValue)
						sp.HasValue = True
					End If

					If Not d1.Read(DataRow, True) Then Exit Sub
					' A d1 outside the data filter skips the row. With FilterValueRequired, the
					' next drawn point starts a new subpath instead of bridging the gap.
					If d1.HasValue AndAlso Not DataFilter.IsValid(d1.Value) Then
						If DataFilter.FilterValueRequired Then
							IgnoreCaption = True
						End If
						Continue For
					End If

					If Not d2.Read(DataRow, True) Then Exit Sub
					If Not d3.Read(DataRow, True) Then Exit Sub
					If Not d4.Read(DataRow, True) Then Exit Sub
					If Not v.Read(DataRow, True) Then Exit Sub


					If Not t1.Read(DataRow, False) Then Exit Sub

					' Per-type presence checks. Line-like types, compared here both by the literal
					' 0 and by name, skip rows with neither a numeric d1 nor a t1 label, and
					' ScatterLine also accepts a t2 value. Those skips can force a new segment.
					' The shape, segment and box checks below skip without touching the segment
					' flag.
					If CurveType = 0 AndAlso Not (d1.HasValue And d1.IsNumeric) And Not t1.HasValue Then
						If DataFilter.FilterValueRequired Then
							IgnoreCaption = True
						End If
						Continue For
					End If

					If CurveType = Draw.CurveType.Scatter AndAlso Not (d1.HasValue And d1.IsNumeric) And Not t1.HasValue Then
						If DataFilter.FilterValueRequired Then
							IgnoreCaption = True
						End If
						Continue For
					End If

					If CurveType = Draw.CurveType.ScatterLine AndAlso Not (d1.HasValue And d1.IsNumeric) And Not t1.HasValue _
					  And Not t2.HasValue Then
						If DataFilter.FilterValueRequired Then
							IgnoreCaption = True
						End If
						Continue For
					End If

					If CurveType = Draw.CurveType.StepLine AndAlso Not (d1.HasValue And d1.IsNumeric) And Not t1.HasValue Then
						If DataFilter.FilterValueRequired Then
							IgnoreCaption = True
						End If
						Continue For
					End If

					If CurveType = Draw.CurveType.Shape AndAlso Not (d1.HasValue And d1.IsNumeric) And Not t1.HasValue Then Continue For
					If CurveType = Draw.CurveType.ShapeDiff AndAlso Not (d1.HasValue And d1.IsNumeric) And Not (d2.HasValue And d2.IsNumeric) Then Continue For
					If CurveType = Draw.CurveType.LineSegment AndAlso Not (d1.HasValue And d1.IsNumeric) Then Continue For
					If CurveType = Draw.CurveType.Box AndAlso Not (d1.HasValue And d1.IsNumeric) And Not (d2.HasValue And d2.IsNumeric) Then Continue For

					' d1 is forced to 0 whenever it is not a usable number. The ScaleValue and
					' comparison calls below then always receive a number, while d1.HasValue still
					' records whether the row had one.
					If CurveType = Draw.CurveType.PrimaryValueOnly Then
						d1.Value = 0
					ElseIf Not (d1.HasValue And d1.IsNumeric) Then
						d1.Value = 0
					End If

					If Not t2.Read(DataRow, False) Then Exit Sub
					If Not t3.Read(DataRow, False) Then Exit Sub
					If Not t4.Read(DataRow, False) Then Exit Sub
					If Not c.Read(DataRow, True) Then Exit Sub
					If Not m.Read(DataRow, False) Then Exit Sub
					If Not cl.Read(DataRow, False) Then Exit Sub


					n += 1

					' A new class value first writes the finished path data into the current
					' PathElement, styled with the previous class's colour for ShapeDiff. It then
					' picks the next auto symbol and colour and opens a fresh path. Because of
					' Option Compare Text, "Clay" and "clay" count as the same class.
					If cl.HasValue Then
						If cl.Value.ToString <> ClassValue Then
							PrevDrawStyle = New DrawStyle(Draw.StylesTab, StyleId, "", "stroke:black;stroke-width:0.1;fill:none")

							If CurveType = Draw.CurveType.ShapeDiff Then

								PathElement.SetAttribute("d", s0 & " " & s2)

								' FillColor still holds the previous class's colour here, because
								' it is updated only further down.
								If s0 <> "" AndAlso FillColor <> System.Drawing.Color.Empty Then
									PrevDrawStyle.SetStrokeColor(FillColor)
								End If
								If s2 <> "" AndAlso FillColor <> System.Drawing.Color.Empty Then
									PrevDrawStyle.SetFillColor(FillColor)
									PrevDrawStyle.SetFillOpacity(0.9)
								End If
								PathElement.SetAttribute("style", PrevDrawStyle.Style)

							Else
								PathElement.SetAttribute("d", s1)

							End If

							IgnoreCaption = True

							ClassValue = cl.Value.ToString
							i += 1
							If DisplayMarker Then
								' With markers on, each class takes the next entry of
								' Draw.AutoSymbols in order, and the symbol is registered with the
								' document.
								Marker.Symbol = Draw.AutoSymbols(i0)
								Marker.DScale = Marker.Scale
								i0 = i0 + 1
								Draw.AddSymbolDef(Marker.Symbol)

							End If

							If c.HasValue Then
								' The colour value is an ARGB integer. Example: -65536 gives A
								' 255, R 255, G 0, B 0, which is opaque red.
								FillColor = System.Drawing.Color.FromArgb(CInt(c.Value))
								PrevDrawStyle.SetStrokeColor(FillColor)

								If CurveType = Draw.CurveType.ShapeDiff Then
									PrevDrawStyle.SetFillColor(FillColor)
									PrevDrawStyle.SetFillOpacity(0.9)
								End If

							End If
							' Later rows append to the new path's data strings, which were reset
							' just below.
							PathElement = Draw.NewPath(Draw.Doc, cSTag, "", PrevDrawStyle.Style)

							s1 = ""
							s0 = ""
							s2 = ""
						End If
					ElseIf m.HasValue Then
						' A numeric marker value is resolved through the DrawSymbolDefs cache,
						' keyed by drawing mode and number. The symbol's scale multiplies the
						' marker scale: Marker.Scale 1.5 with sd.Scale 2 gives DScale 3. Any other
						' value is used directly as a symbol name.
						If IsNumeric(m.Value) Then
							sd = DRawSymbolDefs.Find(DrawSymbolDef.FindBySymbolNo(Draw.DrawingModeId, CInt(m.Value)))
							If IsNothing(sd) Then
								sd = New DrawSymbolDef(DrawArea, Draw.DrawingModeId, CInt(m.Value))
								DRawSymbolDefs.Add(sd)
								Draw.AddSymbolDef(sd.Def)
							End If

							Marker.Symbol = Utilities.nz(sd.Def, AutoSymbol)
							Marker.DScale = Marker.Scale * sd.Scale
						Else
							Marker.Symbol = m.Value
							Marker.DScale = Marker.Scale
							Draw.AddSymbolDef(Marker.Symbol)
						End If
					Else
						' Without class or marker values, each row reverts to the configured
						' symbol and scale.
						Marker.Symbol = AutoSymbol
						Marker.DScale = Marker.Scale
					End If

					' Inside a running segment, a primary gap or a d1 change that exceeds the
					' DataFilter intervals starts a new subpath. For ShapeDiff, the band drawn so
					' far is also written out and a new path element begins.
					If Not IgnoreCaption Then
						If Not IsNothing(PrevDependentValue) Then
							If DataFilter.ExceedPrimaryInterval(OldPrimaryValue, PrimaryValue) _
							  Or (d1.HasValue AndAlso (DataFilter.ExceedDependentInterval(d1.Value, PrevDependentValue))) Then

								IgnoreCaption = True

								If CurveType = Draw.CurveType.ShapeDiff AndAlso s0 <> "" Then
									PathElement.SetAttribute("d", s0 & " " & s2)

									PrevDrawStyle = New DrawStyle(Draw.StylesTab, StyleId, "", "stroke:black;stroke-width:0.1;fill:none")

									If s0 <> "" AndAlso Not FillColor = System.Drawing.Color.Empty Then
										PrevDrawStyle.SetStrokeColor(FillColor)
									End If
									If s2 <> "" AndAlso Not FillColor = System.Drawing.Color.Empty Then
										PrevDrawStyle.SetFillColor(FillColor)
										PrevDrawStyle.SetFillOpacity(0.9)
									End If
									PathElement.SetAttribute("style", PrevDrawStyle.Style)

									PathElement = Draw.NewPath(Draw.Doc, cSTag, "", PrevDrawStyle.Style)
									s1 = ""
									s0 = ""
									s2 = ""

								End If

							End If
						End If
					End If

					Select Case CurveType

						' Line, Scatter and ScatterLine map the primary value minus
						' DrawArea.OffsetValue onto one screen axis and d1 onto the other, shifted
						' by sy or sx.
						Case Draw.CurveType.Line, Draw.CurveType.Scatter, Draw.CurveType.ScatterLine

							If DrawArea.PrimaryAxisDirection = Draw.AxisDirection.Horizontal Then
								DependentPoint.X = PrimaryAxis.ScaleValue(p.Value - DrawArea.OffsetValue)
								' For section points with Clip, a value outside the dependent
								' range is pinned 0.001 beyond the nearer axis limit so it lands
								' just outside the clip. Example: an axis from 0 to 10 with d1 =
								' -5 scales -0.001.
								If Draw.IsSectionPoint AndAlso Clip AndAlso d1.Value < Math.Min(DependentAxis.StartValue, DependentAxis.EndValue) Then
									DependentPoint.Y = DependentAxis.ScaleValue(Math.Min(DependentAxis.StartValue, DependentAxis.EndValue) - 0.001) + sy
								ElseIf Draw.IsSectionPoint AndAlso Clip AndAlso d1.Value > Math.Max(DependentAxis.StartValue, DependentAxis.EndValue) Then
									DependentPoint.Y = DependentAxis.ScaleValue(Math.Max(DependentAxis.StartValue, DependentAxis.EndValue) + 0.001) + sy
								Else
									DependentPoint.Y = DependentAxis.ScaleValue(d1.Value) + sy
								End If
							Else
								DependentPoint.Y = PrimaryAxis.ScaleValue(p.Value - DrawArea.OffsetValue)
								If Draw.IsSectionPoint AndAlso Clip AndAlso d1.Value < Math.Min(DependentAxis.StartValue, DependentAxis.EndValue) Then
									DependentPoint.X = DependentAxis.ScaleValue(Math.Min(DependentAxis.StartValue, DependentAxis.EndValue) - 0.001) + sx
								ElseIf Draw.IsSectionPoint AndAlso Clip AndAlso d1.Value > Math.Max(DependentAxis.StartValue, DependentAxis.EndValue) Then
									DependentPoint.X = DependentAxis.ScaleValue(Math.Max(DependentAxis.StartValue, DependentAxis.EndValue) + 0.001) + sx
								Else
									DependentPoint.X = DependentAxis.ScaleValue(d1.Value) + sx
								End If
							End If

							If (CurveType = Draw.CurveType.Line Or CurveType = Draw.CurveType.ScatterLine) And d1.HasValue Then
								' A point within 0.01 of the previous one in both coordinates is
								' skipped entirely. Continue For also bypasses the bubble, marker,
								' text and end-of-row state updates for that row.
								If Math.Abs(DependentPoint.X - PrevDependentPoint.X) < 0.01 And Math.Abs(DependentPoint.Y - PrevDependentPoint.Y) < 0.01 Then
									Continue For

								ElseIf IgnoreCaption Then
									Draw.PathAppend(s1, "M", DependentPoint)
								Else
									Draw.PathAppend(s1, "L", DependentPoint)
								End If
							End If

							If DisplayBubble And BubbleScale > 0 Then

								' With a zero dependent scale, bubbles are centred in the inner
								' boundary along the dependent direction.
								If DependentAxis.Scale = 0 Then
									If DrawArea.PrimaryAxisDirection = Draw.AxisDirection.Horizontal Then
										DependentPoint.Y = DrawArea.InnerBoundary.Height / 2 + sy
									Else
										DependentPoint.X = DrawArea.InnerBoundary.Width / 2 + sx
									End If
								End If

								If v.HasValue AndAlso v.Value > 0 Then
									' Bubble radius. The arithmetic scale uses v × BubbleScale, so
									' v 4 with scale 0.5 gives 2. The logarithmic scale uses ln(v)
									' × BubbleScale + 0.3, so v 100 with scale 0.5 gives about
									' 2.60, and values below 1 give 0. The fixed scale uses
									' BubbleScale alone. A radius of 0 or less draws nothing.
									If BubbleScaleType = Draw.BubbleScaleType.ArithmeticScale Then
										If v.Value < 0 Then
											Interval = 0
										Else
											Interval = v.Value * BubbleScale
										End If
									ElseIf BubbleScaleType = Draw.BubbleScaleType.LogarithmicScale Then
										If v.Value < 1 Then
											Interval = 0
										Else
											Interval = Math.Log(CDbl(v.Value)) * BubbleScale + 0.3
										End If
									ElseIf BubbleScaleType = Draw.BubbleScaleType.FixedScale Then
										Interval = BubbleScale
									End If

									If Interval <= 0 Then
									ElseIf c.HasValue Then
										' Here the colour value is converted with CType to Color,
										' and not with FromArgb as elsewhere.
										DS.SetColor(CType(c.Value, System.Drawing.Color))
										Draw.NewCircle(Draw.Doc, cSTag, DependentPoint, Interval, DS.Style)
									Else
										Draw.NewCircle(Draw.Doc, cSTag, DependentPoint, Interval, DS.Style)
									End If
								End If
							End If

							' Out-of-range values get the min or max marker when one is enabled,
							' and the others get the normal marker. Each drawn marker can also
							' register its extent box in DrawArea.Positions.
							If (CurveType = Draw.CurveType.Scatter Or CurveType = Draw.CurveType.ScatterLine) And d1.HasValue Then

								If DisplayMinMarker AndAlso d1.Value < Math.Min(DependentAxis.StartValue, DependentAxis.EndValue) Then
									Draw.NewUse(Draw.Doc, cSTag, Draw.Transform(MinMarker.Scale), DependentPoint, MinMarker.Symbol, MinMarker.DrawStyle.Style)
									If SaveExtents Or DisplayTextBoxes Then
										DrawArea.AddExtent(DrawArea.Positions, DependentPoint, ExtentWidth, ExtentHeight)
									End If
								ElseIf DisplayMaxMarker AndAlso d1.Value > Math.Max(DependentAxis.StartValue, DependentAxis.EndValue) Then
									Draw.NewUse(Draw.Doc, cSTag, Draw.Transform(MaxMarker.Scale), DependentPoint, MaxMarker.Symbol, MaxMarker.DrawStyle.Style)
									If SaveExtents Or DisplayTextBoxes Then
										DrawArea.AddExtent(DrawArea.Positions, DependentPoint, ExtentWidth, ExtentHeight)
									End If
								ElseIf DisplayMarker Then
									Draw.NewUse(Draw.Doc, cSTag, Draw.Transform(Marker.DScale, DependentPoint, Marker.Angle), Marker.Symbol, Marker.DrawStyle.Style)
									If SaveExtents Or DisplayTextBoxes Then
										DrawArea.AddExtent(DrawArea.Positions, DependentPoint, ExtentWidth, ExtentHeight)
									End If
								End If
							End If

							' Cleared so the min/max label branch below runs only when none of the
							' regular texts produced output for this row.
							TextFormatted = ""

							' A new text box is created for every point. The text slots below fill
							' it instead of drawing when DisplayTextBoxes is on.
							If DisplayTextBoxes Then
								TextBox = New DrawTxtBox(Me, DependentPoint)
								DrawArea.DrawTxtBoxes.Add(TextBox)
							End If

							' Each slot is drawn when it has an expression value or fixed text and
							' its alignment is not None. Its destination is the text box first,
							' then AddDrawTxt when SaveExtents is on, otherwise direct SVG text.
							' Text1 to Text4 format with d1 to d4, and Text5 and Text6 format with
							' no value.
							If DisplayText Then
								If (t1.HasValue Or Text1.HasText) And Text1.Align <> Draw.Align.None Then
									TextFormatted = Text1.TextFormat2(Utilities.nz(t1.Value, ""), d1.Value, DataRow)
									If TextFormatted <> "" Then
										AnchorPoint = Draw.PointsAdd(DependentPoint, Text1.p)
										If DisplayTextBoxes Then
											TextBox.Text1 = TextFormatted
										ElseIf SaveExtents Then
											DrawArea.AddDrawTxt(Text1, AnchorPoint, TextFormatted)
										Else
											Draw.NewText(Draw.Doc, cSTag, Draw.Transform(AnchorPoint, Text1.Angle), TextFormatted, Text1.DrawStyle.Style)
										End If
										' With a curve caption, a label continues the segment only
										' when it already contains the caption text, compared
										' case-insensitively. Otherwise the caption can still be
										' drawn at this point.
										If DisplayCurveCaption Then
											If InStr(TextFormatted, CurveCaption.Text, CompareMethod.Text) > 0 Then IgnoreCaption = False
										Else
											IgnoreCaption = False
										End If
									End If
								End If

								If (t2.HasValue Or Text2.HasText) And Text2.Align <> Draw.Align.None Then
									TextFormatted = Text2.TextFormat2(Utilities.nz(t2.Value, ""), d2.Value, DataRow)
									If TextFormatted <> "" Then
										AnchorPoint = Draw.PointsAdd(DependentPoint, Text2.p)
										If DisplayTextBoxes Then
											TextBox.Text2 = TextFormatted
										ElseIf SaveExtents Then
											DrawArea.AddDrawTxt(Text2, AnchorPoint, TextFormatted)
										Else
											Draw.NewText(Draw.Doc, cSTag, Draw.Transform(AnchorPoint, Text2.Angle), TextFormatted, Text2.DrawStyle.Style)
										End If
										If DisplayCurveCaption Then
											If InStr(TextFormatted, CurveCaption.Text, CompareMethod.Text) > 0 Then IgnoreCaption = False
										Else
											IgnoreCaption = False
										End If
									End If
								End If

								If (t3.HasValue Or Text3.HasText) And Text3.Align <> Draw.Align.None Then
									TextFormatted = Text3.TextFormat2(Utilities.nz(t3.Value, ""), d3.Value, DataRow)
									If TextFormatted <> "" Then
										AnchorPoint = Draw.PointsAdd(DependentPoint, Text3.p)
										If DisplayTextBoxes Then
											TextBox.Text3 = TextFormatted
										ElseIf SaveExtents Then
											DrawArea.AddDrawTxt(Text3, AnchorPoint, TextFormatted)
										Else
											Draw.NewText(Draw.Doc, cSTag, Draw.Transform(AnchorPoint, Text3.Angle), TextFormatted, Text3.DrawStyle.Style)
										End If
										IgnoreCaption = False
									End If
								End If

								If (t4.HasValue Or Text4.HasText) And Text4.Align <> Draw.Align.None Then
									TextFormatted = Text4.TextFormat2(Utilities.nz(t4.Value, ""), d4.Value, DataRow)
									If TextFormatted <> "" Then
										AnchorPoint = Draw.PointsAdd(DependentPoint, Text4.p)
										If DisplayTextBoxes Then
											TextBox.Text4 = TextFormatted
										ElseIf SaveExtents Then
											DrawArea.AddDrawTxt(Text4, AnchorPoint, TextFormatted)
										Else
											Draw.NewText(Draw.Doc, cSTag, Draw.Transform(AnchorPoint, Text4.Angle), TextFormatted, Text4.DrawStyle.Style)
										End If
										IgnoreCaption = False
									End If
								End If

								If (t5.HasValue Or Text5.HasText) And Text5.Align <> Draw.Align.None Then
									TextFormatted = Text5.TextFormat2(Utilities.nz(t5.Value, ""), Nothing, DataRow)
									If TextFormatted <> "" Then
										AnchorPoint = Draw.PointsAdd(DependentPoint, Text5.p)
										If DisplayTextBoxes Then
											TextBox.Text5 = TextFormatted
										ElseIf SaveExtents Then
											DrawArea.AddDrawTxt(Text5, AnchorPoint, TextFormatted)
										Else
											Draw.NewText(Draw.Doc, cSTag, Draw.Transform(AnchorPoint, Text5.Angle), TextFormatted, Text5.DrawStyle.Style)
										End If
										IgnoreCaption = False
									End If
								End If

								If (t6.HasValue Or Text6.HasText) And Text6.Align <> Draw.Align.None Then
									TextFormatted = Text6.TextFormat2(Utilities.nz(t6.Value, ""), Nothing, DataRow)
									If TextFormatted <> "" Then
										AnchorPoint = Draw.PointsAdd(DependentPoint, Text6.p)
										If DisplayTextBoxes Then
											TextBox.Text6 = TextFormatted
										ElseIf SaveExtents Then
											DrawArea.AddDrawTxt(Text6, AnchorPoint, TextFormatted)
										Else
											Draw.NewText(Draw.Doc, cSTag, Draw.Transform(AnchorPoint, Text6.Angle), TextFormatted, Text6.DrawStyle.Style)
										End If
										IgnoreCaption = False
									End If
								End If
							End If

							' Min/max labels appear only with Clip, for out-of-range d1 values,
							' and only when no regular label was produced. They are placed on the
							' boundary edge (sy/sly or sx/sl) at the point's position along the
							' primary direction.
							If TextFormatted = "" Then
								If d1.HasValue AndAlso Clip AndAlso DisplayMinText AndAlso d1.Value < Math.Min(DependentAxis.StartValue, DependentAxis.EndValue) Then

									TextFormatted = MinText.TextFormat2("", d1.Value, DataRow)

									If DrawArea.PrimaryAxisDirection = Draw.AxisDirection.Horizontal Then
										TextPoint.X = DependentPoint.X
										TextPoint.Y = sy
									Else
										TextPoint.X = sx
										TextPoint.Y = DependentPoint.Y
									End If

									TextPoint = Draw.PointsAdd(TextPoint, MinText.p)

									' In extremes-only mode the label is only collected here and
									' emitted later.
									If DisplayExtremeTextOnly Then

										TextDef.tp = TextPoint
										TextDef.v = d1.Value
										TextDef.Text = TextFormatted
										ExtremeTextDefs.Add(TextDef)

									ElseIf Math.Abs(TextPoint.X - LastTextPoint.X) > 2.7 Or TextPoint.Y - LastTextPoint.Y > 2.7 Then

										' Labels closer than 2.7 units to the last one are
										' suppressed. LastTextPoint is updated even for suppressed
										' min labels, so a run of points 1.5 apart draws only its
										' first label. Max labels update it only when drawn.
										If SaveExtents Then
											DrawArea.AddDrawTxt(MinText, TextPoint, TextFormatted)
										Else
											Draw.NewText(Draw.Doc, cSTag, Draw.Transform(TextPoint, MinText.Angle), TextFormatted, MinText.DrawStyle.Style)
										End If
										IgnoreCaption = False

									End If
									LastTextPoint = TextPoint

								ElseIf d1.HasValue AndAlso Clip AndAlso DisplayMaxText AndAlso d1.Value > Math.Max(DependentAxis.StartValue, DependentAxis.EndValue) Then

									TextFormatted = MaxText.TextFormat2("", d1.Value, DataRow)

									If DrawArea.PrimaryAxisDirection = Draw.AxisDirection.Horizontal Then
										TextPoint.X = DependentPoint.X
										TextPoint.Y = sly
									Else
										TextPoint.X = sl
										TextPoint.Y = DependentPoint.Y
									End If

									TextPoint = Draw.PointsAdd(TextPoint, MaxText.p)

									If DisplayExtremeTextOnly Then

										TextDef.tp = TextPoint
										TextDef.v = d1.Value
										TextDef.Text = TextFormatted
										MaxExtremeTextDefs.Add(TextDef)

									ElseIf DrawArea.PrimaryAxisDirection = Draw.AxisDirection.Horizontal And Math.Abs(TextPoint.X - LastTextPoint.X) > 2.7 _
									  OrElse DrawArea.PrimaryAxisDirection = Draw.AxisDirection.Vertical And Math.Abs(TextPoint.Y - LastTextPoint.Y) > 2.7 Then

										If SaveExtents Then
											DrawArea.AddDrawTxt(MaxText, TextPoint, TextFormatted)
										Else
											Draw.NewText(Draw.Doc, cSTag, Draw.Transform(TextPoint, MaxText.Angle), TextFormatted, MaxText.DrawStyle.Style)
										End If
										LastTextPoint = TextPoint
										IgnoreCaption = False

									End If

								ElseIf DisplayExtremeTextOnly AndAlso Clip Then

									' Back in range in extremes-only mode, the lowest collected
									' min label and the highest collected max label are drawn
									' once, and then the lists are cleared. Example: an excursion
									' through -3, -7 and -5 yields a single "-7" label.
									If DisplayMinText AndAlso ExtremeTextDefs.Count > 0 Then
										TextDef = ExtremeTextDefs(0)

										For k = 0 To ExtremeTextDefs.Count - 1
											If TextDef.v > ExtremeTextDefs(k).v Then TextDef = ExtremeTextDefs(k)
										Next

										If SaveExtents Then
											DrawArea.AddDrawTxt(MinText, TextDef.tp, TextDef.Text)
										Else
											Draw.NewText(Draw.Doc, cSTag, Draw.Transform(TextDef.tp, MinText.Angle), TextDef.Text, MinText.DrawStyle.Style)
										End If

										ExtremeTextDefs.Clear()
									End If

									If DisplayMaxText AndAlso MaxExtremeTextDefs.Count > 0 Then
										TextDef = MaxExtremeTextDefs(0)

										For k = 0 To MaxExtremeTextDefs.Count - 1
											If TextDef.v < MaxExtremeTextDefs(k).v Then TextDef = MaxExtremeTextDefs(k)
										Next

										If SaveExtents Then
											DrawArea.AddDrawTxt(MaxText, TextDef.tp, TextDef.Text)
										Else
											Draw.NewText(Draw.Doc, cSTag, Draw.Transform(TextDef.tp, MaxText.Angle), TextDef.Text, MaxText.DrawStyle.Style)
										End If

										MaxExtremeTextDefs.Clear()
									End If
								End If
							End If

							' The curve caption is drawn at a segment's first point that has a d1.
							' For a vertical primary axis with an unrotated caption, a point
							' within 3 units of the left edge gets a 1.5 offset aligned
							' bottom-left, and one near the right edge gets -1.5 aligned
							' bottom-right.
							If IgnoreCaption And DisplayCurveCaption And d1.HasValue And Not CaptionWritten Then
								AnchorPoint = CurveCaption.p

								If DrawArea.PrimaryAxisDirection = Draw.AxisDirection.Vertical Then
									If CurveCaption.Angle = 0 Then
										If Clip And DependentPoint.X < sx + 3 Then
											AnchorPoint.X = 1.5
											CurveCaption.DrawStyle.SetAlign(Draw.Align.BottomLeft)
										ElseIf Clip And DependentPoint.X > sl - 3 Then
											AnchorPoint.X = -1.5
											CurveCaption.DrawStyle.SetAlign(Draw.Align.BottomRight)
										ElseIf DrawArea.PrimaryAxisDirection = Draw.AxisDirection.Horizontal Then
											If i Mod 2 = 0 Then
												AnchorPoint.Y = -1 * Math.Abs(AnchorPoint.Y)
												CurveCaption.DrawStyle.SetAlign(Draw.Align.TopLeft)
											Else
												AnchorPoint.Y = Math.Abs(AnchorPoint.Y)
												CurveCaption.DrawStyle.SetAlign(Draw.Align.BottomLeft)
											End If
										End If
									Else
										CurveCaption.DrawStyle.SetAlign(CurveCaption.Align)
									End If
								Else
									CurveCaption.DrawStyle.SetAlign(Draw.Align.BottomLeft)
								End If

								TextFormatted = CurveCaption.TextFormat2("", d1.Value, DataRow)
								Draw.NewText(Draw.Doc, cSTag, Draw.Transform(Draw.PointsAdd(DependentPoint, AnchorPoint), CurveCaption.Angle), CurveCaption.TextFormatted, CurveCaption.DrawStyle.Style)
								If SaveExtents Then
									DrawArea.AddExtent(DrawArea.Positions, CurveCaption.Extent(Draw.PointsAdd(DependentPoint, AnchorPoint)))
								End If

							End If

						' StepLine draws each row as a constant-value run from p to p + step.
						' DependentPoint0 holds the end of that run, or -1/-1 when the row had no
						' step. The next row connects to it or closes it off.
						Case Draw.CurveType.StepLine
							If DrawArea.PrimaryAxisDirection = Draw.AxisDirection.Horizontal Then
								DependentPoint.X = PrimaryAxis.ScaleValue(p.Value - DrawArea.OffsetValue)
								DependentPoint.Y = DependentAxis.ScaleValue(d1.Value) + sy
							Else
								DependentPoint.Y = PrimaryAxis.ScaleValue(p.Value - DrawArea.OffsetValue)
								' For a vertical primary axis, values beyond
								' DependentAxis.EndValue are held at EndValue when Clip is on.
								If Clip AndAlso d1.Value > DependentAxis.EndValue Then
									DependentPoint.X = DependentAxis.ScaleValue(DependentAxis.EndValue) + sx
								Else
									DependentPoint.X = DependentAxis.ScaleValue(d1.Value) + sx
								End If
							End If

							' Inside a segment, a gap of more than 0.1 between the previous run's
							' end and this row's start closes the previous run back to the axis
							' edge, sx when the dependent axis increases and sl otherwise. It also
							' makes this row start fresh. The vertical case adds z unless the path
							' style is "fill:none".
							If IgnoreCaption Then
							ElseIf DrawArea.PrimaryAxisDirection = Draw.AxisDirection.Horizontal Then
								If DependentPoint0.Y > -1 AndAlso Math.Abs(DependentPoint.X - DependentPoint0.X) > 0.1 Then
									If DependentAxis.StartValue < DependentAxis.EndValue Then
										Draw.PathAppend(s1, "L", sx, DependentPoint0.Y)
									Else
										Draw.PathAppend(s1, "L", sl, DependentPoint0.Y)
									End If
									IgnoreCaption = True
								End If
							Else
								If DependentPoint0.X > -1 AndAlso Math.Abs(DependentPoint.Y - DependentPoint0.Y) > 0.1 Then
									If DependentAxis.StartValue < DependentAxis.EndValue Then
										Draw.PathAppend(s1, "L", sx, DependentPoint0.Y)
									Else
										Draw.PathAppend(s1, "L", sl, DependentPoint0.Y)
									End If
									If InStr(PathElement.GetAttribute("style"), "Fill:none", CompareMethod.Text) = 0 Then
										Draw.PathAppend(s1, "z", 0, 0)
									End If
									IgnoreCaption = True
								End If
							End If

							If IgnoreCaption And DisplayCurveCaption Then
								Draw.NewText(Draw.Doc, cSTag, Draw.Transform(Draw.PointsAdd(New PointF(sx + 2, DependentPoint.Y), CurveCaption.p), CurveCaption.Angle), CurveCaption.Text, CurveCaption.DrawStyle.Style)
							End If

							' A new segment moves to the edge and draws across to the point. A
							' continuing one first steps across at the new level from the previous
							' point's X. The edge used depends on the direction of the dependent
							' axis.
							If DependentAxis.StartValue < DependentAxis.EndValue Then
								If IgnoreCaption Or sx > PrevDependentPoint.X Then
									Draw.PathAppend(s1, "M", sx, DependentPoint.Y)
									Draw.PathAppend(s1, "L", DependentPoint)
								Else
									Draw.PathAppend(s1, "L", PrevDependentPoint.X, DependentPoint.Y)
									Draw.PathAppend(s1, "L", DependentPoint)
								End If
							Else
								If IgnoreCaption Or sl < PrevDependentPoint.X Then
									Draw.PathAppend(s1, "M", sl, DependentPoint.Y)
									Draw.PathAppend(s1, "L", DependentPoint)
								Else
									Draw.PathAppend(s1, "L", PrevDependentPoint.X, DependentPoint.Y)
									Draw.PathAppend(s1, "L", DependentPoint)
								End If

							End If

							' With a step, the run ends at p + step at the d2 level, or d1 when d2
							' is missing. Example: vertical, p 2, step 0.5, d1 30 gives a run from
							' depth 2 to depth 2.5 at the X of 30. A colour value also fills the
							' rectangle between that run and the axis edge.
							If sp.HasValue Then
								If DrawArea.PrimaryAxisDirection = Draw.AxisDirection.Horizontal Then
									DependentPoint0.X = PrimaryAxis.ScaleValue(p.Value - DrawArea.OffsetValue + sp.Value)
									If d2.HasValue Then
										DependentPoint0.Y = DependentAxis.ScaleValue(d2.Value) + sy
									Else
										DependentPoint0.Y = DependentAxis.ScaleValue(d1.Value) + sy
									End If
								Else
									DependentPoint0.Y = PrimaryAxis.ScaleValue(p.Value - DrawArea.OffsetValue + sp.Value)
									If d2.HasValue Then
										If Clip AndAlso d2.Value > DependentAxis.EndValue Then
											DependentPoint0.X = DependentAxis.ScaleValue(DependentAxis.EndValue) + sx
										Else
											DependentPoint0.X = DependentAxis.ScaleValue(d2.Value) + sx
										End If
									Else
										If Clip AndAlso d1.Value > DependentAxis.EndValue Then
											DependentPoint0.X = DependentAxis.ScaleValue(DependentAxis.EndValue) + sx
										Else
											DependentPoint0.X = DependentAxis.ScaleValue(d1.Value) + sx
										End If
									End If
								End If

								Draw.PathAppend(s1, "L", DependentPoint0)

								If c.HasValue Then
									FillColor2 = System.Drawing.Color.FromArgb(CInt(c.Value))
									Style = "stroke:none;fill:rgb(" & FillColor2.R.ToString & "," & FillColor2.G.ToString & "," & FillColor2.B.ToString & ")"
									Line1 = ""
									If DependentAxis.StartValue < DependentAxis.EndValue Then
										Draw.PathAppend(Line1, "M", sx, DependentPoint.Y)
										Draw.PathAppend(Line1, "L", DependentPoint.X, DependentPoint.Y)
										Draw.PathAppend(Line1, "L", DependentPoint0.X, DependentPoint0.Y)
										Draw.PathAppend(Line1, "L", sx, DependentPoint0.Y)
										Draw.PathAppend(Line1, "z", 0, 0)
									Else
										Draw.PathAppend(Line1, "M", sl, DependentPoint.Y)
										Draw.PathAppend(Line1, "L", DependentPoint.X, DependentPoint.Y)
										Draw.PathAppend(Line1, "L", DependentPoint0.X, DependentPoint0.Y)
										Draw.PathAppend(Line1, "L", sl, DependentPoint0.Y)
										Draw.PathAppend(Line1, "z", 0, 0)
									End If

									StepLinePath = Draw.NewPath(Draw.Doc, cSTag, Line1, Style)
								End If

							Else
								' Without a step, -1/-1 marks that there is no pending run end. A
								' coloured fill then spans from the previous point to this one,
								' back to the edge.
								DependentPoint0.X = -1
								DependentPoint0.Y = -1
								If Not IgnoreCaption AndAlso c.HasValue Then
									FillColor2 = System.Drawing.Color.FromArgb(CInt(c.Value))
									Style = "stroke:none;fill:rgb(" & FillColor2.R.ToString & "," & FillColor2.G.ToString & "," & FillColor2.B.ToString & ")"
									Line1 = ""

									If DependentAxis.StartValue < DependentAxis.EndValue Then
										Draw.PathAppend(Line1, "M", sx, PrevDependentPoint.Y)
										Draw.PathAppend(Line1, "L", PrevDependentPoint.X, PrevDependentPoint.Y)
										Draw.PathAppend(Line1, "L", DependentPoint.X, DependentPoint.Y)
										Draw.PathAppend(Line1, "L", sx, DependentPoint.Y)
										Draw.PathAppend(Line1, "z", 0, 0)
									Else
										Draw.PathAppend(Line1, "M", sl, PrevDependentPoint.Y)
										Draw.PathAppend(Line1, "L", PrevDependentPoint.X, PrevDependentPoint.Y)
										Draw.PathAppend(Line1, "L", DependentPoint.X, DependentPoint.Y)
										Draw.PathAppend(Line1, "L", sl, DependentPoint.Y)
										Draw.PathAppend(Line1, "z", 0, 0)
									End If

									StepLinePath = Draw.NewPath(Draw.Doc, cSTag, Line1, Style)
								End If
							End If

							TextFormatted = ""

							If DisplayText Then
								If (t1.HasValue Or Text1.HasText) And Text1.Align <> Draw.Align.None Then
									TextFormatted = Text1.TextFormat2(Utilities.nz(t1.Value, ""), d1.Value, DataRow)
									If TextFormatted <> "" Then
										' StepLine labels sit at the midpoint of the run. Min/max
										' labels below use the same midpoint along the primary
										' direction.
										AnchorPoint = Draw.PointsAdd(Draw.PointsAvg(DependentPoint, DependentPoint0), Text1.p)
										If DisplayTextBoxes Then
											TextBox.Text1 = TextFormatted
										ElseIf SaveExtents Then
											DrawArea.AddDrawTxt(Text1, AnchorPoint, TextFormatted)
										Else
											Draw.NewText(Draw.Doc, cSTag, Draw.Transform(AnchorPoint, Text1.Angle), TextFormatted, Text1.DrawStyle.Style)
										End If
										If DisplayCurveCaption Then
											If InStr(TextFormatted, CurveCaption.Text, CompareMethod.Text) > 0 Then IgnoreCaption = False
										Else
											IgnoreCaption = False
										End If

									End If
								End If
							End If

							If TextFormatted = "" Then
								If d1.HasValue AndAlso Clip AndAlso DisplayMinText AndAlso d1.Value < Math.Min(DependentAxis.StartValue, DependentAxis.EndValue) Then

									TextFormatted = MinText.TextFormat2("", d1.Value, DataRow)

									If DrawArea.PrimaryAxisDirection = Draw.AxisDirection.Horizontal Then
										TextPoint.X = Draw.PointsAvg(DependentPoint, DependentPoint0).X
										TextPoint.Y = sy
									Else
										TextPoint.X = sx
										TextPoint.Y = Draw.PointsAvg(DependentPoint, DependentPoint0).Y
									End If

									TextPoint = Draw.PointsAdd(TextPoint, MinText.p)

									If Math.Abs(TextPoint.X - LastTextPoint.X) > 2.7 Or TextPoint.Y - LastTextPoint.Y > 2.7 Then

										If SaveExtents Then
											DrawArea.AddDrawTxt(MinText, TextPoint, TextFormatted)
										Else
											Draw.NewText(Draw.Doc, cSTag, Draw.Transform(TextPoint, MinText.Angle), TextFormatted, MinText.DrawStyle.Style)
										End If
										IgnoreCaption = False

									End If
									LastTextPoint = TextPoint

								ElseIf d1.HasValue AndAlso Clip AndAlso DisplayMaxText AndAlso d1.Value > Math.Max(DependentAxis.StartValue, DependentAxis.EndValue) Then

									TextFormatted = MaxText.TextFormat2("", d1.Value, DataRow)

									If DrawArea.PrimaryAxisDirection = Draw.AxisDirection.Horizontal Then
										TextPoint.X = Draw.PointsAvg(DependentPoint, DependentPoint0).X
										TextPoint.Y = sly
									Else
										TextPoint.X = sl
										TextPoint.Y = Draw.PointsAvg(DependentPoint, DependentPoint0).Y
									End If

									TextPoint = Draw.PointsAdd(TextPoint, MaxText.p)

									If DrawArea.PrimaryAxisDirection = Draw.AxisDirection.Horizontal And Math.Abs(TextPoint.X - LastTextPoint.X) > 2.7 _
									  OrElse DrawArea.PrimaryAxisDirection = Draw.AxisDirection.Vertical And Math.Abs(TextPoint.Y - LastTextPoint.Y) > 2.7 Then

										If SaveExtents Then
											DrawArea.AddDrawTxt(MaxText, TextPoint, TextFormatted)
										Else
											Draw.NewText(Draw.Doc, cSTag, Draw.Transform(TextPoint, MaxText.Angle), TextFormatted, MaxText.DrawStyle.Style)
										End If
										LastTextPoint = TextPoint
										IgnoreCaption = False

									End If

								End If
							End If

							' The run end becomes the current point, so PrevDependentPoint for the
							' next row is the end of this run.
							DependentPoint = DependentPoint0



						' Shape fills the area between the curve and the axis edge. A segment
						' start closes the previous polygon back to the edge, which is skipped for
						' the very first row, and then moves in from the edge at the new level.
						' The final polygon is closed after the loop.
						Case Draw.CurveType.Shape
							If DrawArea.PrimaryAxisDirection = Draw.AxisDirection.Horizontal Then
								DependentPoint.X = PrimaryAxis.ScaleValue(p.Value - DrawArea.OffsetValue)
								DependentPoint.Y = DependentAxis.ScaleValue(d1.Value) + sy
							Else
								DependentPoint.Y = PrimaryAxis.ScaleValue(p.Value - DrawArea.OffsetValue)
								DependentPoint.X = DependentAxis.ScaleValue(d1.Value) + sx
							End If

							If IgnoreCaption Then
								If DependentAxis.StartValue < DependentAxis.EndValue Then
									If First Then
										Draw.PathAppend(s1, "L", sx, PrevDependentPoint.Y)
										Draw.PathAppend(s1, "z", 0, 0)
									End If
									Draw.PathAppend(s1, "M", sx, DependentPoint.Y)
								Else
									If First Then
										Draw.PathAppend(s1, "L", sl, PrevDependentPoint.Y)
										Draw.PathAppend(s1, "z", 0, 0)
									End If
									Draw.PathAppend(s1, "M", sl, DependentPoint.Y)
								End If
							End If
							Draw.PathAppend(s1, "L", DependentPoint)

						' ShapeDiff builds a band between d1 and d2. d1 points go forward into s0,
						' starting a subpath at segment starts, and d2 points go into s2 with
						' PathPrefix. Each point is recomputed only when its value is present.
						Case Draw.CurveType.ShapeDiff
							If DrawArea.PrimaryAxisDirection = Draw.AxisDirection.Horizontal Then
								If d1.HasValue Then
									PrevDependentPoint.X = PrimaryAxis.ScaleValue(p.Value - DrawArea.OffsetValue)
									PrevDependentPoint.Y = DependentAxis.ScaleValue(d1.Value) + sy
								End If
								If d2.HasValue Then
									DependentPoint.X = PrimaryAxis.ScaleValue(p.Value - DrawArea.OffsetValue)
									DependentPoint.Y = DependentAxis.ScaleValue(d2.Value) + sy
								End If
							Else
								If d1.HasValue Then
									PrevDependentPoint.Y = PrimaryAxis.ScaleValue(p.Value - DrawArea.OffsetValue)
									PrevDependentPoint.X = DependentAxis.ScaleValue(d1.Value) + sx
								End If
								If d2.HasValue Then
									DependentPoint.Y = PrimaryAxis.ScaleValue(p.Value - DrawArea.OffsetValue)
									DependentPoint.X = DependentAxis.ScaleValue(d2.Value) + sx
								End If
							End If


							If d1.HasValue Then
								If IgnoreCaption Then
									Draw.PathAppend(s0, "M", PrevDependentPoint)
								Else
									Draw.PathAppend(s0, "L", PrevDependentPoint)
								End If
							End If
							If d2.HasValue Then
								Draw.PathPrefix(s2, "L", DependentPoint)
							End If

						' Atterberg joins d1 and d2 at the same primary value with one segment,
						' with markers on both ends. For a vertical primary axis it also sets the
						' midpoint of the two for Text3, only when both exist, and a point on the
						' left edge sx for Text4.
						Case Draw.CurveType.Atterberg

							If DrawArea.PrimaryAxisDirection = Draw.AxisDirection.Horizontal Then

								If d1.HasValue Then
									PrevDependentPoint.X = PrimaryAxis.ScaleValue(p.Value - DrawArea.OffsetValue)
									PrevDependentPoint.Y = DependentAxis.ScaleValue(d1.Value) + sy
								End If

								If d2.HasValue Then
									DependentPoint.X = PrimaryAxis.ScaleValue(p.Value - DrawArea.OffsetValue)
									DependentPoint.Y = DependentAxis.ScaleValue(d2.Value) + sy
								End If
							Else

								PrevDependentPoint.Y = PrimaryAxis.ScaleValue(p.Value - DrawArea.OffsetValue)
								DependentPoint.Y = PrevDependentPoint.Y
								DependentPoint0.Y = PrevDependentPoint.Y
								DependentPoint1.Y = PrevDependentPoint.Y

								If d1.HasValue Then
									PrevDependentPoint.X = DependentAxis.ScaleValue(d1.Value) + sx
								End If

								If d2.HasValue Then
									DependentPoint.X = DependentAxis.ScaleValue(d2.Value) + sx
								End If

								If d1.HasValue And d2.HasValue Then
									DependentPoint0.X = (PrevDependentPoint.X + DependentPoint.X) / 2
								End If

								DependentPoint1.X = sx

							End If

							If d1.HasValue And d2.HasValue Then
								Draw.PathAppend(s1, "M", PrevDependentPoint.X, PrevDependentPoint.Y)
								Draw.PathAppend(s1, "L", DependentPoint.X, DependentPoint.Y)
							End If

							' Atterberg markers use the per-row DScale and an empty style string.
							If DisplayMarker Then
								If d1.HasValue Then
									Draw.NewUse(Draw.Doc, cSTag, Draw.Transform(Marker.DScale, Draw.PointsAdd(PrevDependentPoint, Marker.p), Marker.Angle), Marker.Symbol, "")
									If SaveExtents Then
										DrawArea.AddExtent(DrawArea.Positions, PrevDependentPoint, ExtentWidth, ExtentHeight)
									End If
								End If
								If d2.HasValue Then
									Draw.NewUse(Draw.Doc, cSTag, Draw.Transform(Marker.DScale, Draw.PointsAdd(DependentPoint, Marker.p), Marker.Angle), Marker.Symbol, "")
									If SaveExtents Then
										DrawArea.AddExtent(DrawArea.Positions, DependentPoint, ExtentWidth, ExtentHeight)
									End If
								End If
							End If

							' Label layout: Text1 at the d1 point, Text3 at the midpoint formatted
							' with d3, Text2 at the d2 point, and Text4 at the edge point
							' formatted with d4. TextExpr4_Eval, for example, yields "NP" for that
							' last slot.
							If DisplayText Then
								If d1.HasValue Then
									AnchorPoint = Draw.PointsAdd(PrevDependentPoint, Text1.p)
									TextFormatted = Text1.TextFormat2(Utilities.nz(t1.Value, ""), d1.Value, Nothing)
									If TextFormatted <> "" Then
										If SaveExtents Then
											DrawArea.AddDrawTxt(Text1, AnchorPoint, TextFormatted)
										Else
											Draw.NewText(Draw.Doc, cSTag, AnchorPoint, TextFormatted, Text1.DrawStyle.Style)
										End If
									End If
								End If
								If d1.HasValue And d2.HasValue Then
									AnchorPoint = Draw.PointsAdd(DependentPoint0, Text3.p)
									TextFormatted = Text3.TextFormat2(Utilities.nz(t3.Value, ""), d3.Value, Nothing)
									If TextFormatted <> "" Then
										If SaveExtents Then
											DrawArea.AddDrawTxt(Text3, AnchorPoint, TextFormatted)
										Else
											Draw.NewText(Draw.Doc, cSTag, AnchorPoint, TextFormatted, Text3.DrawStyle.Style)
										End If
									End If
								End If
								If d2.HasValue Then
									AnchorPoint = Draw.PointsAdd(DependentPoint, Text2.p)
									TextFormatted = Text2.TextFormat2(Utilities.nz(t2.Value, ""), d2.Value, Nothing)
									If TextFormatted <> "" Then
										If SaveExtents Then
											DrawArea.AddDrawTxt(Text2, AnchorPoint, TextFormatted)
										Else
											Draw.NewText(Draw.Doc, cSTag, AnchorPoint, TextFormatted, Text2.DrawStyle.Style)
										End If
									End If
								End If
								AnchorPoint = Draw.PointsAdd(DependentPoint1, Text4.p)
								TextFormatted = Text4.TextFormat2(Utilities.nz(t4.Value, ""), d4.Value, Nothing)
								If TextFormatted <> "" Then
									If SaveExtents Then
										DrawArea.AddDrawTxt(Text4, AnchorPoint, TextFormatted)
									Else
										Draw.NewText(Draw.Doc, cSTag, AnchorPoint, TextFormatted, Text4.DrawStyle.Style)
									End If
								End If
							End If



						' Each bar is a closed quadrilateral from the screen coordinate 0 up to d1
						' at p and to d2 at p + step, or d1 when d2 is missing. Example,
						' horizontal: (x(p),0), (x(p),y(d1)), (x(p+step),y(d2)), (x(p+step),0).
						Case Draw.CurveType.Bars
							If DrawArea.PrimaryAxisDirection = Draw.AxisDirection.Horizontal Then
								PrevDependentPoint.X = PrimaryAxis.ScaleValue(p.Value - DrawArea.OffsetValue)
								PrevDependentPoint.Y = DependentAxis.ScaleValue(d1.Value) + sy
							Else
								PrevDependentPoint.Y = PrimaryAxis.ScaleValue(p.Value - DrawArea.OffsetValue)
								PrevDependentPoint.X = DependentAxis.ScaleValue(d1.Value) + sx
							End If

							If DrawArea.PrimaryAxisDirection = Draw.AxisDirection.Horizontal Then
								DependentPoint.X = PrimaryAxis.ScaleValue(p.Value - DrawArea.OffsetValue + sp.Value)
								DependentPoint.Y = DependentAxis.ScaleValue(Utilities.nz(d2.Value, d1.Value)) + sy
							Else
								DependentPoint.Y = PrimaryAxis.ScaleValue(p.Value - DrawArea.OffsetValue + sp.Value)
								DependentPoint.X = DependentAxis.ScaleValue(Utilities.nz(d2.Value, d1.Value)) + sx
							End If

							If DrawArea.PrimaryAxisDirection = Draw.AxisDirection.Horizontal Then
								Draw.PathAppend(s1, "M", PrevDependentPoint.X, 0)
								Draw.PathAppend(s1, "L", PrevDependentPoint.X, PrevDependentPoint.Y)
								Draw.PathAppend(s1, "L", DependentPoint.X, DependentPoint.Y)
								Draw.PathAppend(s1, "L", DependentPoint.X, 0)
								Draw.PathAppend(s1, "z", 0, 0)
							Else
								Draw.PathAppend(s1, "M", 0, PrevDependentPoint.Y)
								Draw.PathAppend(s1, "L", PrevDependentPoint.X, PrevDependentPoint.Y)
								Draw.PathAppend(s1, "L", DependentPoint.X, DependentPoint.Y)
								Draw.PathAppend(s1, "L", 0, DependentPoint.Y)
								Draw.PathAppend(s1, "z", 0, 0)
							End If

						' PrimaryValueOnly marks each primary value on the edge. Only when StyleId
						' is above 0 does it draw a rule across the whole outer boundary.
						Case Draw.CurveType.PrimaryValueOnly

							If DrawArea.PrimaryAxisDirection = Draw.AxisDirection.Horizontal Then
								DependentPoint.X = PrimaryAxis.ScaleValue(p.Value - DrawArea.OffsetValue)
								DependentPoint.Y = sy
							Else
								DependentPoint.X = sx
								DependentPoint.Y = PrimaryAxis.ScaleValue(p.Value - DrawArea.OffsetValue)
							End If

							If StyleId > 0 Then
								If DrawArea.PrimaryAxisDirection = Draw.AxisDirection.Horizontal Then
									Draw.PathAppend(s1, "M", DependentPoint.X, DrawArea.OuterBoundary.p1.Y)
									Draw.PathAppend(s1, "L", DependentPoint.X, DrawArea.OuterBoundary.p2.Y)
								Else
									Draw.PathAppend(s1, "M", DrawArea.OuterBoundary.p1.X, DependentPoint.Y)
									Draw.PathAppend(s1, "L", DrawArea.OuterBoundary.p2.X, DependentPoint.Y)
								End If
							End If

							If DisplayText Then
								If (t1.HasValue Or Text1.HasText) And Text1.Align <> Draw.Align.None Then
									TextFormatted = Text1.TextFormat2(Utilities.nz(t1.Value, ""), d1.Value, DataRow)
									If TextFormatted <> "" Then
										AnchorPoint = Draw.PointsAdd(DependentPoint, Text1.p)
										If DisplayTextBoxes Then
											TextBox.Text1 = TextFormatted
										ElseIf SaveExtents Then
											DrawArea.AddDrawTxt(Text1, AnchorPoint, TextFormatted)
										Else
											Draw.NewText(Draw.Doc, cSTag, Draw.Transform(AnchorPoint, Text1.Angle), TextFormatted, Text1.DrawStyle.Style)
										End If
									End If
								End If

								If (t2.HasValue Or Text2.HasText) And Text2.Align <> Draw.Align.None Then
									TextFormatted = Text2.TextFormat2(Utilities.nz(t2.Value, ""), d2.Value, DataRow)
									If TextFormatted <> "" Then
										AnchorPoint = Draw.PointsAdd(DependentPoint, Text2.p)
										If DisplayTextBoxes Then
											TextBox.Text2 = TextFormatted
										ElseIf SaveExtents Then
											DrawArea.AddDrawTxt(Text2, AnchorPoint, TextFormatted)
										Else
											Draw.NewText(Draw.Doc, cSTag, Draw.Transform(AnchorPoint, Text2.Angle), TextFormatted, Text2.DrawStyle.Style)
										End If
									End If
								End If
							End If

						' DependentValueOnly draws levels that are independent of the primary
						' value. With both d1 and d2 present, the band spans from d1 to d2,
						' reaching down to PrimaryAxis.ScaleValue(DrawArea.PMax). The band is
						' filled with the colour value only for a vertical primary axis.
						Case Draw.CurveType.DependentValueOnly
							If d1.HasValue Or d2.HasValue Then
								If d1.HasValue And d2.HasValue Then
									If DrawArea.PrimaryAxisDirection = Draw.AxisDirection.Horizontal Then
										PrevDependentPoint.X = 0
										PrevDependentPoint.Y = DependentAxis.ScaleValue(d1.Value) + sy
									Else
										PrevDependentPoint.X = DependentAxis.ScaleValue(d1.Value) + sx
										PrevDependentPoint.Y = 0
									End If
								ElseIf d1.HasValue Then
									If DrawArea.PrimaryAxisDirection = Draw.AxisDirection.Horizontal Then
										DependentPoint.Y = DependentAxis.ScaleValue(d1.Value) + sy
									Else
										PrevDependentPoint.X = sx
										DependentPoint.X = DependentAxis.ScaleValue(d1.Value) + sx
									End If
								End If

								If d2.HasValue Then
									If DrawArea.PrimaryAxisDirection = Draw.AxisDirection.Horizontal Then
										DependentPoint.X = PrimaryAxis.ScaleValue(DrawArea.PMax)
										DependentPoint.Y = DependentAxis.ScaleValue(d2.Value) + sy
									Else
										DependentPoint.X = DependentAxis.ScaleValue(d2.Value) + sx
										DependentPoint.Y = PrimaryAxis.ScaleValue(DrawArea.PMax)
									End If
								End If

								If c.HasValue AndAlso DrawArea.PrimaryAxisDirection = Draw.AxisDirection.Vertical Then
									Line1 = ""
									Draw.PathAppend(Line1, "M", PrevDependentPoint.X, PrevDependentPoint.Y)
									Draw.PathAppend(Line1, "L", DependentPoint.X, PrevDependentPoint.Y)
									Draw.PathAppend(Line1, "L", DependentPoint.X, DependentPoint.Y)
									Draw.PathAppend(Line1, "L", PrevDependentPoint.X, DependentPoint.Y)
									Draw.PathAppend(Line1, "z", 0, 0)

									FillColor2 = System.Drawing.Color.FromArgb(CInt(c.Value))

									Style = "stroke:none;fill:rgb(" & FillColor2.R.ToString & "," & FillColor2.G.ToString & "," & FillColor2.B.ToString & ");fill-opacity:0.90"

									DependentPath = Draw.NewPath(Draw.Doc, cSTag, Line1, Style)
								End If

								' Horizontal primary axis: a full-width line at the level.
								' Vertical: a line from coordinate 0 to the level point.
								If DrawArea.PrimaryAxisDirection = Draw.AxisDirection.Horizontal Then
									Draw.PathAppend(s1, "M", 0, DependentPoint.Y)
									Draw.PathAppend(s1, "L", DrawArea.InnerBoundary.Width, DependentPoint.Y)
								Else
									Draw.PathAppend(s1, "M", DependentPoint.X, 0)
									Draw.PathAppend(s1, "L", DependentPoint.X, DependentPoint.Y)
								End If

								If DisplayText Then
									If (t1.HasValue Or Text1.HasText) And Text1.Align <> Draw.Align.None Then
										TextFormatted = Text1.TextFormat2(Utilities.nz(t1.Value, ""), d1.Value, DataRow)
										If TextFormatted <> "" Then
											AnchorPoint = New PointF((PrevDependentPoint.X + DependentPoint.X) / 2, PrevDependentPoint.Y)
											AnchorPoint = Draw.PointsAdd(AnchorPoint, Text1.p)
											If DisplayTextBoxes Then
												TextBox.Text1 = TextFormatted
											ElseIf SaveExtents Then
												DrawArea.AddDrawTxt(Text1, AnchorPoint, TextFormatted)
											Else
												Draw.NewText(Draw.Doc, cSTag, Draw.Transform(AnchorPoint, Text1.Angle), TextFormatted, Text1.DrawStyle.Style)
											End If
										End If
									End If
								End If
							End If

						' LineSegment draws an independent segment per row from (p, d1) to (p +
						' step, d2 or d1). Without a step, both ends share the same primary value.
						' Markers use Marker.Scale, not the per-row DScale, and all labels anchor
						' at the start point.
						Case Draw.CurveType.LineSegment
							If DrawArea.PrimaryAxisDirection = Draw.AxisDirection.Horizontal Then
								PrevDependentPoint.X = PrimaryAxis.ScaleValue(p.Value - DrawArea.OffsetValue)
								PrevDependentPoint.Y = DependentAxis.ScaleValue(d1.Value) + sy
								If sp.HasValue Then
									DependentPoint.X = PrimaryAxis.ScaleValue(p.Value - DrawArea.OffsetValue + sp.Value)
									DependentPoint.Y = DependentAxis.ScaleValue(Utilities.nz(d2.Value, d1.Value)) + sy
								Else
									DependentPoint.X = PrimaryAxis.ScaleValue(p.Value - DrawArea.OffsetValue)
									DependentPoint.Y = DependentAxis.ScaleValue(Utilities.nz(d2.Value, d1.Value)) + sy
								End If
							Else
								PrevDependentPoint.Y = PrimaryAxis.ScaleValue(p.Value - DrawArea.OffsetValue)
								PrevDependentPoint.X = DependentAxis.ScaleValue(d1.Value) + sx
								If sp.HasValue Then
									DependentPoint.Y = PrimaryAxis.ScaleValue(p.Value - DrawArea.OffsetValue + sp.Value)
									DependentPoint.X = DependentAxis.ScaleValue(Utilities.nz(d2.Value, d1.Value)) + sx
								Else
									DependentPoint.Y = PrimaryAxis.ScaleValue(p.Value - DrawArea.OffsetValue)
									DependentPoint.X = DependentAxis.ScaleValue(Utilities.nz(d2.Value, d1.Value)) + sx
								End If
							End If

							Draw.PathAppend(s1, "M", PrevDependentPoint.X, PrevDependentPoint.Y)

							Draw.PathAppend(s1, "L", DependentPoint.X, DependentPoint.Y)

							If DisplayMarker Then
								If d1.HasValue Then
									Draw.NewUse(Draw.Doc, cSTag, Draw.Transform(Marker.Scale, Draw.PointsAdd(PrevDependentPoint, Marker.p), Marker.Angle), Marker.Symbol, "")
									If SaveExtents Then
										DrawArea.AddExtent(DrawArea.Positions, PrevDependentPoint, ExtentWidth, ExtentHeight)
									End If
								End If
								If d2.HasValue Then
									Draw.NewUse(Draw.Doc, cSTag, Draw.Transform(Marker.Scale, Draw.PointsAdd(DependentPoint, Marker.p), Marker.Angle), Marker.Symbol, "")
									If SaveExtents Then
										DrawArea.AddExtent(DrawArea.Positions, DependentPoint, ExtentWidth, ExtentHeight)
									End If
								End If
							End If

							If DisplayText Then
								If (t1.HasValue Or Text1.HasText) And Text1.Align <> Draw.Align.None Then
									TextFormatted = Text1.TextFormat2(Utilities.nz(t1.Value, ""), d1.Value, Nothing)
									If TextFormatted <> "" Then
										AnchorPoint = Draw.PointsAdd(PrevDependentPoint, Text1.p)
										If SaveExtents Then
											DrawArea.AddDrawTxt(Text1, AnchorPoint, TextFormatted)
										Else
											Draw.NewText(Draw.Doc, cSTag, Draw.Transform(AnchorPoint, Text1.Angle), TextFormatted, Text1.DrawStyle.Style)
										End If
										IgnoreCaption = False

									End If
								End If

								If (t2.HasValue Or Text2.HasText) And Text2.Align <> Draw.Align.None Then
									TextFormatted = Text2.TextFormat2(Utilities.nz(t2.Value, ""), d2.Value, Nothing)
									If TextFormatted <> "" Then
										AnchorPoint = Draw.PointsAdd(PrevDependentPoint, Text2.p)
										If SaveExtents Then
											DrawArea.AddDrawTxt(Text2, AnchorPoint, TextFormatted)
										Else
											Draw.NewText(Draw.Doc, cSTag, Draw.Transform(AnchorPoint, Text2.Angle), TextFormatted, Text2.DrawStyle.Style)
										End If
										IgnoreCaption = False

									End If
								End If

								If (t3.HasValue Or Text3.HasText) And Text3.Align <> Draw.Align.None Then
									TextFormatted = Text3.TextFormat2(Utilities.nz(t3.Value, ""), d3.Value, Nothing)
									If TextFormatted <> "" Then
										AnchorPoint = Draw.PointsAdd(PrevDependentPoint, Text3.p)
										If SaveExtents Then
											DrawArea.AddDrawTxt(Text3, AnchorPoint, TextFormatted)
										Else
											Draw.NewText(Draw.Doc, cSTag, Draw.Transform(AnchorPoint, Text3.Angle), TextFormatted, Text3.DrawStyle.Style)
										End If
										IgnoreCaption = False

									End If
								End If

								If (t4.HasValue Or Text4.HasText) And Text4.Align <> Draw.Align.None Then
									TextFormatted = Text4.TextFormat2(Utilities.nz(t4.Value, ""), d4.Value, Nothing)
									If TextFormatted <> "" Then
										AnchorPoint = Draw.PointsAdd(PrevDependentPoint, Text4.p)
										If SaveExtents Then
											DrawArea.AddDrawTxt(Text4, AnchorPoint, TextFormatted)
										Else
											Draw.NewText(Draw.Doc, cSTag, Draw.Transform(AnchorPoint, Text4.Angle), TextFormatted, Text4.DrawStyle.Style)
										End If
										IgnoreCaption = False

									End If
								End If
							End If


						' Box draws a rectangle from (p, d1) to (p + step, d2), only when a colour
						' is given. Width is the X difference and height is the start Y minus the
						' end Y. The colour may be a Color object or an ARGB integer.
						Case Draw.CurveType.Box
							If DrawArea.PrimaryAxisDirection = Draw.AxisDirection.Horizontal Then
								PrevDependentPoint.X = PrimaryAxis.ScaleValue(p.Value - DrawArea.OffsetValue)
								PrevDependentPoint.Y = DependentAxis.ScaleValue(d1.Value) + sy
								DependentPoint.X = PrimaryAxis.ScaleValue(p.Value + sp.Value - DrawArea.OffsetValue)
								DependentPoint.Y = DependentAxis.ScaleValue(d2.Value) + sy
							Else
								PrevDependentPoint.Y = PrimaryAxis.ScaleValue(p.Value - DrawArea.OffsetValue)
								PrevDependentPoint.X = DependentAxis.ScaleValue(d1.Value) + sx
								DependentPoint.Y = PrimaryAxis.ScaleValue(p.Value + sp.Value - DrawArea.OffsetValue)
								DependentPoint.X = DependentAxis.ScaleValue(d2.Value) + sx
							End If

							If c.HasValue Then
								If TypeOf c.Value Is System.Drawing.Color Then
									FillColor3 = DirectCast(c.Value, System.Drawing.Color)
								Else
									FillColor3 = System.Drawing.Color.FromArgb(CInt(c.Value))
								End If
								StrokeColor3 = "stroke:black;stroke-width:0.1;fill:rgb(" & FillColor3.R.ToString & "," & FillColor3.G.ToString & "," & FillColor3.B.ToString & ");fill-opacity:0.90"
								Draw.NewRect(Draw.Doc, cSTag, PrevDependentPoint.X, PrevDependentPoint.Y, DependentPoint.X - PrevDependentPoint.X, PrevDependentPoint.Y - DependentPoint.Y, "", StrokeColor3)
							End If

						' Each WKT row is parsed again in full. Ring r covers Pts(NP(r)) to
						' Pts(NP(r+1) - 1). Horizontally, X maps to the primary axis and Y to the
						' dependent axis, and vertically the roles swap.
						Case Draw.CurveType.WKT

							Dim Pts(5000) As System.Windows.Point
							Dim NP(50) As Integer
							Dim NR As Integer
							Dim DPoint As PointF
							Dim n0 As Integer = 0
							Dim x As Double = 0
							Dim y As Double = 0

							Dim Perimeter As String = w.Value
							Dim GeometryType As String
							Dim XMin As Double = -999
							Dim YMin As Double = -999
							Dim XMax As Double = -999
							Dim YMax As Double = -999
							GeometryType = WKTParse(Perimeter, Pts, NP, NR, XMin, YMin, XMax, YMax)

							For Ring As Integer = 0 To NR - 1

								For j As Integer = NP(Ring) To NP(Ring + 1) - 1

									If DrawArea.PrimaryAxisDirection = Draw.AxisDirection.Horizontal Then
										DPoint.X = PrimaryAxis.ScaleValue(Pts(j).X - DrawArea.OffsetValue)
										DPoint.Y = DependentAxis.ScaleValue(Pts(j).Y) + sy
									Else
										DPoint.Y = PrimaryAxis.ScaleValue(Pts(j).Y - DrawArea.OffsetValue)
										DPoint.X = DependentAxis.ScaleValue(Pts(j).X) + sx
									End If

									' Every POINT vertex, and the first vertex of each ring,
									' starts a subpath. That vertex also becomes the anchor point
									' for labels.
									If GeometryType = "POINT" OrElse j = NP(Ring) Then
										DependentPoint = DPoint
										Draw.PathAppend(s1, "M", DPoint)
									Else
										Draw.PathAppend(s1, "L", DPoint)
									End If

									' The min/max marker choice here tests the row's d1, not the
									' vertex coordinates.
									If DisplayMinMarker AndAlso d1.Value < Math.Min(DependentAxis.StartValue, DependentAxis.EndValue) Then
										Draw.NewUse(Draw.Doc, cSTag, Draw.Transform(MinMarker.Scale), DPoint, MinMarker.Symbol)
										If SaveExtents Then
											DrawArea.AddExtent(DrawArea.Positions, DPoint, ExtentWidth, ExtentHeight)
										End If
									ElseIf DisplayMaxMarker AndAlso d1.Value > Math.Max(DependentAxis.StartValue, DependentAxis.EndValue) Then
										Draw.NewUse(Draw.Doc, cSTag, Draw.Transform(MaxMarker.Scale), DPoint, MaxMarker.Symbol)
										If SaveExtents Then
											DrawArea.AddExtent(DrawArea.Positions, DPoint, ExtentWidth, ExtentHeight)
										End If
									ElseIf DisplayMarker Then
										Draw.NewUse(Draw.Doc, cSTag, Draw.Transform(Marker.Scale, DPoint, Marker.Angle), Marker.Symbol, "")
										If SaveExtents Then
											DrawArea.AddExtent(DrawArea.Positions, DPoint, ExtentWidth, ExtentHeight)
										End If
									End If

									n0 = n0 + 1
									x = x + DPoint.X
									y = y + DPoint.Y

								Next
							Next

							TextFormatted = ""

							If DisplayText Then

								' Option Compare Text makes "Polygon" equal the "POLYGON" returned
								' by WKTParse. Such labels sit at the mean of all vertices. Other
								' geometry types label at the last ring's first vertex.
								If GeometryType = "Polygon" Then
									DependentPoint.X = x / n0
									DependentPoint.Y = y / n0
								End If

								If t1.HasValue And Text1.Align <> Draw.Align.None Then
									TextFormatted = Text1.TextFormat2(Utilities.nz(t1.Value, ""), Nothing, Nothing)
									If TextFormatted <> "" Then
										AnchorPoint = Draw.PointsAdd(DependentPoint, Text1.p)
										If SaveExtents Then
											DrawArea.AddDrawTxt(Text1, AnchorPoint, TextFormatted)
										Else
											Draw.NewText(Draw.Doc, cSTag, Draw.Transform(AnchorPoint, Text1.Angle), TextFormatted, Text1.DrawStyle.Style)
										End If
										IgnoreCaption = False
									End If
								End If

								If t2.HasValue And Text2.Align <> Draw.Align.None Then
									TextFormatted = Text2.TextFormat2(Utilities.nz(t2.Value, ""), Nothing, Nothing)
									If TextFormatted <> "" Then
										AnchorPoint = Draw.PointsAdd(DependentPoint, Text2.p)
										If SaveExtents Then
											DrawArea.AddDrawTxt(Text2, AnchorPoint, TextFormatted)
										Else
											Draw.NewText(Draw.Doc, cSTag, Draw.Transform(AnchorPoint, Text2.Angle), TextFormatted, Text2.DrawStyle.Style)
										End If
										IgnoreCaption = False
									End If
								End If

								If t3.HasValue And Text3.Align <> Draw.Align.None Then
									TextFormatted = Text3.TextFormat2(Utilities.nz(t3.Value, ""), Nothing, Nothing)
									If TextFormatted <> "" Then
										AnchorPoint = Draw.PointsAdd(DependentPoint, Text3.p)
										If SaveExtents Then
											DrawArea.AddDrawTxt(Text3, AnchorPoint, TextFormatted)
										Else
											Draw.NewText(Draw.Doc, cSTag, Draw.Transform(AnchorPoint, Text3.Angle), TextFormatted, Text3.DrawStyle.Style)
										End If
										IgnoreCaption = False
									End If
								End If

								If t4.HasValue And Text4.Align <> Draw.Align.None Then
									TextFormatted = Text4.TextFormat2(Utilities.nz(t4.Value, ""), Nothing, Nothing)
									If TextFormatted <> "" Then
										AnchorPoint = Draw.PointsAdd(DependentPoint, Text4.p)
										If SaveExtents Then
											DrawArea.AddDrawTxt(Text4, AnchorPoint, TextFormatted)
										Else
											Draw.NewText(Draw.Doc, cSTag, Draw.Transform(AnchorPoint, Text4.Angle), TextFormatted, Text4.DrawStyle.Style)
										End If
										IgnoreCaption = False
									End If
								End If
							End If

					End Select

					' A row with d1 keeps the segment open and records its primary value for the
					' interval test. A row without d1 makes the next point start a new subpath.
					If d1.HasValue Then
						OldPrimaryValue = PrimaryValue
						IgnoreCaption = False
					Else
						IgnoreCaption = True
					End If

					PrevDependentValue = d1.Value
					PrevDependentPoint = DependentPoint
					First = True
				Next

				' Flushes an out-of-range excursion that lasted until the last row. It uses the
				' same lowest-min and highest-max choice as inside the loop.
				If DisplayExtremeTextOnly AndAlso Clip Then
					If DisplayMinText Then
						If ExtremeTextDefs.Count > 0 Then
							TextDef = ExtremeTextDefs(0)

							For k = 0 To ExtremeTextDefs.Count - 1
								If TextDef.v > ExtremeTextDefs(k).v Then TextDef = ExtremeTextDefs(k)
							Next

							If SaveExtents Then
								DrawArea.AddDrawTxt(MinText, TextDef.tp, TextDef.Text)
							Else
								Draw.NewText(Draw.Doc, cSTag, Draw.Transform(TextDef.tp, MinText.Angle), TextDef.Text, MinText.DrawStyle.Style)
							End If

							ExtremeTextDefs.Clear()
						End If
					End If

					If DisplayMaxText Then
						If MaxExtremeTextDefs.Count > 0 Then
							TextDef = MaxExtremeTextDefs(0)

							For k = 0 To MaxExtremeTextDefs.Count - 1
								If TextDef.v < MaxExtremeTextDefs(k).v Then TextDef = MaxExtremeTextDefs(k)
							Next

							If SaveExtents Then
								DrawArea.AddDrawTxt(MaxText, TextDef.tp, TextDef.Text)
							Else
								Draw.NewText(Draw.Doc, cSTag, Draw.Transform(TextDef.tp, MaxText.Angle), TextDef.Text, MaxText.DrawStyle.Style)
							End If

							MaxExtremeTextDefs.Clear()
						End If
					End If
				End If

				' Writes the collected path data. StepLine closes back to the edge unless its
				' style is "fill:none", Shape always closes, and ShapeDiff gets its stroke and
				' fill from the last colour. Scatter and Box have no case here, so their path
				' element keeps no data.
				Select Case CurveType
					Case Draw.CurveType.Line, Draw.CurveType.ScatterLine
						PathElement.SetAttribute("d", s1)
					Case Draw.CurveType.StepLine
						If InStr(PathElement.GetAttribute("style"), "Fill:none", CompareMethod.Text) = 0 Then
							If DependentAxis.StartValue < DependentAxis.EndValue Then
								Draw.PathAppend(s1, "L", sx, DependentPoint.Y)
								Draw.PathAppend(s1, "z", 0, 0)
							Else
								Draw.PathAppend(s1, "L", sl, DependentPoint.Y)
								Draw.PathAppend(s1, "z", 0, 0)
							End If
						End If
						PathElement.SetAttribute("d", s1)
					Case Draw.CurveType.Shape
						If DependentAxis.StartValue < DependentAxis.EndValue Then
							Draw.PathAppend(s1, "L", sx, DependentPoint.Y)
							Draw.PathAppend(s1, "z", 0, 0)
						Else
							Draw.PathAppend(s1, "L", sl, DependentPoint.Y)
							Draw.PathAppend(s1, "z", 0, 0)
						End If
						PathElement.SetAttribute("d", s1)
					Case Draw.CurveType.ShapeDiff
						PrevDrawStyle = New DrawStyle(Draw.StylesTab, StyleId, "", "stroke:black;stroke-width:0.1;fill:none")

						If s0 <> "" AndAlso FillColor <> System.Drawing.Color.Empty Then
							PrevDrawStyle.SetStrokeColor(FillColor)
						End If
						If s2 <> "" AndAlso FillColor <> System.Drawing.Color.Empty Then
							PrevDrawStyle.SetFillColor(FillColor)
							PrevDrawStyle.SetFillOpacity(0.9)
						End If
						PathElement.SetAttribute("style", PrevDrawStyle.Style)

						PathElement.SetAttribute("d", s0 + " " & s2)

					Case Draw.CurveType.Atterberg
						PathElement.SetAttribute("d", s1)
					Case Draw.CurveType.Bars
						PathElement.SetAttribute("d", s1)
					Case Draw.CurveType.PrimaryValueOnly
						PathElement.SetAttribute("d", s1)
					Case Draw.CurveType.DependentValueOnly
						PathElement.SetAttribute("d", s1)
					Case Draw.CurveType.LineSegment
						PathElement.SetAttribute("d", s1)
					Case Draw.CurveType.WKT
						PathElement.SetAttribute("d", s1)
				End Select
			End If

			' Only the first primary and dependent axes are drawn here, the primary one into both
			' groups and the dependent one into the static group.
			If DisplayPrimaryAxis Then
				PrimaryAxis.SVG(cPath, cSTag)
			End If

			If DisplayDependentAxis Then
				DependentAxis.SVG(cPath, cPath)
			End If

		Catch ex As Exception
			' Rendering errors are only shown. The Finally block still restores "Auto" so the next
			' render cycles symbols from the start again.
			MsgBox(ex.Message)
		Finally
			If AutoSymbolFlag Then
				Marker.Symbol = "Auto"
			End If
		End Try

	End Sub

	''' <summary>
	''' Returns "NP" when the Plastic column holds "N", or "n" under Option Compare Text. It returns
	''' DBNull for anything else, including null. The parameter list matches the *_Eval names handed
	''' to DrawExpr in LoadNew. A missing column sets the ByRef HasError and returns Nothing.
	''' </summary>
	Public Function TextExpr4_Eval(ByVal DrawCurve As DrawCurve, ByVal DRow As DataRow, ByRef HasError As Boolean) As Object

		Try
			If IsDBNull(DRow("Plastic")) Then
				Return System.DBNull.Value
			End If
			If DRow("Plastic") = "N" Then
				Return "NP"
			Else
				Return System.DBNull.Value
			End If
		Catch ex As Exception
			MsgBox(ex.Message)
			HasError = True
			Return Nothing
		End Try

	End Function

	''' <summary>
	''' Builds a table of the evaluated expressions, one row per filtered data row. Numeric results
	''' are stored as Single and text results as String. A value without a result stays DBNull. Any
	''' failed Read returns Nothing instead of a partial table.
	''' </summary>
	Public Function OutDataTable() As DataTable

		Dim DTab1 As New DataTable
		Dim DRow1 As DataRow

		Try
			' Unlike Size, a missing Table here yields Nothing from the indexer and not an early
			' exit. The IsNothing test below covers both cases.
			If Values.Text <> "" Then
				DataTable = Values.DataTable
			Else
				DataTable = Draw.DSet.Tables(Table)
			End If

			If IsNothing(DataTable) Then Return Nothing

			DTab1.Columns.Add("PrimaryExpr", GetType(Single))
			DTab1.Columns.Add("StepExpr", GetType(Single))
			DTab1.Columns.Add("DependentExpr1", GetType(Single))
			DTab1.Columns.Add("DependentExpr2", GetType(Single))
			DTab1.Columns.Add("DependentExpr3", GetType(Single))
			DTab1.Columns.Add("DependentExpr4", GetType(Single))
			DTab1.Columns.Add("ValueExpr", GetType(Single))
			DTab1.Columns.Add("WKTExpr", GetType(String))
			DTab1.Columns.Add("TextExpr1", GetType(String))
			DTab1.Columns.Add("TextExpr2", GetType(String))
			DTab1.Columns.Add("TextExpr3", GetType(String))
			DTab1.Columns.Add("TextExpr4", GetType(String))
			DTab1.Columns.Add("ColorExpr", GetType(String))
			DTab1.Columns.Add("MarkerExpr", GetType(String))
			DTab1.Columns.Add("ClassExpr", GetType(String))


			For Each Row In DataTable.Select(Filter)
				DataRow = Row
				If Not p.Read(DataRow, True) Then Return Nothing
				If Not sp.Read(DataRow, True) Then Return Nothing
				If Not d1.Read(DataRow, True) Then Return Nothing
				If Not d2.Read(DataRow, True) Then Return Nothing
				If Not d3.Read(DataRow, True) Then Return Nothing
				If Not d4.Read(DataRow, True) Then Return Nothing
				If Not w.Read(DataRow, False) Then Return Nothing
				If Not t1.Read(DataRow, False) Then Return Nothing
				If Not t2.Read(DataRow, False) Then Return Nothing
				If Not t3.Read(DataRow, False) Then Return Nothing
				If Not t4.Read(DataRow, False) Then Return Nothing
				If Not c.Read(DataRow, True) Then Return Nothing
				If Not m.Read(DataRow, False) Then Return Nothing
				If Not cl.Read(DataRow, True) Then Return Nothing

				DRow1 = DTab1.NewRow
				If p.HasValue AndAlso p.IsNumeric Then
					p.Value = Val(p.Value)
					DRow1("PrimaryExpr") = p.Value
				End If

				If sp.HasValue AndAlso sp.IsNumeric Then
					sp.Value = Val(sp.Value)
					DRow1("StepExpr") = sp.Value
				End If

				If d1.HasValue AndAlso d1.IsNumeric Then
					d1.Value = Val(d1.Value)
					DRow1("DependentExpr1") = d1.Value
				End If

				If d2.HasValue AndAlso d2.IsNumeric Then
					d2.Value = Val(d2.Value)
					DRow1("DependentExpr2") = d2.Value
				End If

				If d3.HasValue AndAlso d3.IsNumeric Then
					d3.Value = Val(d3.Value)
					DRow1("DependentExpr3") = d3.Value
				End If

				If d4.HasValue AndAlso d4.IsNumeric Then
					d4.Value = Val(d4.Value)
					DRow1("DependentExpr4") = d4.Value
				End If

				If v.HasValue Then
					DRow1("ValueExpr") = v.Value
				End If

				If w.HasValue Then
					DRow1("WKTExpr") = w.Value
				End If

				If t1.HasValue Then
					DRow1("TextExpr1") = t1.Value.ToString
				End If

				If t2.HasValue Then
					DRow1("TextExpr2") = t2.Value.ToString
				End If

				If t3.HasValue Then
					DRow1("TextExpr3") = t3.Value.ToString
				End If

				If t4.HasValue Then
					DRow1("TextExpr4") = t4.Value.ToString
				End If

				' Colour, marker and class are copied for every row, even when they have no value.
				DRow1("ColorExpr") = c.Value
				DRow1("MarkerExpr") = m.Value
				DRow1("ClassExpr") = cl.Value

				DTab1.Rows.Add(DRow1)

			Next

			Return DTab1
		Catch ex As Exception
			MsgBox(ex.Message)
			Return Nothing
		End Try
	End Function

	''' <summary>
	''' Parses geometry text into points p(), ring offsets np() and a ring count nr, and widens the
	''' bounding box in XMin..YMax. It returns the last geometry keyword found. Example: "POLYGON((0
	''' 0,4 0,4 3,0 0))" gives 4 points, nr 1, np(1) 4, X 0..4, Y 0..3 and "POLYGON". Keyword search
	''' is case-insensitive.
	''' </summary>
	Public Function WKTParse(ByVal WKT As String, ByRef p() As System.Windows.Point, ByRef np() As Integer, ByRef nr As Integer, Optional ByRef XMin As Double = -999, Optional ByRef YMin As Double = -999, Optional ByRef XMax As Double = -999, Optional ByRef YMax As Double = -999) As String

		Dim s0 As String
		Dim s, s2 As String
		Dim i, j, j0, j1, j2 As Integer
		Dim Points() As String
		Dim ps As String()
		ReDim ps(10)


		Try
			' pr is the running write index into p(). The ring offsets in np() count from it.
			nr = 0
			Dim pr As Integer = 0

			XMin = 9000000000
			YMin = 9000000000
			XMax = -9000000000
			YMax = -9000000000

			' Empty input returns "" with the bounds already set to ±9e9, so callers comparing
			' them against their own ranges change nothing.
			If WKT = "" Then
				Return ""
			End If

			s0 = WKT

			Change(s0, " (", "(")
			Change(s0, " (", "(")
			Change(s0, " (", "(")
			Change(s0, ",)", ")")

			' When no keyword is found, the return value stays unassigned (Nothing). Each keyword
			' section sets it before parsing, so a later match overrides an earlier one.
			i = InStr(s0, "MULTIPOLYGON", CompareMethod.Text)
			If i > 0 Then
				WKTParse = "MULTIPOLYGON"
				i = InStr(s0, "(", CompareMethod.Text)
			End If
			' np(r) is where ring r starts and np(r+1) where it ends. The callers pass freshly
			' dimensioned arrays, so unset entries are 0.
			np(0) = 0
			Do Until i <= 0
				nr = nr + 1
				np(nr) = np(nr - 1)
				' Skips the run of opening parentheses so j lands on the first coordinate
				' character, and the coordinate text runs up to the next ")".
				For j1 = i To s0.Length - 1
					If Mid(s0, j1, 1) <> "(" Then
						j = j1
						Exit For
					End If
				Next
				' A ring whose ")" is not found after j ends the MULTIPOLYGON loop.
				j2 = InStr(j + 1, s0, ")", CompareMethod.Text)
				If j2 < j Then Exit Do
				s2 = Mid(s0, j, j2 - j)
				' Coordinate pairs are comma separated, with x and y split on a space. For
				' example, "12.5 3" gives X 12.5 and Y 3. A pair lacking its second number makes
				' ps(1) out of range, and the Catch then returns "".
				Points = s2.Split(",")
				If Points.Length > 0 Then
					For j0 = 0 To Points.Length - 1
						s = Trim(Points(j0))
						Change(s, "  ", " ")
						ps = s.Split(" ")
						p(pr).X = Val(ps(0))
						p(pr).Y = Val(ps(1))
						pr = pr + 1
						np(nr) = np(nr) + 1
					Next
				End If

				' Parsing continues from the closing parenthesis. s0 shrinks as rings are
				' consumed, so the later keyword searches see only the remaining text.
				s0 = Mid(s0, j2)
				i = InStr(s0, "(", CompareMethod.Text)
			Loop

			i = InStr(s0, "MULTILINESTRING", CompareMethod.Text)
			If i > 0 Then
				WKTParse = "MULTILINESTRING"
				i = InStr(s0, "(", CompareMethod.Text)
			End If
			np(0) = 0
			Do Until i <= 0
				nr = nr + 1
				For j1 = i To s0.Length - 1
					If Mid(s0, j1, 1) <> "(" Then
						j = j1
						Exit For
					End If
				Next
				j2 = InStr(j + 1, s0, ")", CompareMethod.Text)
				If j2 < j Then Exit Do
				s2 = Mid(s0, j, j2 - j)
				Points = s2.Split(",")
				If Points.Length > 0 Then
					For j0 = 0 To Points.Length - 1
						s = Trim(Points(j0))
						Change(s, "  ", " ")
						ps = s.Split(" ")
						p(pr).X = Val(ps(0))
						p(pr).Y = Val(ps(1))
						pr = pr + 1
						np(nr) = np(nr) + 1
					Next
				End If

				s0 = Mid(s0, j2)
				i = InStr(s0, "(", CompareMethod.Text)
			Loop

			' Single POLYGON: nested "((" is collapsed to "(" before each ring. Further rings are
			' found either by another POLYGON keyword or by a ",(" separator.
			i = InStr(s0, "POLYGON", CompareMethod.Text)
			If i > 0 Then WKTParse = "POLYGON"
			np(0) = 0
			Do Until i <= 0
				nr = nr + 1
				' After this replacement, the text between the first "(" after the keyword and the
				' next ")" is one ring's coordinate list.
				s0 = Replace(s0, "((", "(")
				j = InStr(i, s0, "(", CompareMethod.Text)
				j2 = InStr(j + 1, s0, ")", CompareMethod.Text)
				If j2 < j Then Exit Do
				s2 = Mid(s0, j + 1, j2 - j - 1)
				Points = s2.Split(",")
				If Points.Length > 0 Then
					For j0 = 0 To Points.Length - 1
						s = Trim(Points(j0))
						Change(s, "  ", " ")
						ps = s.Split(" ")
						p(pr).X = Val(ps(0))
						p(pr).Y = Val(ps(1))
						pr = pr + 1
						np(nr) = np(nr) + 1
					Next
				End If

				' Moves past the ring just read. Without a further POLYGON or ",(", i becomes 0
				' and the loop ends.
				s0 = Mid(s0, j2)
				i = InStr(s0, "POLYGON", CompareMethod.Text)
				If i = 0 Then
					i = InStr(s0, ",(", CompareMethod.Text)
				End If
			Loop

			i = InStr(s0, "LINESTRING", CompareMethod.Text)
			If i > 0 Then WKTParse = "LINESTRING"
			np(0) = 0
			Do Until i <= 0
				nr = nr + 1
				s0 = Replace(s0, "((", "(")
				j = InStr(i, s0, "(", CompareMethod.Text)
				j2 = InStr(j + 1, s0, ")", CompareMethod.Text)
				If j2 < j Then Exit Do
				s2 = Mid(s0, j + 1, j2 - j - 1)
				Points = s2.Split(",")
				If Points.Length > 0 Then
					For j0 = 0 To Points.Length - 1
						s = Trim(Points(j0))
						Change(s, "  ", " ")
						ps = s.Split(" ")
						p(pr).X = Val(ps(0))
						p(pr).Y = Val(ps(1))
						pr = pr + 1
						np(nr) = np(nr) + 1
					Next
				End If

				s0 = Mid(s0, j2)
				i = InStr(s0, "LINESTRING", CompareMethod.Text)
			Loop

			i = InStr(s0, "POLYLINE", CompareMethod.Text)
			If i > 0 Then WKTParse = "POLYLINE"
			np(0) = 0
			Do Until i <= 0
				nr = nr + 1
				j = InStr(i, s0, "(", CompareMethod.Text)
				j2 = InStr(j + 1, s0, ")", CompareMethod.Text)
				If j2 < j Then Exit Do
				s2 = Mid(s0, j + 1, j2 - j - 1)
				Points = s2.Split(",")
				If Points.Length > 0 Then
					For j0 = 0 To Points.Length - 1
						s = Trim(Points(j0))
						Change(s, "  ", " ")
						ps = s.Split(" ")
						p(pr).X = Val(ps(0))
						p(pr).Y = Val(ps(1))
						pr = pr + 1
						np(nr) = np(nr) + 1
					Next
				End If

				s0 = Mid(s0, j2)
				i = InStr(s0, "POLYLINE", CompareMethod.Text)
			Loop

			i = InStr(s0, "POINT", CompareMethod.Text)
			If i > 0 Then WKTParse = "POINT"
			np(0) = 0
			Do Until i <= 0
				nr = nr + 1
				j = InStr(i, s0, "(", CompareMethod.Text)
				j2 = InStr(j + 1, s0, ")", CompareMethod.Text)
				If j2 < j Then Exit Do
				s2 = Mid(s0, j + 1, j2 - j - 1)
				Points = s2.Split(",")
				If Points.Length > 0 Then
					For j0 = 0 To Points.Length - 1
						s = Trim(Points(j0))
						Change(s, "  ", " ")
						ps = s.Split(" ")
						p(pr).X = Val(ps(0))
						p(pr).Y = Val(ps(1))
						pr = pr + 1
						np(nr) = np(nr) + 1
					Next
				End If

				s0 = Mid(s0, j2)
				i = InStr(s0, "POINT", CompareMethod.Text)
			Loop

			' The bounds come from every point parsed across all sections. When no point was
			' found, they stay at ±9e9.
			For i = 0 To pr - 1
				If p(i).X < XMin Then XMin = p(i).X
				If p(i).Y < YMin Then YMin = p(i).Y
				If p(i).X > XMax Then XMax = p(i).X
				If p(i).Y > YMax Then YMax = p(i).Y
			Next
		Catch ex As Exception
			' On any parse error the message is shown and an empty type is returned. p(), np() and
			' nr keep what was written before the failure.
			MsgBox(ex.ToString)
			Return ""
		Finally
			Points = Nothing
		End Try


	End Function

End Class
