' Holds saved map shortcuts (named extents) and the list of active map projections. A MapShortcut
' mirrors one row of its map's shortcut table: a constructor either reads an existing row through
' Load, or builds a new row, sets the fields, copies them in with UpdateRow and adds the row to
' the table. Save copies the fields back again before saving the whole map data set. Zoom converts
' the stored extent into the map's projection and zooms the map view to it. Most methods catch
' exceptions and show them in a message box instead of passing them to the caller.
Option Compare Text

Imports DBUtilities
Imports Utilities
Imports GeoAPI.Geometries
Imports GeoAPI.CoordinateSystems.Transformations
Imports ProjNet.CoordinateSystems.Transformations

#Region "Backward Compatiblity"
Structure PointType
    Dim stat As Double
    Dim x As Double
    Dim y As Double
    Dim z As Single
    Dim offset1 As Single
    Dim offset2 As Single
    Dim cd As Integer
End Structure

Structure RectType
    Dim x1 As Double
    Dim y1 As Double
    Dim z1 As Double
    Dim x2 As Double
    Dim y2 As Double
    Dim z2 As Double
End Structure
#End Region

#Region "MapShortcut Class"
''' <summary>
''' The public backing fields can be written directly and skip the properties. The DataRow only
''' changes when UpdateRow or Save runs.
''' </summary>
Public Class MapShortcut
    Public _MapId As Guid
    Public _ShortcutId As Guid
    Public _Shortcut As String
    Public _Description As String
    Public _Epsg As Integer
    Public _MinX As Double
    Public _MinY As Double
    Public _MaxX As Double
    Public _MaxY As Double
    Public _Internal As Boolean
    Public DataRow As DataRow
    Public Map As Map

    Public Property MapId As Guid
        Get
            Return _MapId
        End Get
        Set(value As Guid)
            _MapId = value
        End Set
    End Property

    Public Property ShortcutId As Guid
        Get
            Return _ShortcutId
        End Get
        Set(value As Guid)
            _ShortcutId = value
        End Set
    End Property

    Public Property Shortcut As String
        Get
            Return _Shortcut
        End Get
        Set(value As String)
            _Shortcut = value
        End Set
    End Property

    Public Property Description As String
        Get
            Return _Description
        End Get
        Set(value As String)
            _Description = value
        End Set
    End Property

    Public Property Epsg As Integer
        Get
            Return _Epsg
        End Get
        Set(value As Integer)
            _Epsg = value
        End Set
    End Property

    Public Property MinX As Double
        Get
            Return _MinX
        End Get
        Set(value As Double)
            _MinX = value
        End Set
    End Property

    Public Property MinY As Double
        Get
            Return _MinY
        End Get
        Set(value As Double)
            _MinY = value
        End Set
    End Property

    Public Property MaxX As Double
        Get
            Return _MaxX
        End Get
        Set(value As Double)
            _MaxX = value
        End Set
    End Property

    Public Property MaxY As Double
        Get
            Return _MaxY
        End Get
        Set(value As Double)
            _MaxY = value
        End Set
    End Property

    Public Property Internal As Boolean
        Get
            Return _Internal
        End Get
        Set(value As Boolean)
            _Internal = value
        End Set
    End Property

    ''' <summary>
    ''' Wraps an existing row and loads its values; the row is not added to the table again.
    ''' </summary>
    Public Sub New(Map As Map, DataRow As DataRow)
        Try
            Me.Map = Map
            Me.DataRow = DataRow
            Load(Me.DataRow)
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Sets only the map id, a new shortcut id and the name. Epsg stays 0, so Zoom treats the zero
    ''' extent as already being in map coordinates.
    ''' </summary>
    Public Sub New(Map As Map, Shortcut As String, Optional Internal As Boolean = False)
        Try
            Me.Map = Map
            DataRow = Me.Map.MapDataSet.MapShortcutsDataTab.NewRow
            Me.MapId = Map.MapId
            ShortcutId = Guid.NewGuid
            Me.Shortcut = Shortcut
            UpdateRow()
            ' The new row is detached until this Add, so the table receives it only after
            ' UpdateRow has filled it.
            Me.Map.MapDataSet.MapShortcutsDataTab.Rows.Add(DataRow)
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' MinX..MaxY are taken to be in the coordinate system named by Epsg; Zoom converts them from
    ''' there.
    ''' </summary>
    Public Sub New(Map As Map, Shortcut As String, Epsg As Integer, MinX As Double, MinY As Double, MaxX As Double, MaxY As Double, Optional Internal As Boolean = False)
        Try
            Me.Map = Map
            DataRow = Me.Map.MapDataSet.MapShortcutsDataTab.NewRow
            Me.MapId = Map.MapId
            ShortcutId = Guid.NewGuid
            Me.Shortcut = Shortcut
            Me.Epsg = Epsg
            Me.MinX = MinX
            Me.MinY = MinY
            Me.MaxX = MaxX
            Me.MaxY = MaxY
            Me.Internal = Internal
            UpdateRow()
            Me.Map.MapDataSet.MapShortcutsDataTab.Rows.Add(DataRow)
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' nz puts a default in place of each missing column value. The -999 used for Epsg and the
    ''' extent marks a value that was never set.
    ''' </summary>
    Public Sub Load(DataRow As DataRow)
        Try
            MapId = nz(DataRow("MapId"), Guid.Empty)
            ShortcutId = nz(DataRow("ShortCutId"), Guid.Empty)
            Shortcut = nz(DataRow("ShortCut"), "")
            Description = nz(DataRow("Description"), "")
            ' A missing Epsg becomes -999, and Zoom then uses the extent as it is because Epsg <=
            ' 0.
            Epsg = nz(DataRow("Epsg"), -999)
            MinX = nz(DataRow("MinX"), -999)
            MinY = nz(DataRow("MinY"), -999)
            MaxX = nz(DataRow("MaxX"), -999)
            MaxY = nz(DataRow("MaxY"), -999)
            Internal = nz(DataRow("Internal"), False)
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Must run before the row is added or the data set is saved; otherwise changes made through
    ''' the properties never reach the table.
    ''' </summary>
    Public Sub UpdateRow()
        Try
            DataRow("MapId") = nulv(MapId, Guid.Empty)
            DataRow("ShortCutId") = nulv(ShortcutId, Guid.Empty)
            DataRow("ShortCut") = nulv(Shortcut, "")
            DataRow("Description") = nulv(Description, "")
            DataRow("Epsg") = nulv(Epsg, -999)
            DataRow("MinX") = nulv(MinX, -999)
            DataRow("MinY") = nulv(MinY, -999)
            DataRow("MaxX") = nulv(MaxX, -999)
            DataRow("MaxY") = nulv(MaxY, -999)
            DataRow("Internal") = Internal
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' A row that was never saved is removed from the table at once. Any other row is only marked
    ''' deleted until the data set is saved.
    ''' </summary>
    Public Sub Delete()
        Try
            DataRow.Delete()
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Has no error handler, so failures reach the caller. It saves the whole map data set, not
    ''' just this row.
    ''' </summary>
    Public Sub Save()
        UpdateRow()
        Map.MapDataSet.Save(Nothing)
    End Sub

    ''' <summary>
    ''' Builds the envelope in the map's current projection and passes it to the view. No transform
    ''' is done when the projections match or when no valid EPSG is stored.
    ''' </summary>
    Public Sub Zoom()
        Dim CoordPre, CoordPost, Coord1, Coord2 As Coordinate
        Dim Envelope As Envelope
        Dim CoordinateTransform As ICoordinateTransformation
        Dim CoordinateTransformFactory As CoordinateTransformationFactory
        Dim MapProjection As MapProjection
        Try
            CoordPre = New Coordinate
            CoordPost = New Coordinate
            Coord1 = New Coordinate
            Coord2 = New Coordinate
            Envelope = New Envelope
            ' Example: Epsg equals Map.Epsg, with MinX=10, MaxX=20, MinY=5, MaxY=8. The envelope
            ' is x 10..20, y 5..8. The constructor takes its arguments in x1, x2, y1, y2 order.
            If Map.Epsg = Epsg Or Epsg <= 0 Then
                Envelope = New Envelope(MinX, MaxX, MinY, MaxY)
            Else
                CoordinateTransformFactory = New CoordinateTransformationFactory
                ' The shortcut's EPSG must be in the map's projection list. If it is not, Zoom
                ' returns without moving the view.
                MapProjection = Map.MapProjections.Find(MapProjection.FindByEpsg(Epsg))
                If IsNothing(MapProjection) Then Exit Sub
                ' EPSG 3857 on either side uses ProjNet's built-in WebMercator system instead of
                ' the list entry's coordinate system.
                If MapProjection.Epsg = 3857 Then
                    CoordinateTransform = CoordinateTransformFactory.CreateFromCoordinateSystems(ProjNet.CoordinateSystems.ProjectedCoordinateSystem.WebMercator, Map.MapProjection.CoordinateSystem)
                ElseIf Map.MapProjection.Epsg = 3857 Then
                    CoordinateTransform = CoordinateTransformFactory.CreateFromCoordinateSystems(MapProjection.CoordinateSystem, ProjNet.CoordinateSystems.ProjectedCoordinateSystem.WebMercator)
                Else
                    CoordinateTransform = CoordinateTransformFactory.CreateFromCoordinateSystems(MapProjection.CoordinateSystem, Map.MapProjection.CoordinateSystem)
                End If

                ' Only the two opposite corners are transformed. Envelope puts their coordinates
                ' in min/max order, so corners that swap during the transform still give a valid
                ' box.
                Coord1.X = MinX
                Coord1.Y = MinY
                CoordPre = CoordinateTransform.MathTransform.Transform(Coord1)
                Coord2.X = MaxX
                Coord2.Y = MaxY
                CoordPost = CoordinateTransform.MathTransform.Transform(Coord2)
                Envelope = New Envelope(CoordPre.X, CoordPost.X, CoordPre.Y, CoordPost.Y)
            End If
            Map.MapView.ZoomToBox(Envelope, False)
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Returns a predicate for List.Find. Because Option Compare Text is set, the = comparison
    ''' ignores case, so "Home" matches "home".
    ''' </summary>
    Shared Function FindByShortcut(ByVal Shortcut As String) As Predicate(Of MapShortcut)
        Return Function(MapShortcut2 As MapShortcut) Shortcut = MapShortcut2.Shortcut
    End Function

End Class
#End Region

#Region "MapProjectionList Class"
''' <summary>
''' Loads the active projection records from the database named by ConnectMap and wraps each record
''' as a MapProjection.
''' </summary>
Public Class MapProjectionList

    Public ConnectMap As String
    Public MapProjections As New List(Of MapProjection)

    ''' <summary>
    ''' Loads immediately. If loading fails, a message is shown and the list may be empty or only
    ''' partly filled.
    ''' </summary>
    Public Sub New(ConnectMap As String)
        Try
            Me.ConnectMap = ConnectMap
            Load()
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    Public Sub Load()
        Dim DataTable As DataTable
        Dim sql As String
        Dim Message As String = ""
        Dim ProjectionTable As dbTable
        Dim Row As DataRow
        Try
            ' The list is cleared first so that calling Load again replaces the entries instead of
            ' adding duplicates.
            MapProjections.Clear()
            ' Only rows whose ACTIVE value is not zero are read. The list order follows
            ' ProjectionGroup, then Sequence, then Projection.
            sql = "SELECT * FROM MapProjections WHERE ACTIVE <> 0 ORDER BY ProjectionGroup, Sequence, Projection"
            ProjectionTable = New dbTable(ConnectMap, sql, "MapProjections", True, False, Message, Nothing)
            DataTable = ProjectionTable.DataTable
            For Each Row In DataTable.Rows
                ' If one row fails to convert, the loop stops and the rows added before it stay in
                ' the list.
                MapProjections.Add(New MapProjection(Row))
            Next
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

End Class
#End Region
