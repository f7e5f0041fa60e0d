' Holds one row of the drSections table as editable properties and keeps it in step with the
' database through queries keyed on SectionId: LoadNew fills the properties, and Save, Copy and
' Delete write changes back. LoadNew must run before the other methods, because it builds the
' DrawExpr objects that Size, OutDataTable, AutoArrangePoints and SVG evaluate row by row. Size
' sets the PMin/PMax and DMin/DMax extents from the section and point tables. AutoArrangePoints
' writes a dxAuto offset into each point row, and SVG reads that offset when AutoArrange is set.
' It then renders one nested drawing per point into an SVG group. The public DataTable and DataRow
' fields are shared scratch state, so after any of these methods they hold whichever table and row
' that method last used.
Option Compare Text
Imports DBUtilities
Imports LogUtilities
Imports Utilities
Imports Utilities.Strings
Imports System.Xml
Imports devDept.Geometry
Imports System.Drawing
Imports DrawUtilities2.Draw

Partial Public Class DrawSection
  Inherits DrawUtilities2.DrawSectionReference
  Public Property AreaId() As Guid
  Public Property SectionName() As String
  Public Property Sequence() As Integer
  Public Property DesignTitle() As DrawTxt
  Public Property TableSection() As String
  Public Property Station1Expr() As String
  Public Property Station2Expr() As String
  Public Property Level1Expr() As String
  Public Property Level2Expr() As String
  Public Property Table() As String
  Public Property Values() As DrawValues
  Public Property ProjectIdExpr() As String
  Public Property PointIdExpr() As String
  Public Property StationExpr() As String
  Public Property OffsetExpr() As String
  Public Property AngleExpr() As String
  Public Property RefLevelExpr() As String
  Public Property TopExpr() As String
  Public Property BottomExpr() As String
  Public Property DrawingIdExpr() As String
  Public Property dxExpr() As String
  Public Property dzExpr() As String
  Public Property DBIdExpr() As String
  Public Property AutoArrange() As Boolean
  Public Property AutoArrangeDistance() As Single
  Public Property DisplayNorthArrow() As Boolean
  Public Property Clip() As Boolean
  Public Property CADLayer() As String

  ''' <summary>
  ''' Working fields that Size, OutDataTable, AutoArrangePoints and SVG each overwrite. Read them
  ''' only straight after the method whose results you need.
  ''' </summary>
  Public DataTable As DataTable
  Public DataRow As DataRow
  ''' <summary>
  ''' PMin and PMax are the extents along the primary (station) axis, and DMin and DMax the extents
  ''' along the dependent axis. All four are filled by Size.
  ''' </summary>
  Public PMin As Double
  Public PMax As Double
  Public DMin As Double
  Public DMax As Double
  ''' <summary>
  ''' Size sets this True only when at least one row of Table has a numeric station and reads
  ''' without failing.
  ''' </summary>
  Public HasData As Boolean = False
  Public HasError As Boolean = False
  ''' <summary>
  ''' Layer name given to the section's SVG group in SVG. LoadNew derives it from CADLayer, with
  ''' SectionName as the nz alternative.
  ''' </summary>
  Public CADLayerS As String = ""

  ''' <summary>
  ''' Size evaluates these against each row of TableSection. After that loop they still hold the
  ''' values from its last row.
  ''' </summary>
  Public s1, s2, l1, l2 As DrawExpr '|-- section limits
  Private pr As DrawExpr
  Private po As DrawExpr
  ''' <summary>
  ''' Per-point expressions evaluated against each row of Table. After Read, Value and HasValue
  ''' describe the row just read.
  ''' </summary>
  Private s, o, a, r, t, b, dr, dx, dz, DBId As DrawExpr

  ''' <summary>
  ''' Builds a section from an existing drSections row. Any failure is shown in a message box rather
  ''' than thrown, and LoadNew sets HasError.
  ''' </summary>
  Public Sub New(DrawArea As DrawArea, ARow As DataRow)
    Try
      LoadNew(DrawArea, ARow)
    Catch ex As Exception
      MsgBox(ex.ToString())
    End Try
  End Sub

  ''' <summary>
  ''' Creates and stores a brand-new section. The query is used to obtain a drSections table with
  ''' the right columns, a default row is appended and saved, and then that row is loaded.
  ''' </summary>
  Public Sub New(DrawArea As DrawArea)
    Dim DTable As dbTable = Nothing
    Dim DataTable As DataTable
    Dim SRow As DataRow
    Dim LogFile As String = ""
    Try
      Me.DrawArea = DrawArea
      Me.Draw = DrawArea.Draw

      DTable = New dbTable(Draw.ConnectDraw, "Select * from drSections where SectionId = {" & SectionId.ToString() & "}",
                           "drSections", True, False, LogFile, Nothing)
      DataTable = DTable.DataTable
      SRow = DataTable.NewRow()
      ' New rows belong to the given area and get a fresh SectionId, so later Save, Copy and
      ' Delete queries find exactly this row.
      SRow("AreaId") = DrawArea.AreaId
      SRow("SectionId") = Guid.NewGuid()
      SRow("SectionName") = "New Section"
      SRow("DesignTitle") = "New Section"

      DataTable.Rows.Add(SRow)
      ' The row is saved to the database before LoadNew, so the section exists there before it is
      ' edited.
      DTable.Save(LogFile)
      LoadNew(DrawArea, SRow)
    Catch ex As Exception
      MsgBox(ex.ToString())
      HasError = True
    End Try
  End Sub

  ''' <summary>
  ''' Copies every column into the properties, using nz defaults for null fields. For example, a
  ''' null Sequence becomes -999 and a null AutoArrangeDistance becomes 20.
  ''' </summary>
  Public Sub LoadNew(DrawArea As DrawArea, SRow As DataRow)
    Try
      Me.DrawArea = DrawArea
      Me.Draw = DrawArea.Draw
      AreaId = nz(SRow("AreaId"), Guid.Empty)
      SectionId = nz(SRow("SectionId"), Guid.Empty)
      SectionName = nz(SRow("SectionName"), "")
      Sequence = nz(SRow("Sequence"), -999)
      ' DesignTitle reads its own columns from the same row.
      DesignTitle = New DrawTxt(DrawArea, SRow, "DesignTitle", 0)
      TableSection = nz(SRow("TableSection"), "")
      Station1Expr = nz(SRow("Station1Expr"), "")
      Station2Expr = nz(SRow("Station2Expr"), "")
      Level1Expr = nz(SRow("Level1Expr"), "")
      Level2Expr = nz(SRow("Level2Expr"), "")
      Table = nz(SRow("Table"), "")
      Values = New DrawValues(SRow, "")
      ProjectIdExpr = nz(SRow("ProjectIdExpr"), "")
      PointIdExpr = nz(SRow("PointIdExpr"), "")
      StationExpr = nz(SRow("StationExpr"), "")
      OffsetExpr = nz(SRow("OffsetExpr"), "")
      AngleExpr = nz(SRow("AngleExpr"), "")
      RefLevelExpr = nz(SRow("RefLevelExpr"), "")
      TopExpr = nz(SRow("TopExpr"), "")
      BottomExpr = nz(SRow("BottomExpr"), "")
      DrawingIdExpr = nz(SRow("DrawingIdExpr"), "")
      dxExpr = nz(SRow("dxExpr"), "")
      dzExpr = nz(SRow("dzExpr"), "")
      DBIdExpr = nz(SRow("DBIdExpr"), "")
      AutoArrange = nz(SRow("AutoArrange"), False)
      AutoArrangeDistance = nz(SRow("AutoArrangeDistance"), 20)
      DisplayNorthArrow = nz(SRow("DisplayNorthArrow"), False)
      Clip = nz(SRow("Clip"), False)
      CADLayer = nz(SRow("CADLayer"), "")
      CADLayerS = nz(CADLayer, SectionName)
      Active = nz(SRow("Active"), False)
      ' Child rows come through the DrawingSections relation of the row's DataSet, and each one is
      ' handed to LoadReference.
      For Each XRow In SRow.GetChildRows("DrawingSections")
        LoadReference(XRow)
      Next

      '|-- Expressions
      s1 = New DrawExpr(Me, "Station1Expr_Eval", Station1Expr)
      s2 = New DrawExpr(Me, "Station2Expr_Eval", Station2Expr)
      l1 = New DrawExpr(Me, "Level1Expr_Eval", Level1Expr)
      l2 = New DrawExpr(Me, "Level2Expr_Eval", Level2Expr)
      pr = New DrawExpr(Me, "ProjectIdExpr_Eval", ProjectIdExpr)
      po = New DrawExpr(Me, "PointIdExpr_Eval", PointIdExpr)
      s = New DrawExpr(Me, "StationExpr_Eval", StationExpr)
      o = New DrawExpr(Me, "OffsetExpr_Eval", OffsetExpr)
      a = New DrawExpr(Me, "AngleExpr_Eval", AngleExpr)
      r = New DrawExpr(Me, "RefLevelExpr_Eval", RefLevelExpr)
      t = New DrawExpr(Me, "TopExpr_Eval", TopExpr)
      b = New DrawExpr(Me, "BottomExpr_Eval", BottomExpr)
      dr = New DrawExpr(Me, "DrawingIdExpr_Eval", DrawingIdExpr)
      dx = New DrawExpr(Me, "dxExpr_Eval", dxExpr)
      dz = New DrawExpr(Me, "dzExpr_Eval", dzExpr)
      DBId = New DrawExpr(Me, "DBIdExpr_Eval", DBIdExpr)

    Catch ex As Exception
      ' HasError lets callers tell that the section did not load completely.
      MsgBox(ex.ToString())
      HasError = True
    End Try


  End Sub

  ''' <summary>
  ''' Re-reads the row by SectionId and overwrites its columns from the properties. If no row
  ''' matches, the loop does nothing but DTable.Save still runs.
  ''' </summary>
  Public Sub Save()
    Dim DTable As dbTable
    Dim DataTable As DataTable
    Dim DRow As DataRow
    Dim LogFile As String = ""
    Try
      DTable = New dbTable(Draw.ConnectDraw, "Select * from drSections where SectionId = {" & SectionId.ToString() & "}",
                           "drSections", True, False, LogFile, Nothing)
      DataTable = DTable.DataTable
      For Each DRow In DataTable.Rows
        DRow("AreaId") = nulv(AreaId, Guid.Empty)
        DRow("SectionId") = nulv(SectionId, Guid.Empty)
        DRow("SectionName") = nulv(SectionName, "")
        DRow("Sequence") = nulv(Sequence, -999)
        ' DesignTitle and Values write their own columns into the same row.
        DesignTitle.Save(DRow)
        DRow("TableSection") = nulv(TableSection, "")
        DRow("Station1Expr") = nulv(Station1Expr, "")
        DRow("Station2Expr") = nulv(Station2Expr, "")
        DRow("Level1Expr") = nulv(Level1Expr, "")
        DRow("Level2Expr") = nulv(Level2Expr, "")
        DRow("Table") = nulv(Table, "")
        Values.Save(DRow)
        DRow("ProjectIdExpr") = nulv(ProjectIdExpr, "")
        DRow("PointIdExpr") = nulv(PointIdExpr, "")
        DRow("StationExpr") = nulv(StationExpr, "")
        DRow("OffsetExpr") = nulv(OffsetExpr, "")
        DRow("RefLevelExpr") = nulv(RefLevelExpr, "")
        DRow("AngleExpr") = nulv(AngleExpr, "")
        DRow("TopExpr") = nulv(TopExpr, "")
        DRow("BottomExpr") = nulv(BottomExpr, "")
        DRow("DrawingIdExpr") = nulv(DrawingIdExpr, "")
        DRow("dxExpr") = nulv(dxExpr, "")
        DRow("dzExpr") = nulv(dzExpr, "")
        DRow("DBIdExpr") = nulv(DBIdExpr, "")
        ' AutoArrange and Clip are written directly, without passing through nulv.
        DRow("AutoArrange") = AutoArrange
        DRow("AutoArrangeDistance") = nulv(AutoArrangeDistance, -999)
        DRow("Clip") = Clip
        DRow("CADLayer") = nulv(CADLayer, "")
        DRow("DisplayNorthArrow") = nulv(DisplayNorthArrow, "")
        DRow("Active") = nulv(Active, "")

      Next
      DTable.Save(LogFile)
      ' Persists the references that LoadNew loaded through LoadReference.
      SaveReference()
    Catch ex As Exception
      MsgBox(ex.ToString())
    End Try
  End Sub

  ''' <summary>
  ''' Duplicates only the drSections row, with a new SectionId and " Copy" appended to the name, and
  ''' returns a section loaded from it. Child reference rows are not copied here. Returns Nothing
  ''' when no row matches or an error occurs.
  ''' </summary>
  Public Function Copy() As DrawSection
    Dim DTable As dbTable
    Dim DataTable As DataTable, DataRow, NewRow As DataRow
    Dim LogFile As String = ""
    Try
      DTable = New dbTable(Draw.ConnectDraw, "Select * from drSections where SectionId = {" & SectionId.ToString() & "}",
                           "drSections", True, False, LogFile, Nothing)
      DataTable = DTable.DataTable
      If DataTable.Rows.Count > 0 Then
        DataRow = DataTable.Rows(0)
        NewRow = DataTable.NewRow()
        ' ItemArray copies every column, including the old SectionId, which the next line
        ' replaces.
        NewRow.ItemArray = DataRow.ItemArray
        NewRow("SectionId") = Guid.NewGuid()
        NewRow("SectionName") = NewRow("SectionName") + " Copy"
        ' The design title is reset to the new name. For example, a section named "A" gets both
        ' its name and its title set to "A Copy".
        NewRow("DesignTitle") = NewRow("SectionName")
        DataTable.Rows.Add(NewRow)
        DTable.Save(LogFile)
        Return New DrawSection(Me.DrawArea, NewRow)
      Else
        Return Nothing
      End If
    Catch ex As Exception
      MsgBox(ex.ToString())
      Return Nothing
    End Try
  End Function
  ''' <summary>
  ''' Marks every row matching SectionId as deleted and commits through DTable.Save. This object's
  ''' own properties are left as they were.
  ''' </summary>
  Public Sub Delete()
    Dim DTable As dbTable
    Dim DataTable As DataTable
    Dim DRow As DataRow
    Dim LogFile As String = ""
    Try
      DTable = New dbTable(Draw.ConnectDraw, "Select * from drSections where SectionId = {" & SectionId.ToString() & "}",
                           "drSections", True, False, LogFile, Nothing)
      DataTable = DTable.DataTable
      For Each DRow In DataTable.Rows
        DRow.Delete()
      Next
      DTable.Save(LogFile)
    Catch ex As Exception
      MsgBox(ex.ToString())
    End Try
  End Sub

  ''' <summary>
  ''' Makes two passes. The first scans TableSection rows for the s1/s2/l1/l2 limits, and the second
  ''' scans Table rows for point stations and depths. Any failing Read ends the method, leaving the
  ''' extents as far as they had got.
  ''' </summary>
  Public Sub Size()
    Dim da, db, dh As Single

    Try
      HasData = False
      If Draw.DSet.Tables.Contains(TableSection) Then
        DataTable = Draw.DSet.Tables(TableSection)
      Else
        Exit Sub
      End If
      If IsNothing(DataTable) Then Exit Sub
      ' The sentinels (±9e9) make the first real value win. If TableSection is missing, the method
      ' exits before this reset, so the previous extents remain.
      PMin = 9.0E+09
      PMax = -9.0E+09
      DMin = 9.0E+09
      DMax = -9.0E+09
      ' Example: rows with s1=100 and s2=250, then s1=50, give PMin=50 and PMax=250.
      For Each DataRow In DataTable.Rows
        If Not s1.Read(DataRow, True) Then Exit Sub
        If Not s2.Read(DataRow, True) Then Exit Sub
        If Not l1.Read(DataRow, True) Then Exit Sub
        If Not l2.Read(DataRow, True) Then Exit Sub
        If (s1.HasValue AndAlso s1.Value < PMin) Then PMin = CDbl(s1.Value)
        If (s1.HasValue AndAlso s1.Value > PMax) Then PMax = CDbl(s1.Value)
        If (s2.HasValue AndAlso s2.Value < PMin) Then PMin = CDbl(s2.Value)
        If (s2.HasValue AndAlso s2.Value > PMax) Then PMax = CDbl(s2.Value)
        If (l1.HasValue AndAlso l1.Value < DMin) Then DMin = CDbl(l1.Value)
        If (l1.HasValue AndAlso l1.Value > DMax) Then DMax = CDbl(l1.Value)
        If (l2.HasValue AndAlso l2.Value < DMin) Then DMin = CDbl(l2.Value)
        If (l2.HasValue AndAlso l2.Value > DMax) Then DMax = CDbl(l2.Value)
      Next

      '|-- Draw Points
      If Draw.DSet.Tables.Contains(Table) Then
        DataTable = Draw.DSet.Tables(Table)
      Else
        Exit Sub
      End If
      If IsNothing(DataTable) Then Exit Sub
      ' Ensures the dxAuto column exists, because SVG reads it whenever AutoArrange is set.
      If Not DataTable.Columns.Contains("dxAuto") Then DataTable.Columns.Add("dxAuto", GetType(Single))
      For Each DataRow In DataTable.Rows
        If Not s.Read(DataRow, True) Then Exit Sub
        ' Rows without a numeric station are skipped entirely: they neither widen the extents nor
        ' set HasData.
        If Not (s.HasValue And s.IsNumeric) Then Continue For
        If Not o.Read(DataRow, True) Then Exit Sub
        If Not r.Read(DataRow, True) Then Exit Sub
        If Not t.Read(DataRow, True) Then Exit Sub
        If Not b.Read(DataRow, True) Then Exit Sub
        HasData = True
        If (s.HasValue AndAlso s.Value < PMin) Then PMin = CDbl(s.Value)
        If (s.HasValue AndAlso s.Value > PMax) Then PMax = CDbl(s.Value)
        If r.HasValue Then  '|-- If RefLevel is Null or Empty, ignore
          da = CSng(nz(r.Value, 0))
          db = CSng(nz(t.Value, 0))
          ' Depth below the reference level. For example, a RefLevel of 100 and a Top of 2.5 give
          ' dh=97.5.
          dh = da - db
          If dh < DMin Then DMin = dh
          If dh > DMax Then DMax = dh
        End If
        If (b.HasValue AndAlso b.Value < DMin) Then DMin = CDbl(b.Value)
        If (b.HasValue AndAlso b.Value > DMax) Then DMax = CDbl(b.Value)
      Next
      ' When present, the level limits from the last TableSection row replace the computed depth
      ' range.
      If l1.HasValue Then DMin = CDbl(l1.Value)           '|-- already filtered
      If l2.HasValue Then DMax = CDbl(l2.Value)           '|-- already filtered

    Catch ex As Exception
      MsgBox(ex.ToString())
    End Try

  End Sub
  ''' <summary>
  ''' Tabulates the evaluated expressions as strings, one output row per source row. The source is
  ''' Values.DataTable when Values.Text is non-empty and Table otherwise. A single failing Read
  ''' returns Nothing for the whole table.
  ''' </summary>
  Public Function OutDataTable() As DataTable
    Dim ODataTable As New DataTable
    Try
      If Values.Text <> "" Then
        DataTable = Values.DataTable
      Else
        DataTable = Draw.DSet.Tables(Table)
      End If
      If IsNothing(DataTable) Then Return Nothing
      ODataTable.Columns.Add("ProjectIdExpr", GetType(String))
      ODataTable.Columns.Add("PointIdExpr", GetType(String))
      ODataTable.Columns.Add("StationExpr", GetType(String))
      ODataTable.Columns.Add("OffsetExpr", GetType(String))
      ODataTable.Columns.Add("AngleExpr", GetType(String))
      ODataTable.Columns.Add("RefLevelExpr", GetType(String))
      ODataTable.Columns.Add("TopExpr", GetType(String))
      ODataTable.Columns.Add("BottomExpr", GetType(String))
      ODataTable.Columns.Add("DrawingIdExpr", GetType(String))
      ODataTable.Columns.Add("dxExpr", GetType(String))
      ODataTable.Columns.Add("dzExpr", GetType(String))
      ODataTable.Columns.Add("DBIdExpr", GetType(String))

      For Each DataRow In DataTable.Rows
        ' The boolean passed to Read differs between expressions, and the same choices are used in
        ' SVG.
        If Not pr.Read(DataRow, False) Then Return Nothing
        If Not po.Read(DataRow, False) Then Return Nothing
        If Not s.Read(DataRow, True) Then Return Nothing
        If Not o.Read(DataRow, True) Then Return Nothing
        If Not a.Read(DataRow, True) Then Return Nothing
        If Not r.Read(DataRow, True) Then Return Nothing
        If Not t.Read(DataRow, False) Then Return Nothing
        If Not b.Read(DataRow, False) Then Return Nothing
        If Not dr.Read(DataRow, True) Then Return Nothing
        If Not dx.Read(DataRow, True) Then Return Nothing
        If Not dz.Read(DataRow, True) Then Return Nothing
        If Not DBId.Read(DataRow, False) Then Return Nothing
        Dim ODataRow As DataRow = ODataTable.NewRow
        ODataRow("ProjectIdExpr") = pr.Value.ToString
        ODataRow("PointIdExpr") = po.Value.ToString
        ODataRow("StationExpr") = s.Value.ToString
        ODataRow("OffsetExpr") = o.Value.ToString
        ODataRow("AngleExpr") = a.Value.ToString
        ODataRow("RefLevelExpr") = r.Value.ToString
        ODataRow("TopExpr") = t.Value.ToString
        ODataRow("BottomExpr") = b.Value.ToString
        ODataRow("DrawingIdExpr") = dr.Value.ToString
        ODataRow("dxExpr") = dx.Value.ToString
        ODataRow("dzExpr") = dz.Value.ToString
        ODataRow("DBIdExpr") = DBId.Value.ToString
        ODataTable.Rows.Add(ODataRow)
      Next

      Return ODataTable
    Catch ex As Exception
      MsgBox(ex.Message)
      Return Nothing
    End Try
  End Function

  ''' <summary>
  ''' The first pass computes a target x, in scaled drawing units, for each row so that neighbours
  ''' end up at least AutoArrangeDistance apart. The second pass stores target minus actual in
  ''' dxAuto.
  ''' </summary>
  Public Sub AutoArrangePoints()
    Try
      '|-- Draw Points
      DataTable = Draw.DSet.Tables(Table)
      If Not DataTable.Columns.Contains("dxAuto") Then DataTable.Columns.Add("dxAuto", GetType(Single))

      '|-- Store Instrument coordinate of points and left to right adjustmets
      Dim xp As Single
      ' Targets are indexed by row position. Skipped rows keep 0, and the next row compares
      ' against that 0.
      Dim xpx(DataTable.Rows.Count - 1) As Single
      For i = 0 To DataTable.Rows.Count - 1
        DataRow = DataTable.Rows(i)
        Debug.WriteLine(DataRow(37).ToString())
        If Not s.Read(DataRow, True) Then Exit Sub
        If Not (s.HasValue And s.IsNumeric) Then Continue For
        xp = DrawArea.PrimaryAxis.ScaleValue(s.Value)
        If i > 0 Then
          ' Example with a distance of 20: xpx(0)=100 and xp=110 at i=1 moves xpx(0) to 90 and
          ' keeps 110. Then xp=115 at i=2 finds no room (110 is not greater than 90+40), so
          ' xpx(2)=130.
          If xp < xpx(i - 1) + AutoArrangeDistance Then
            If i = 1 Then
              xpx(0) = xp - AutoArrangeDistance
              xpx(i) = xp
            ElseIf i > 1 Then
              ' When the previous point sits more than twice the distance from the one before it,
              ' there is room to push it left instead of pushing the current point right.
              If xpx(i - 1) > xpx(i - 2) + 2 * AutoArrangeDistance Then
                xpx(i - 1) = xpx(i - 1) - AutoArrangeDistance
                xpx(i) = xp
              Else
                xpx(i) = xpx(i - 1) + AutoArrangeDistance
              End If
            Else
              xpx(i) = xpx(i - 1) + AutoArrangeDistance
            End If
          Else
            xpx(i) = xp
          End If
        Else
          xpx(i) = xp
        End If
      Next


      '|-- Use locations determined above
      For i = 0 To DataTable.Rows.Count - 1
        DataRow = DataTable.Rows(i)
        If Not s.Read(DataRow, True) Then Exit Sub
        If Not (s.HasValue And s.IsNumeric) Then Continue For
        xp = DrawArea.PrimaryAxis.ScaleValue(s.Value)
        ' Offset from the true scaled position. For example, a target of 90 at a true position of
        ' 100 stores -10.
        DataRow("dxAuto") = xpx(i) - xp
      Next
    Catch ex As Exception
      MsgBox(ex.Message)
    End Try
  End Sub

  ''' <summary>
  ''' Adds one SVG group for the section. For each point row with a drawing id, it builds or reuses
  ''' a Draw for that drawing and renders it at the point's scaled position. It imports the result
  ''' into the group and draws a leader line when the point is shifted sideways.
  ''' </summary>
  Public Sub SVG(ByRef DefElement As XmlElement, ByRef pElement As XmlElement, ByRef psElement As XmlElement)
    Dim idrawElement, drawElement As XmlElement
    Dim ClipStyle As String = ""
    Dim DrawList As New List(Of DrawUtilities2.Draw)
    Dim Draw As New DrawUtilities2.Draw
    Dim vxProjectId, vxPointId, vxDrawingId As Guid
    Dim vx As Double
    Dim vo, va, vrl, vt, vh, vb, vw As Single
    Dim DrawingId As New Guid
    Dim DBCnxn As String = "", PtNo As String = ""
    Dim t1, t2 As Single

    Try
      ' The top of the inner boundary is the vertical origin added to scaled depths.
      t1 = DrawArea.InnerBoundary.p1.Y
      t2 = DrawArea.InnerBoundary.p2.Y
      DataTable = Me.Draw.DSet.Tables(Table)
      If IsNothing(DataTable) Then Exit Sub
      ' Clipping refers to the area's clip path by id.
      If Clip Then ClipStyle = "clip-path:url(#" & DrawArea.ClipPath & ")"
      ' The group id is the first 8 characters of SectionId.
      drawElement = NewG(Me.Draw.Doc, psElement, Mid(SectionId.ToString(), 1, 8), SectionName, "", "", CADLayerS, "", ClipStyle)
      If Not IsNothing(Me.Draw.ParentForm) Then _
        Me.Draw.ParentForm.ProgressBegin("Loading Points", 0, DataTable.Rows.Count)
      For Each DataRow In DataTable.Rows
        If Not pr.Read(DataRow, False) Then Exit Sub
        If Not po.Read(DataRow, False) Then Exit Sub
        If Not s.Read(DataRow, True) Then Exit Sub
        If Not (s.HasValue And s.IsNumeric) Then Continue For
        If Not o.Read(DataRow, True) Then Exit Sub
        If Not a.Read(DataRow, True) Then Exit Sub
        If Not r.Read(DataRow, True) Then Exit Sub
        If Not t.Read(DataRow, False) Then Exit Sub
        If Not b.Read(DataRow, False) Then Exit Sub
        If Not dr.Read(DataRow, True) Then Exit Sub
        ' Rows without a drawing id are skipped, because there is nothing to render for them.
        If Not dr.HasValue Then Continue For
        If Not dx.Read(DataRow, True) Then Exit Sub
        If Not dz.Read(DataRow, True) Then Exit Sub
        If Not DBId.Read(DataRow, False) Then Exit Sub
        vxProjectId = nz(pr.Value, Guid.Empty)
        vxPointId = nz(po.Value, Guid.Empty)
        vx = CDbl(s.Value)
        vo = CSng(nz(o.Value, 0))
        va = CSng(nz(a.Value, 0))
        vrl = CSng(nz(r.Value, 0))
        vt = CSng(nz(t.Value, 0))
        ' Same depth measure as Size: the point is placed at RefLevel minus Top.
        vh = vrl - vt
        vb = CSng(nz(b.Value, 0))
        vw = vrl - vb
        vxDrawingId = dr.Value
        ' PointNo takes precedence, and rows with it also need both project and point ids.
        ' Otherwise BoreholeNo must be non-empty. If neither column applies, PtNo keeps the
        ' previous row's value.
        If DataTable.Columns.Contains("PointNo") AndAlso Not IsDBNull(DataRow("PointNo")) Then
          PtNo = nz(DataRow("PointNo"), "")
          If Not pr.HasValue Then Continue For
          If Not po.HasValue Then Continue For
        ElseIf DataTable.Columns.Contains("BoreholeNo") AndAlso Not IsDBNull(DataRow("BoreholeNo")) Then
          PtNo = nz(DataRow("BoreholeNo"), "")
          If PtNo = "" Then Continue For
        End If
        If Not IsNothing(Me.Draw.ParentForm) Then
          Me.Draw.ParentForm.ProgressIncrement(PtNo)
          ' An abort from the form stops the loop, and the Finally block still ends the progress
          ' display.
          If Me.Draw.ParentForm.Abort Then Exit For
        End If

        Dim sp, ip As PointF
        ' sp is the true point position and ip the displayed position after the horizontal shift.
        sp.X = DrawArea.PrimaryAxis.ScaleValue(s.Value)
        sp.Y = DrawArea.DependentAxis.ScaleValue(vh) + t1
        ip = sp
        If AutoArrange Then   '|-- don't show Auto Adjust for Instrument Locations
          ' dxAuto comes from AutoArrangePoints. Otherwise the dx expression supplies the shift.
          ip.X += nz(DataRow("dxAuto"), 0)
        Else
          ip.X += nz(dx.Value, 0)
        End If

        ' Uses the connection of the DBList entry matching DBId, and falls back to ConnectData.
        If DBId.HasValue Then
          Dim x = Me.Draw.DBList.Find(MetaDataUtilities2.DB.FindByDBID(DBId.Value))
          If IsNothing(x) Then
            DBCnxn = Me.Draw.ConnectData
          Else
            DBCnxn = x.Connect
          End If
        Else
          DBCnxn = Me.Draw.ConnectData
        End If

        ' Draw objects are cached in DrawList by drawing id, and consecutive rows with the same id
        ' reuse the current one without a lookup. DBCnxn only matters when a Draw is created, so
        ' the first row for a drawing decides its connection.
        If vxDrawingId <> DrawingId Then
          '|-- Find Draw in DrawList to determine if it has been created already
          Draw = DrawList.Find(DrawUtilities2.Draw.FindByDrawingId(vxDrawingId))
          If IsNothing(Draw) Then
            Draw = New DrawUtilities2.Draw(Me.Draw.Sys, Me.Draw.ParentForm, DBCnxn, Me.Draw.DBList,
                                    vxDrawingId, DrawArea.PrimaryAxis.Scale, "", "", DrawArea.DependentAxis.Scale,
                                    "", "", "", "", "", "", "", "", "", "", "")
            Draw.Setup = Me.Draw.Setup
            DrawList.Add(Draw)
          End If
          Draw.DisplayMessages = False
          Draw.IsSectionPoint = True
          DrawingId = vxDrawingId
          ' When switching drawings, the parent's parameter values are copied into the child
          ' before the per-point ids are set below.
          For i = 0 To Me.Draw.Parameters.Count - 1
            Draw.Parameters(i).Value = Me.Draw.Parameters(i).Value
          Next
        End If

        If Not IsNothing(Draw) Then
          ' Without a point id, the point number goes into the first parameter. Otherwise the
          ' project and point ids fill the first two parameters.
          If vxPointId = Guid.Empty Then
            Draw.Parameters(0).Value = PtNo
          Else
            Draw.Parameters(0).Value = vxProjectId
            Draw.Parameters(1).Value = vxPointId
          End If
          Draw.LoadData(Me.Draw.DSet, DataRow)
          Draw.BlackAndWhite = Me.Draw.BlackAndWhite

          ' LoadData, Size and Create must run in this order before StaticElement1 and
          ' ScaledElement are read below.
          Draw.DRawFrame.FitHeight = True
          Draw.Size()
          Draw.Create()
          idrawElement = NewG(Me.Draw.Doc, drawElement, "", PtNo, "", Transform(ip), "", "", "")
          ' ImportNode copies the child's elements into this document. Their ids are cleared, and
          ' each is shifted left by SectionX. The static part is also shifted vertically by the
          ' frame's section offset, top margin and height.
          Dim se As XmlElement = CType(Me.Draw.Doc.ImportNode(Draw.StaticElement1, True), XmlElement)
          se.SetAttribute("id", "")
          se.SetAttribute("transform", Transform(-1 * Draw.DRawFrame.SectionX,
                                                 Draw.DRawFrame.SectionY + Draw.DRawFrame.TopMargin - Draw.DRawFrame.height))
          idrawElement.AppendChild(se)
          se = CType(Me.Draw.Doc.ImportNode(Draw.ScaledElement, True), XmlElement)
          se.SetAttribute("id", "")
          se.SetAttribute("transform", Transform(-1 * Draw.DRawFrame.SectionX, 0))
          idrawElement.AppendChild(se)

          ' Leader line from the true position: down by a third of the shift, across by the shift,
          ' then to the displayed point. For example, a dx of -12 gives a 4-unit drop.
          If Math.Abs(ip.X - sp.X) > 0 Then
            Dim ss As String = ""
            Dim dx As Single = ip.X - sp.X
            Dim d As Single = Math.Abs(dx) / 3
            PathAppend(ss, "M", sp)
            PathAppend(ss, "v", d, 0)
            PathAppend(ss, "h", dx, 0)
            PathAppend(ss, "L", ip)
            NewPath(Me.Draw.Doc, drawElement, ss, "stroke:black;stroke-width:0.2")
          End If

          ' Symbols used by the child are registered with the parent document so that their
          ' references resolve.
          If Not IsNothing(Draw.SymbolList) Then
            For Each sym As String In Draw.SymbolList
              Me.Draw.AddSymbolDef(sym)
            Next
          End If
        End If
      Next
    Catch ex As Exception
      MsgBox(ex.Message)
    Finally
      ' Runs on every exit, including the early Exit Sub paths, so the progress display always
      ' ends.
      If Not IsNothing(Me.Draw.ParentForm) Then Me.Draw.ParentForm.ProgressEnd
    End Try

  End Sub

End Class
