' Models one rectangular block of a gridded subsurface model and keeps it in step with a row of
' the project's ModelBlocksDataTab, holding an inner and an outer extent, a station and offset
' range, and the ModelCell children loaded through the "ModelBlockCells" relation. One of the
' generation methods fills ModelCells. They use either a plain grid over the inner extent, a grid
' refined by point density, a grid filtered by distance to an alignment, or a walk along an
' alignment's stations and offsets. Generate then builds each cell's stacked layers from nearby
' surfaces and borehole strata and bulk-saves them. The points handed to a generation method are
' stored in the Points field, which the recursive refinement reads afterwards. UpdateRow must run
' before Save so that edited properties reach the row.
Option Compare Text
Option Explicit On
Imports System.Collections.Generic
Imports System.Linq
Imports System.Data
Imports System
Imports System.Math
Imports System.Drawing
Imports System.Windows.Forms
Imports Utilities
Imports ProjectionUtilities
Imports SystemUtilities
Imports DBUtilities
Imports MetaDataUtilities2
Imports LogUtilities
Imports DMPUtilities

''' <summary>
''' Wraps one model block row; the DataRow it reads and writes is inherited from PointObject, and
''' every constructor except the parameterless one sets it before calling Load.
''' </summary>
Public Class ModelBlock
    Inherits PointObject

    ''' <summary>
    ''' Backing fields are Public as well as exposed through properties, so other code may change
    ''' them directly; the row only sees such changes after UpdateRow.
    ''' </summary>
    Public _ModelId As Guid
    Public _BlockId As Guid
    Public _BlockNo As Long
    Public _Block As String
    ''' <summary>
    ''' The inner rectangle (xi1,yi1)-(xi2,yi2) is the area the grid methods divide into cells;
    ''' InnerContains assumes xi1 &lt;= xi2 and yi1 &lt;= yi2, otherwise it matches nothing.
    ''' </summary>
    Public _xi1 As Double
    Public _yi1 As Double
    Public _xi2 As Double
    Public _yi2 As Double
    ''' <summary>
    ''' The outer rectangle is used only by OuterContains and OuterPoints here; the generation
    ''' methods never read it.
    ''' </summary>
    Public _xo1 As Double
    Public _yo1 As Double
    Public _xo2 As Double
    Public _yo2 As Double
    ''' <summary>
    ''' Station1/Station2 and Distance1/Distance2 bound the station and offset walk in
    ''' GenerateCellsByAlignment2; they are not the model-level Station1, Station2 and Distance used
    ''' by GenerateCellsByAlignment.
    ''' </summary>
    Public _Station1 As Double
    Public _Station2 As Double
    Public _Distance1 As Single
    Public _Distance2 As Single
    Public _SelectionId As Guid
    ''' <summary>
    ''' Loaded from and written back to the row only; no method here counts points into it, and
    ''' Generate declares its own local of the same name.
    ''' </summary>
    Public _PointCount As Integer
    Public _Active As Boolean
    Public _DataSourceId As Guid

    Public Property ModelId As Guid
        Get
            Return _ModelId
        End Get
        Set(value As Guid)
            _ModelId = value
        End Set
    End Property
    Public Property BlockId As Guid
        Get
            Return _BlockId
        End Get
        Set(value As Guid)
            _BlockId = value
        End Set
    End Property
    Public Property BlockNo As Long
        Get
            Return _BlockNo
        End Get
        Set(value As Long)
            _BlockNo = value
        End Set
    End Property
    Public Property Block As String
        Get
            Return _Block
        End Get
        Set(value As String)
            _Block = value
        End Set
    End Property

    ''' <summary>
    ''' Display label joining number and name, e.g. BlockNo 3 and Block "North" give "3 - North".
    ''' </summary>
    Public ReadOnly Property Title As String
        Get
            Return _BlockNo.ToString & " - " & _Block
        End Get
    End Property

    Public Property xi1 As Double
        Get
            Return _xi1
        End Get
        Set(value As Double)
            _xi1 = value
        End Set
    End Property
    Public Property yi1 As Double
        Get
            Return _yi1
        End Get
        Set(value As Double)
            _yi1 = value
        End Set
    End Property
    Public Property xi2 As Double
        Get
            Return _xi2
        End Get
        Set(value As Double)
            _xi2 = value
        End Set
    End Property
    Public Property yi2 As Double
        Get
            Return _yi2
        End Get
        Set(value As Double)
            _yi2 = value
        End Set
    End Property
    Public Property xo1 As Double
        Get
            Return _xo1
        End Get
        Set(value As Double)
            _xo1 = value
        End Set
    End Property
    Public Property yo1 As Double
        Get
            Return _yo1
        End Get
        Set(value As Double)
            _yo1 = value
        End Set
    End Property
    Public Property xo2 As Double
        Get
            Return _xo2
        End Get
        Set(value As Double)
            _xo2 = value
        End Set
    End Property
    Public Property yo2 As Double
        Get
            Return _yo2
        End Get
        Set(value As Double)
            _yo2 = value
        End Set
    End Property

    Public Property Station1 As Double
        Get
            Return _Station1
        End Get
        Set(value As Double)
            _Station1 = value
        End Set
    End Property
    Public Property Station2 As Double
        Get
            Return _Station2
        End Get
        Set(value As Double)
            _Station2 = value
        End Set
    End Property
    Public Property Distance1 As Single
        Get
            Return _Distance1
        End Get
        Set(value As Single)
            _Distance1 = value
        End Set
    End Property
    Public Property Distance2 As Single
        Get
            Return _Distance2
        End Get
        Set(value As Single)
            _Distance2 = value
        End Set
    End Property

    Public Property SelectionId As Guid
        Get
            Return _SelectionId
        End Get
        Set(value As Guid)
            _SelectionId = value
        End Set
    End Property
    Public Property PointCount As Integer
        Get
            Return _PointCount
        End Get
        Set(value As Integer)
            _PointCount = value
        End Set
    End Property
    Public Property Active As Boolean
        Get
            Return _Active
        End Get
        Set(value As Boolean)
            _Active = value
        End Set
    End Property

    Public Property DataSourceId As Guid
        Get
            Return _DataSourceId
        End Get
        Set(value As Guid)
            _DataSourceId = value
        End Set
    End Property

    ''' <summary>
    ''' Project is taken from Model in both row-backed constructors, so a block built with the
    ''' parameterless constructor has neither and every method that touches them will fail until
    ''' they are set.
    ''' </summary>
    Public Project As Project
    Public Model As Model
    ''' <summary>
    ''' Children of this block; Load fills it from existing child rows and the generation methods
    ''' append newly built cells, so it is only emptied through ClearCells.
    ''' </summary>
    Public ModelCells As New List(Of ModelCell)

    ''' <summary>
    ''' Grid column and row counts, derived by the extent and alignment methods from the inner
    ''' extent divided by the model cell size.
    ''' </summary>
    Public nX As Integer
    Public nY As Integer
    ''' <summary>
    ''' Point set of the last generation call; the recursive GenerateCellsByLOD overload counts
    ''' against this field instead of taking a list.
    ''' </summary>
    Public Points As New List(Of Point)

    ''' <summary>
    ''' Built on demand by UpdateSecondaryCoordinates and replaced on every call.
    ''' </summary>
    Private ProjectionList As ProjectionList
    Private Projections As List(Of Projection)
    Private Transformation As Transformation

    ''' <summary>
    ''' Compared with 1 when Generate joins the first two layers; it starts at 0 and no code in this
    ''' class assigns it.
    ''' </summary>
    Private TerrainType As Integer = 0

    'New 
    Sub New()

    End Sub
    'New 
    Sub New(Model As Model)

        ' Order matters: the new row is loaded first so every field gets its fallback value, then
        ' ModelId, a fresh BlockId and Active are set, written into the row, and only then is the
        ' row added to the table.
        Try

            Me.Model = Model
            Project = Model.Project

            ' NewRow gives a detached row carrying the table's schema and column defaults, so Load
            ' can read every column before the row belongs to the table.
            DataRow = Project.PointDataSet.ModelBlocksDataTab.NewRow

            Load(DataRow)

            ModelId = Me.Model.ModelId

            ' A new Guid per constructed block, so two blocks built for the same model never share
            ' a BlockId.
            BlockId = Guid.NewGuid

            Active = True

            ' Pushes the values into the row before Rows.Add, so the row enters the table already
            ' filled rather than with its initial column values.
            UpdateRow()

            Project.PointDataSet.ModelBlocksDataTab.Rows.Add(DataRow)

        Catch ex As Exception
            ' Failures are only shown in a message box; the object is then left partly initialised
            ' and the row may not have been added.
            MsgBox(ex.ToString)

        End Try

    End Sub
    'New
    Sub New(Model As Model, DataRow As DataRow)

        ' Wraps an existing row without writing anything back; its child cell rows are loaded as
        ' well.
        Try

            Me.Model = Model
            Project = Model.Project
            Me.DataRow = DataRow
            Load(DataRow)

        Catch ex As Exception
            MsgBox(ex.ToString)

        End Try

    End Sub

    'Load
    Private Sub Load(DataRow As DataRow)

        Dim sQuote As String = ""

        Try

            ' Each column is read through Strings.nz with a fallback argument: Guid.Empty for
            ' identifiers, "" for the name, -999 for numbers and False for Active.
            ModelId = Strings.nz(DataRow("ModelId"), Guid.Empty)

            BlockId = Strings.nz(DataRow("BlockId"), Guid.Empty)
            BlockNo = Strings.nz(DataRow("BlockNo"), -999)
            Block = Strings.nz(DataRow("Block"), "")
            xi1 = Strings.nz(DataRow("xi1"), -999)
            yi1 = Strings.nz(DataRow("yi1"), -999)
            xi2 = Strings.nz(DataRow("xi2"), -999)
            yi2 = Strings.nz(DataRow("yi2"), -999)
            xo1 = Strings.nz(DataRow("xo1"), -999)
            yo1 = Strings.nz(DataRow("yo1"), -999)
            xo2 = Strings.nz(DataRow("xo2"), -999)
            yo2 = Strings.nz(DataRow("yo2"), -999)
            Station1 = Strings.nz(DataRow("Station1"), -999)
            Station2 = Strings.nz(DataRow("Station2"), -999)
            Distance1 = Strings.nz(DataRow("Distance1"), -999)
            Distance2 = Strings.nz(DataRow("Distance2"), -999)

            SelectionId = Strings.nz(DataRow("SelectionId"), Guid.Empty)

            PointCount = Strings.nz(DataRow("PointCount"), -999)

            Active = Strings.nz(DataRow("Active"), False)
            DataSourceId = Strings.nz(DataRow("DataSourceId"), Guid.Empty)

            ' Child cells are loaded only when the cell table exists, through the
            ' "ModelBlockCells" relation, so each ModelCell is built from its own child row with
            ' this block as parent.
            If Not IsNothing(Project.PointDataSet.ModelCellsDataTab) Then
                ' ModelCells is not cleared first; this is safe because Load is private and is
                ' called once, from a constructor.
                For Each _ModelCellDataRow As DataRow In DataRow.GetChildRows("ModelBlockCells")
                    ModelCells.Add(New ModelCell(Me, _ModelCellDataRow))
                Next
            End If

        Catch ex As Exception
            MsgBox(ex.ToString)

        End Try

    End Sub
    'UpdateRow
    Public Sub UpdateRow()

        Dim sQuote As String = ""

        Try

            ' Mirrors Load column for column, passing each value through Strings.nulv with the
            ' same fallback argument Load uses, so a round trip keeps the markers consistent.
            DataRow("ModelId") = Strings.nulv(ModelId, Guid.Empty)

            DataRow("BlockId") = Strings.nulv(BlockId, Guid.Empty)
            DataRow("BlockNo") = Strings.nulv(BlockNo, -999)
            DataRow("Block") = Strings.nulv(Block, "")
            DataRow("xi1") = Strings.nulv(xi1, -999)
            DataRow("yi1") = Strings.nulv(yi1, -999)
            DataRow("xi2") = Strings.nulv(xi2, -999)
            DataRow("yi2") = Strings.nulv(yi2, -999)
            DataRow("xo1") = Strings.nulv(xo1, -999)
            DataRow("yo1") = Strings.nulv(yo1, -999)
            DataRow("xo2") = Strings.nulv(xo2, -999)
            DataRow("yo2") = Strings.nulv(yo2, -999)
            DataRow("Station1") = Strings.nulv(Station1, -999)
            DataRow("Station2") = Strings.nulv(Station2, -999)
            DataRow("Distance1") = Strings.nulv(Distance1, -999)
            DataRow("Distance2") = Strings.nulv(Distance2, -999)
            DataRow("SelectionId") = Strings.nulv(SelectionId, Guid.Empty)
            DataRow("PointCount") = Strings.nulv(PointCount, -999)
            ' Active is written as is, without going through Strings.nulv.
            DataRow("Active") = Active
            DataRow("DataSourceId") = Strings.nulv(DataSourceId, Guid.Empty)

        Catch ex As Exception
            MsgBox(ex.ToString)

        End Try

    End Sub
    'Save
    Public Sub Save()

        ' Copies the properties into the row first, since the dataset save works on rows, not on
        ' this object.
        UpdateRow()

        Project.PointDataSet.Save(Nothing, Nothing)

    End Sub
    'Delete
    Public Sub Delete()

        Try

            ' ADO.NET removes a row that was only added and not yet accepted; an accepted row is
            ' marked Deleted and removed from the store on the next save.
            DataRow.Delete()

        Catch ex As Exception
            MsgBox(ex.ToString)

        End Try

    End Sub

    'InnerContains
    Public Function InnerContains(x As Double, y As Double) As Boolean

        Try

            ' Closed rectangle test: points on the boundary count as inside, e.g. with xi1 = 0 and
            ' xi2 = 10 an x of 10 is accepted.
            If xi1 <= x AndAlso xi2 >= x AndAlso
                yi1 <= y AndAlso yi2 >= y Then
                Return True
            Else
                Return False
            End If

        Catch ex As Exception
            MsgBox(ex.ToString)
            Return False

        End Try

    End Function
    'OuterContains
    Public Function OuterContains(x As Double, y As Double) As Boolean

        Try

            If xo1 <= x AndAlso xo2 >= x AndAlso
                yo1 <= y AndAlso yo2 >= y Then
                Return True
            Else
                Return False
            End If

        Catch ex As Exception
            MsgBox(ex.ToString)
            Return False

        End Try

    End Function
    'InnerPoints
    Public Function InnerPoints() As List(Of Point)

        Try

            ' Assigning to the function name builds the result in place; on an exception Nothing
            ' is returned instead of a partial list.
            InnerPoints = New List(Of Point)

            ' Tests every point of the model, not the Points field, using each point's X1/Y1
            ' coordinates.
            For Each Point As Point In Model.Points
                If InnerContains(Point.X1, Point.Y1) Then
                    InnerPoints.Add(Point)
                End If
            Next

        Catch ex As Exception
            MsgBox(ex.ToString)
            Return Nothing

        End Try

    End Function
    'OuterPoints
    Public Function OuterPoints() As List(Of Point)

        Try

            OuterPoints = New List(Of Point)

            For Each Point As Point In Model.Points
                If OuterContains(Point.X1, Point.Y1) Then
                    OuterPoints.Add(Point)
                End If
            Next

        Catch ex As Exception
            MsgBox(ex.ToString)
            Return Nothing

        End Try

    End Function
    'GenerateCellsByExtent
    Public Sub GenerateCellsByExtent(Points As List(Of Point))

        Dim X As Integer
        Dim Y As Integer

        Dim cellx As Double
        Dim celly As Double

        Dim dX As Double
        Dim dY As Double

        Dim Level As Integer = 1

        Try

            ' Stored so the recursive GenerateCellsByLOD overload, which has no list parameter,
            ' counts against the same points.
            Me.Points = Points

            ' Reset so a bad cell size leaves the counts at 0 and trips the check below instead of
            ' keeping values from an earlier run.
            nX = 0
            nY = 0

            dX = Model.dX
            dY = Model.dY

            ' Guarding on a positive size avoids dividing by zero; Infinity converted to Integer
            ' would throw.
            If dX > 0 Then
                ' The Double quotient is rounded to Integer, so the grid may overshoot or fall
                ' short of the extent; e.g. a width of 107 with dX = 10 gives 11 columns that
                ' reach to 110.
                nX = (xi2 - xi1) / dX
            End If
            If dY > 0 Then
                nY = (yi2 - yi1) / dY
            End If

            ' Needs at least one column and one row; an extent narrower than half a cell rounds to
            ' 0 and stops here.
            If nX < 1 Or nY < 1 Then
                MsgBox("Error in model definition", MsgBoxStyle.Exclamation)
                Return
            End If

            ' Cell sizes below 1 are rejected even when they would give a valid count.
            If Model.dX < 1 Or Model.dY < 1 Then
                MsgBox("Error in model definition", MsgBoxStyle.Exclamation)
                Return
            End If

            ' Indices start at 1, and the centre of column X is xi1 + (X - 0.5) * dX; e.g. xi1 =
            ' 1000 and dX = 10 give centres 1005, 1015, 1025 and so on.
            For X = 1 To nX
                cellx = xi1 + X * dX - 0.5 * dX
                For Y = 1 To nY
                    celly = yi1 + Y * dY - 0.5 * dY

                    ' With level of detail on, a grid cell with fewer than Model.MaxPoints of the
                    ' selected points is kept whole at level 1; otherwise it is split into
                    ' quadrants recursively.
                    If Model.UseLOD Then

                        Dim PointList As New List(Of Point)
                        ' Point.FindByDistance builds the predicate that picks the points counted
                        ' for this cell from its centre and size.
                        PointList = Me.Points.FindAll(Point.FindByDistance(cellx, celly, dX, dY))
                        If PointList.Count < Model.MaxPoints Then
                            Dim ModelCell As New ModelCell(Me)
                            ModelCell.iX = X
                            ModelCell.iY = Y
                            ModelCell.Level = Level
                            ModelCell.X = cellx
                            ModelCell.Y = celly
                            ModelCell.dX = dX
                            ModelCell.dY = dY
                            ModelCell.Active = True
                            ModelCell.UpdateRow()
                            ModelCells.Add(ModelCell)
                        Else
                            ' The recursive overload adds the quadrant cells itself, so nothing is
                            ' added for the parent cell here.
                            GenerateCellsByLOD(X, Y, Level, cellx, celly, dX, dY)
                        End If

                    Else

                        ' Without level of detail every grid position becomes exactly one level-1
                        ' cell, so the block gets nX * nY cells.
                        Dim ModelCell As New ModelCell(Me)
                        ModelCell.iX = X
                        ModelCell.iY = Y
                        ModelCell.Level = 1
                        ModelCell.X = cellx
                        ModelCell.Y = celly
                        ModelCell.dX = dX
                        ModelCell.dY = dY
                        ModelCell.Active = True
                        ModelCell.UpdateRow()
                        ModelCells.Add(ModelCell)
                    End If

                Next
            Next

        Catch ex As Exception
            MsgBox(ex.ToString)

        End Try

    End Sub
    'GenerateCellsByLOD
    Public Sub GenerateCellsByLOD(Points As List(Of Point))

        Dim X As Integer
        Dim Y As Integer

        Dim cellx As Double
        Dim celly As Double

        Dim dX As Double
        Dim dY As Double

        Dim Level As Integer = 1

        Try

            ' Same grid as GenerateCellsByExtent but always refined by point density, regardless
            ' of Model.UseLOD.
            Me.Points = Points

            nX = 0
            nY = 0

            dX = Model.dX
            dY = Model.dY

            If dX > 0 Then
                nX = (xi2 - xi1) / dX
            End If
            If dY > 0 Then
                nY = (yi2 - yi1) / dY
            End If

            If nX < 1 Or nY < 1 Then
                MsgBox("Error in model definition", MsgBoxStyle.Exclamation)
                Return
            End If

            If dX < 1 Or dY < 1 Then
                MsgBox("Error in model definition", MsgBoxStyle.Exclamation)
                Return
            End If

            For X = 1 To nX
                cellx = xi1 + X * dX - 0.5 * dX
                For Y = 1 To nY
                    celly = yi1 + Y * dY - 0.5 * dY

                    Dim PointList As New List(Of Point)
                    PointList = Me.Points.FindAll(Point.FindByDistance(cellx, celly, dX, dY))
                    ' A whole grid cell needs strictly fewer than MaxPoints points; the recursive
                    ' step keeps a quadrant with up to MaxPoints.
                    If PointList.Count < Model.MaxPoints Then
                        Dim ModelCell As New ModelCell(Me)
                        ModelCell.iX = X
                        ModelCell.iY = Y
                        ModelCell.Level = Level
                        ModelCell.X = cellx
                        ModelCell.Y = celly
                        ModelCell.dX = dX
                        ModelCell.dY = dY
                        ModelCell.Active = True
                        ModelCell.UpdateRow()
                        ModelCells.Add(ModelCell)
                    Else
                        GenerateCellsByLOD(X, Y, Level, cellx, celly, dX, dY)
                    End If

                Next
            Next

        Catch ex As Exception
            MsgBox(ex.ToString)

        End Try

    End Sub
    'GenerateCellsByLOD
    Public Sub GenerateCellsByLOD(i As Integer, j As Integer, Level As Integer, X As Double, Y As Double, dX As Double, dY As Double)

        Dim iX(4) As Double
        Dim iY(4) As Double

        Try

            ' The halved sizes are the quadrant sizes, and each quadrant centre is half of the new
            ' size (a quarter of the parent size) from the parent centre. E.g. parent (100,200)
            ' with 10 x 10 gives 5 x 5 quadrants at (102.5,202.5), (102.5,197.5), (97.5,197.5) and
            ' (97.5,202.5).
            dX = dX / 2
            dY = dY / 2

            ' Level is a ByVal copy, so siblings share the same level and only deeper calls see a
            ' higher value.
            Level += 1

            iX(0) = X + dX / 2
            iY(0) = Y + dY / 2

            iX(1) = X + dX / 2
            iY(1) = Y - dY / 2

            iX(2) = X - dX / 2
            iY(2) = Y - dY / 2

            iX(3) = X - dX / 2
            iY(3) = Y + dY / 2

            For n = 0 To 3
                ' Recursion stops once Level reaches Model.MaxLevels, so a dense cluster cannot
                ' split forever; otherwise a quadrant with at most MaxPoints of the Points field
                ' is kept.
                If Level >= Model.MaxLevels OrElse Points.FindAll(Point.FindByDistance(iX(n), iY(n), dX, dY)).Count <= Model.MaxPoints Then
                    Dim ModelCell As New ModelCell(Me)
                    ' Every sub-cell keeps the grid indices of the top-level cell it came from, so
                    ' several cells can share one iX/iY pair and differ in Level, position and
                    ' size.
                    ModelCell.iX = i
                    ModelCell.iY = j
                    ModelCell.Level = Level
                    ModelCell.X = iX(n)
                    ModelCell.Y = iY(n)
                    ModelCell.dX = dX
                    ModelCell.dY = dY
                    ModelCell.Active = True
                    ModelCell.UpdateRow()
                    ModelCells.Add(ModelCell)
                Else
                    ' Splits further with the same grid indices and the halved size as the new
                    ' parent size.
                    GenerateCellsByLOD(i, j, Level, iX(n), iY(n), dX, dY)
                End If
            Next

        Catch ex As Exception
            MsgBox(ex.ToString)

        End Try

    End Sub
    'GenerateCellsByAlignment (Works)
    Public Sub GenerateCellsByAlignment(Alignment As Alignment, Points As List(Of Point))

        Dim X As Integer
        Dim Y As Integer

        Dim cellx As Double
        Dim celly As Double

        Dim dX As Double
        Dim dY As Double

        Dim Level As Integer = 0

        Dim Station As Double
        Dim Offset As Double

        Try

            ' The grid is the same as in GenerateCellsByExtent, but nX and nY are not reset to 0
            ' beforehand.
            Me.Points = Points

            dX = Model.dX
            dY = Model.dY

            If dX > 0 Then
                nX = (xi2 - xi1) / dX
            End If
            If dY > 0 Then
                nY = (yi2 - yi1) / dY
            End If

            If nX < 1 Or nY < 1 Then
                MsgBox("Error in model definition", MsgBoxStyle.Exclamation)
                Return
            End If

            If Model.dX < 1 Or Model.dY < 1 Then
                MsgBox("Error in model definition", MsgBoxStyle.Exclamation)
                Return
            End If

            For X = 1 To nX
                cellx = xi1 + X * dX - 0.5 * dX
                For Y = 1 To nY
                    celly = yi1 + Y * dY - 0.5 * dY

                    'Get Offset Station
                    Alignment.GetStationOffset(cellx, celly, Station, Offset)

                    'Test Station
                    If Station >= Strings.nz(Model.Station1, 0, -999) AndAlso
                            Station <= Strings.nz(Model.Station2, 999999, -999) Then
                        'Test Offset
                        If Abs(Offset) <= Strings.nz(Model.Distance, 0, -999) Then

                            ' Only cells inside the model's station range and within
                            ' Model.Distance on either side of the alignment get here; all others
                            ' are dropped without a cell.
                            If Model.UseLOD Then

                                Dim PointList As New List(Of Point)
                                PointList = Me.Points.FindAll(Point.FindByDistance(cellx, celly, dX, dY))
                                If PointList.Count < Model.MaxPoints Then
                                    Dim ModelCell As New ModelCell(Me)
                                    ModelCell.iX = X
                                    ModelCell.iY = Y
                                    ' In this branch unsplit cells are level 0 and the first split
                                    ' gives level 1, while the branch below assigns level 1.
                                    ModelCell.Level = Level
                                    ModelCell.X = cellx
                                    ModelCell.Y = celly
                                    ModelCell.dX = dX
                                    ModelCell.dY = dY
                                    ModelCell.Active = True
                                    ModelCell.UpdateRow()
                                    ModelCells.Add(ModelCell)
                                Else
                                    GenerateCellsByLOD(X, Y, Level, cellx, celly, dX, dY)
                                End If

                            Else

                                Dim ModelCell As New ModelCell(Me)
                                ModelCell.iX = X
                                ModelCell.iY = Y
                                ModelCell.Level = 1
                                ModelCell.X = cellx
                                ModelCell.Y = celly
                                ModelCell.dX = dX
                                ModelCell.dY = dY
                                ModelCell.Active = True
                                ModelCell.UpdateRow()
                                ModelCells.Add(ModelCell)
                            End If

                        End If
                    End If
                Next
            Next

        Catch ex As Exception
            MsgBox(ex.ToString)

        End Try

    End Sub
    'GenerateCellsByAlignment2 (Fast)
    Public Sub GenerateCellsByAlignment2(Alignment As Alignment)

        Dim X As Integer
        Dim Y As Integer

        Dim cellx As Double
        Dim celly As Double
        Dim cellElv As Double

        Dim dX As Double
        Dim dY As Double

        Dim Station As Double = 0
        Dim Offset As Double = 0
        Dim Level As Integer

        Dim nx1 As Double = 9000000000.0#
        Dim nx2 As Double = -9000000000.0#
        Dim ny1 As Double = 9000000000.0#
        Dim ny2 As Double = -9000000000.0#

        Level = 0

        Try

            'Get Block Size
            dX = Model.dX
            ' Cells are laid out in alignment space: dX steps along the station and dY steps
            ' across the offset, not along map axes.
            dY = Model.dY

            ' The walk needs positive dX and dY for the loops to advance; X counts station columns
            ' and Y offset rows, both from 1.
            X = 0
            Station = Me.Station1
            ' A column starts at each station below Station2, so the last one may run past it;
            ' e.g. Station1 = 0, Station2 = 25 and dX = 10 give columns starting at 0, 10 and 20,
            ' centred at 5, 15 and 25.
            While Station < Me.Station2

                X += 1

                Y = 0
                Offset = Me.Distance1
                ' Same rule across: an offset row starts at each offset from Distance1 while it
                ' stays below Distance2.
                While Offset < Me.Distance2

                    Y += 1

                    'Get XYZ 
                    Alignment.GetXYZ(Station + dX / 2, Offset + dY / 2, cellx, celly, cellElv)
                    ' Tracks the bounding box of all cell centres so the inner extent can be reset
                    ' to cover them afterwards.
                    If cellx < nx1 Then nx1 = cellx
                    If cellx > nx2 Then nx2 = cellx
                    If celly < ny1 Then ny1 = celly
                    If celly > ny2 Then ny2 = celly

                    Dim ModelCell As New ModelCell(Me)
                    ModelCell.iX = X
                    ModelCell.iY = Y
                    ModelCell.Level = Level
                    ModelCell.X = cellx
                    ModelCell.Y = celly
                    ModelCell.Z = cellElv
                    ' Z1, Z2 and Z3 are set at fixed depths below the alignment elevation; only Z3
                    ' changes, from 0.9 to 1.1 below Z, when Z is under -25.
                    If ModelCell.Z >= -25 Then
                        ModelCell.Z1 = ModelCell.Z - 0.6
                        ModelCell.Z2 = ModelCell.Z - 0.4
                        ModelCell.Z3 = ModelCell.Z - 0.9
                    Else
                        ModelCell.Z1 = ModelCell.Z - 0.6
                        ModelCell.Z2 = ModelCell.Z - 0.4
                        ModelCell.Z3 = ModelCell.Z - 1.1
                    End If
                    ModelCell.dX = dX
                    ModelCell.dY = dY
                    ' The alignment position of the centre is kept on the cell next to its map
                    ' coordinates.
                    ModelCell.Station = Station + dX / 2
                    ModelCell.Offset = Offset + dY / 2
                    ModelCell.Active = True
                    ModelCell.UpdateRow()
                    ModelCells.Add(ModelCell)

                    Offset += dY

                End While

                Station += dX

            End While

            ' The new inner extent is the centre bounding box widened by dY on all four sides, dY
            ' being used for the X sides as well. If no cell was made, the initial ±9e9 values
            ' leave xi1 greater than xi2, so InnerContains then matches nothing.
            Me.xi1 = nx1 - dY
            Me.xi2 = nx2 + dY
            Me.yi1 = ny1 - dY
            Me.yi2 = ny2 + dY

            ' The recomputed extent reaches the row only through this call; it is saved only when
            ' Save is called later.
            UpdateRow()

        Catch ex As Exception
            MsgBox(ex.ToString)

        End Try

    End Sub
    'ClearCells
    Public Sub ClearCells()

        Dim sCmd As String = ""
        Dim sMsg As String = ""

        Try

            ' Deletes this block's cells straight from the database, matching BlockId written in
            ' braces; the command passes through metaMisc.SQLPrepare with the connection string
            ' first.
            sCmd = "DELETE FROM ModelCells WHERE BlockId = '{" & BlockId.ToString & "}'"
            metaMisc.SQLPrepare(Project.PointDataSet.ConnectData, sCmd)

            dbExecuteSQL.ExecuteSQL(Project.PointDataSet.ConnectData, sCmd, sMsg, Nothing)

            ' The in-memory list and the whole ModelCellsDataTab are cleared, including rows of
            ' any other block held in that table.
            ModelCells.Clear()
            Project.PointDataSet.ModelCellsDataTab.Rows.Clear()

        Catch ex As Exception
            MsgBox(ex.ToString)

        End Try

    End Sub
    'ClearCellLayers
    Public Sub ClearCellLayers()

        Dim sCmd As String = ""
        Dim sMsg As String = ""

        Try

            'Clear Model
            If InStr(Project.PointDataSet.ConnectData, ".mdb", CompareMethod.Text) > 0 OrElse
                InStr(Project.PointDataSet.ConnectData, ".accdb", CompareMethod.Text) Then
                sCmd = "DELETE ModelCellLayers.* FROM ModelCellLayers INNER JOIN ModelCells ON ModelCells.CellId = ModelCellLayers.CellId" &
                       " WHERE ModelCells.BlockId = '{" & BlockId.ToString & "}'"
            Else
                sCmd = "DELETE ModelCellLayers FROM ModelCellLayers INNER JOIN ModelCells ON ModelCells.CellId = ModelCellLayers.CellId" &
                       " WHERE ModelCells.BlockId = '{" & BlockId.ToString & "}'"
            End If
            metaMisc.SQLPrepare(Project.PointDataSet.ConnectData, sCmd)

            dbExecuteSQL.ExecuteSQL(Project.PointDataSet.ConnectData, sCmd, sMsg, Nothing)

            'Delete from table
            For Each ModelCell As ModelCell In ModelCells
                ' The database delete leaves loaded objects untouched, so each cell's layer list
                ' is emptied here, then the whole layer table.
                ModelCell.ModelCellLayers.Clear()
            Next
            Project.PointDataSet.ModelCellLayersDataTab.Rows.Clear()

        Catch ex As Exception
            MsgBox(ex.ToString)

        End Try

    End Sub

    'Generate
    Public Sub Generate(FormMain As Object)

        Dim cellz As Single
        Dim celld As Double
        Dim iLayer As Integer
        Dim layerz As Single
        Dim bcellz As Double
        Dim c As Integer = 0
        Dim PointCount As Long = 0

        Try

            ' FormMain is late-bound: it must expose Msg, ProgressBegin, ProgressIncrement, Abort
            ' and ProgressEnd, or the calls fail at run time. DoEvents lets the label repaint
            ' during the long loop.
            FormMain.Msg.Text = "Block: " & Block & ": Clearing Cell Layers"
            Application.DoEvents()

            'Clear Cell Layers
            ClearCellLayers()

            FormMain.Msg.Text = "Block: " & Block & ": Generating Cell Layers"
            Application.DoEvents()

            ' The progress range runs from 0 to Count - 1, one step per cell.
            FormMain.ProgressBegin("Block: " & Block, 0, ModelCells.Count - 1)

            'Loop Cells
            For Each ModelCell As ModelCell In ModelCells.OrderBy(Function(mc) mc.iX).ThenBy(Function(mc) mc.iY)

                ' Counts processed cells only; this local hides the PointCount property and is not
                ' written back.
                PointCount += 1
                FormMain.ProgressIncrement("Cells: " & ModelCell.iX.ToString & "," & ModelCell.iY.ToString)

                ' Leaving here still runs the Finally block, but BulkSave is skipped, so layers
                ' built for earlier cells are not bulk-saved in this run.
                If FormMain.Abort Then Exit Sub

                ' cmList holds one ModelCellLayer per layer for this cell, in surface sequence
                ' order; c counts surfaces not skipped so far.
                Dim cmList As New List(Of ModelCellLayer)
                c = 0

                'Get Points
                Dim PointList As List(Of Point) = Project.GetPointList(ModelCell.X, ModelCell.Y, Strings.nz(Model.Distance, 100, -999))

                'Get Surface List
                Dim SurfaceList As List(Of Surface) = GetSurfaceList(PointList)

                ' Points within Model.Distance (100 by default) are fetched, the surfaces their
                ' strata reach are listed, and active non-collated surfaces are then visited in
                ' Sequence order.
                For Each Surface As Surface In From srf As Surface In Project.Surfaces _
                                                                        Where srf.Active AndAlso
                                                                            Not srf.Collate _
                                                                        Order By srf.Sequence

                    ' Non-terrain surfaces are used only when the nearby strata reach them; an
                    ' empty surface list lets every surface through.
                    If Not Surface.Terrain AndAlso
                            SurfaceList.Count > 0 AndAlso Not SurfaceList.Contains(Surface) Then
                        Continue For
                    End If

                    ' When the first surface used is a top surface and the cell has an elevation
                    ' above -999, that elevation becomes the top of the first layer instead of a
                    ' surface lookup.
                    If Surface.TB = "T" AndAlso c = 0 AndAlso
                            ModelCell.Z > -999 Then

                        Dim ModelCellLayer As New ModelCellLayer(ModelCell)
                        ModelCellLayer.D1 = 0
                        ModelCellLayer.D2 = 0
                        ModelCellLayer.Z1 = CSng(ModelCell.Z)
                        ModelCellLayer.r1 = 0
                        ' -99999 marks an undefined elevation; later steps test for it with "<
                        ' -99998".
                        ModelCellLayer.Z2 = -99999
                        ModelCellLayer.SurfaceId = Surface.SurfaceId
                        ModelCellLayer.Surface = Surface
                        ModelCellLayer.LayerId = Surface.LayerId
                        ModelCellLayer.Layer = Surface.Layer
                        ModelCellLayer.DefaultThickness = Strings.nz(Surface.DefaultThickness, 1, -999)
                        cmList.Add(ModelCellLayer)

                    Else

                        ' Surface.GetValue fills cellz and celld for the cell centre, using the
                        ' surface's own search distance, else the model's, else 100; if it finds
                        ' nothing this surface adds no layer.
                        If Surface.GetValue(ModelCell.X, ModelCell.Y, Strings.nz(Surface.Distance, Strings.nz(Model.Distance, 100, -999), -999), cellz, celld) Then

                            'Find LayerId
                            Dim ModelCellLayer As ModelCellLayer = cmList.Find(ModelCellLayer.FindByLayerId(Surface.LayerId))
                            ' Top and bottom surfaces of the same layer share one ModelCellLayer
                            ' found by LayerId, so a layer is created only by the first of its
                            ' surfaces and the second fills the other end.
                            If IsNothing(ModelCellLayer) Then
                                ModelCellLayer = New ModelCellLayer(ModelCell)
                                ModelCellLayer.D1 = 0
                                ModelCellLayer.D2 = 0
                                ModelCellLayer.Z1 = -99999
                                ModelCellLayer.Z2 = -99999
                                ModelCellLayer.SurfaceId = Surface.SurfaceId
                                ModelCellLayer.Surface = Surface
                                ModelCellLayer.LayerId = Surface.LayerId
                                ModelCellLayer.Layer = Surface.Layer
                                ModelCellLayer.DefaultThickness = Strings.nz(Surface.DefaultThickness, 1, -999)
                                cmList.Add(ModelCellLayer)
                            End If

                            ' A top surface sets Z1 with its r1 value, any other sets Z2 with r2;
                            ' these r values drive every later ratio test.
                            If Surface.TB = "T" Then
                                ModelCellLayer.Z1 = cellz
                                ModelCellLayer.r1 = celld
                            Else
                                ModelCellLayer.Z2 = cellz
                                ModelCellLayer.r2 = celld

                            End If

                            ' A base surface's bottom is always forced to the model bottom Z2,
                            ' whatever the lookup returned.
                            If Surface.Base Then
                                ModelCellLayer.Z2 = Me.Model.Z2
                            End If

                        End If

                    End If

                    ' Counts only surfaces that passed the filter, so the terrain rule above
                    ' applies to the first surface actually used.
                    c += 1

                Next

                ' Debug trace of the raw layers, repeated after each clean-up stage below.
                For Each ModelCellLayer As ModelCellLayer In cmList
                    System.Diagnostics.Debug.WriteLine(ModelCellLayer.Surface.bag & " " & Format(ModelCellLayer.Z1, "0.00") _
                                                        & " " & Format(ModelCellLayer.Z2, "0.00") _
                                                        & " " & Format(ModelCellLayer.r1, "0.######") _
                                                        & " " & Format(ModelCellLayer.r2, "0.######"))

                Next

                'Post Processing of ModelCellLayers
                If cmList.Count > 1 Then

                    '***** Compute Z1 for all Cell 1
                    For iLayer = 0 To cmList.Count - 2
                        Dim cmLayer As ModelCellLayer = cmList(iLayer)
                        Dim cmLayer1 As ModelCellLayer = cmList(iLayer + 1)

                        ' The first layer's top, if undefined, is rebuilt as its bottom plus
                        ' DefaultThickness; e.g. a bottom of 95 and a thickness of 1 give a top of
                        ' 96.
                        If iLayer = 0 AndAlso cmLayer.Z1 < -99998 AndAlso cmLayer.Z2 > -99998 Then cmLayer.Z1 = cmLayer.Z2 + cmLayer.DefaultThickness
                        If iLayer = 0 AndAlso cmLayer.Z2 < -99998 Then
                            cmLayer.Z2 = cmLayer.Z1
                            cmLayer.r2 = cmLayer.r1
                        End If

                        '***** Loop and fix base cells with undefined vertical and horizontal distances and fix no layer encounters
                        If cmLayer.Z2 < -99998 AndAlso cmLayer1.Z1 > -99998 Then
                            ' Adjacent layers fill each other's undefined boundary, top-down, so a
                            ' value can pass down through several layers; e.g. a layer with top 10
                            ' and no bottom above a layer with top 7 gets bottom 7.
                            cmLayer.Z2 = cmLayer1.Z1
                            cmLayer.r2 = cmLayer1.r1
                        End If
                        If cmLayer.Z2 > -99998 AndAlso cmLayer1.Z1 < -99998 Then
                            ' And the reverse: an undefined top of the lower layer takes the upper
                            ' layer's bottom.
                            cmLayer1.Z1 = cmLayer.Z2
                            cmLayer1.r1 = cmLayer.r2
                        End If

                    Next

                    For iLayer = 0 To cmList.Count - 1
                        Dim cmLayer As ModelCellLayer = cmList(iLayer)

                        '***** Fix layers whose bottom lies above their top
                        If cmLayer.Z1 < cmLayer.Z2 Then
                            ' Each inverted layer is turned into a thin one just below its top;
                            ' e.g. top 4 and bottom 6 give bottom 3.99.
                            cmLayer.Z2 = cmLayer.Z1 - 0.01
                            cmLayer.r2 = cmLayer.r1
                        End If

                    Next

                    '***** Loop and analyse layer encounters
ReprocessLayers:
                    ' Any removal below restarts the scan from the top, because the list shrinks
                    ' and the indices shift; each restart removes one layer, so the loop ends.
                    For iLayer = 0 To cmList.Count - 2
                        Dim cmLayer As ModelCellLayer = cmList(iLayer)
                        Dim cmLayer1 As ModelCellLayer = cmList(iLayer + 1)

                        ' bcellz is the first layer's top, the ceiling for every later layer.
                        If iLayer = 0 Then bcellz = cmLayer.Z1

                        '***** Fix layer 2 if it starts above the top
                        If cmLayer1.Z1 > bcellz Then
                            ' E.g. with a first top of 100, a lower layer starting at 101 is moved
                            ' to 99.99.
                            cmLayer1.Z1 = bcellz - 0.01
                        End If

                        '***** Check if TOP of layer 1 overlaps with BOTTOM of layer 2  
                        If cmLayer.Z1 < cmLayer1.Z2 Then
                            ' Conflicting layers are resolved by the r values: the lower layer is
                            ' dropped only when the upper layer's value is more than five times
                            ' larger in absolute size, e.g. 6 against 1.
                            If Abs(cmLayer.r1) > 5 * Abs(cmLayer1.r2) Then
                                cmLayer1.Delete()
                                cmList.Remove(cmLayer1)
                                GoTo ReprocessLayers
                            End If
                        End If

                        '***** Check if layer 2 is completely within layer 1  
                        If cmLayer.Z1 >= cmLayer1.Z1 AndAlso cmLayer.Z2 <= cmLayer1.Z2 Then
                            ' The lower layer lies within the upper one here, and the two r2
                            ' values are compared at the same fivefold ratio.
                            If Abs(cmLayer.r2) > 5 * Abs(cmLayer1.r2) Then
                                cmLayer1.Delete()
                                cmList.Remove(cmLayer1)
                                GoTo ReprocessLayers
                            End If
                        End If

                        '***** Check if layer 1 is completely within layer 2  
                        If iLayer > 0 AndAlso cmLayer.Z1 <= cmLayer1.Z1 AndAlso cmLayer.Z2 >= cmLayer1.Z2 Then
                            ' iLayer > 0 keeps the first layer from being removed by this test;
                            ' the upper layer goes when the lower one's r2 is more than five times
                            ' its own.
                            If Abs(cmLayer1.r2) > 5 * Abs(cmLayer.r2) Then
                                cmLayer.Delete()
                                cmList.Remove(cmLayer)
                                GoTo ReprocessLayers
                            End If
                        End If

                        '***** Check if BOTTOM of layer 1 overlaps with BOTTOM of layer 2
                        If cmLayer.Z2 < cmLayer1.Z2 Then
                            ' The bottoms are out of order here, and the lower layer is removed at
                            ' the same fivefold rule.
                            If Abs(cmLayer.r2) > 5 * Abs(cmLayer1.r2) Then
                                cmLayer1.Delete()
                                cmList.Remove(cmLayer1)
                                GoTo ReprocessLayers
                            End If
                        End If
                    Next

                    For Each ModelCellLayer As ModelCellLayer In cmList
                        System.Diagnostics.Debug.WriteLine(ModelCellLayer.Surface.bag & " " & Format(ModelCellLayer.Z1, "0.00") _
                                                            & " " & Format(ModelCellLayer.Z2, "0.00") _
                                                            & " " & Format(ModelCellLayer.r1, "0.######") _
                                                            & " " & Format(ModelCellLayer.r2, "0.######"))

                    Next

                    '***** Remove layers that are much nearer than the top of the layer below
ReprocessRatios:
                    ' A layer is removed when the r1 of the layer below is more than ten times its
                    ' own r2, e.g. 6 against 0.5; unlike the earlier tests this one can remove the
                    ' first layer.
                    For iLayer = 1 To cmList.Count - 1
                        Dim cmLayer0 As ModelCellLayer = cmList(iLayer - 1)
                        Dim cmLayer As ModelCellLayer = cmList(iLayer)

                        If Abs(cmLayer.r1) > 10 * Abs(cmLayer0.r2) Then
                            cmLayer0.Delete()
                            cmList.Remove(cmLayer0)
                            GoTo ReprocessRatios
                        End If
                    Next

                    For Each ModelCellLayer As ModelCellLayer In cmList
                        System.Diagnostics.Debug.WriteLine(ModelCellLayer.Surface.bag & " " & Format(ModelCellLayer.Z1, "0.00") _
                                                            & " " & Format(ModelCellLayer.Z2, "0.00") _
                                                            & " " & Format(ModelCellLayer.r1, "0.######") _
                                                            & " " & Format(ModelCellLayer.r2, "0.######"))

                    Next

                    '***** Join the bottom of each layer with the top of the next layer
                    For iLayer = 0 To cmList.Count - 2
                        Dim cmLayer As ModelCellLayer = cmList(iLayer)
                        Dim cmLayer1 As ModelCellLayer = cmList(iLayer + 1)

                        System.Diagnostics.Debug.WriteLine(cmLayer.Surface.bag & " " & Format(cmLayer.Z2, "0.00") & " " & Format(cmLayer.r2, "0.######"))
                        System.Diagnostics.Debug.WriteLine(cmLayer1.Surface.bag & " " & Format(cmLayer1.Z1, "0.00") & " " & Format(cmLayer1.r1, "0.######"))

                        ' Boundaries more than 40 apart are left as they are; closer ones are
                        ' merged into a single shared level layerz.
                        If Abs(cmLayer.Z2 - cmLayer1.Z1) < 40 Then
                            If iLayer = 0 AndAlso TerrainType = 1 Then
                                layerz = cmLayer1.Z1
                            ElseIf cmLayer.r2 < 0 And cmLayer1.r1 > 0 Then
                                If cmLayer.Z2 < cmLayer1.Z1 Then
                                    ' With opposite signs the meeting level weights each side by
                                    ' the absolute value of its r; e.g. bottom 5 with r2 = -1 and
                                    ' top 4 with r1 = 3 give (5 + 12) / 4 = 4.25.
                                    layerz = Round((cmLayer.Z2 * Abs(cmLayer.r2) + cmLayer1.Z1 * cmLayer1.r1) / (Abs(cmLayer.r2) + cmLayer1.r1), 2)
                                Else
                                    layerz = cmLayer1.Z1
                                End If
                            ElseIf cmLayer.r2 > 0 And cmLayer1.r1 > 0 Or cmLayer.r2 < 0 And cmLayer1.r1 < 0 Then
                                ' When the signs match, the same weighting uses the signed values.
                                ' In any other sign case layerz is not assigned here and keeps its
                                ' value from an earlier pair or cell.
                                layerz = Round((cmLayer.Z2 * cmLayer.r2 + cmLayer1.Z1 * cmLayer1.r1) / (cmLayer.r2 + cmLayer1.r1), 2)
                            End If

                            ' layerz is then limited by the lower layer's bottom and the upper
                            ' layer's top, moved by a quarter of that layer's span.
                            If layerz < cmLayer1.Z2 Then layerz = cmLayer1.Z2 + (cmLayer1.Z2 - cmLayer1.Z1) / 4
                            If layerz > cmLayer.Z1 Then layerz = cmLayer.Z1 - (cmLayer.Z2 - cmLayer1.Z1) / 4

                            ' Both layers are given the same boundary, so no gap or overlap
                            ' remains between them.
                            cmLayer.Z2 = layerz
                            cmLayer1.Z1 = layerz
                        End If

                        If Me.Model.bLayerId <> Guid.Empty AndAlso cmLayer.Z2 > cmLayer1.Z1 + 0.2 Then
                            Dim cmLayerGap As New ModelCellLayer(ModelCell)
                            cmLayerGap.Z1 = cmLayer.Z2
                            cmLayerGap.Z2 = cmLayer1.Z1
                            cmLayerGap.LayerId = Me.Model.bLayerId
                        End If
                    Next

                    '***** Remove layers whose bottom lies above their top
ReprocessOrder:
                    ' Any layer after the first that is still inverted is removed, restarting each
                    ' time for the same index reason as above.
                    For iLayer = 1 To cmList.Count - 1
                        Dim cmLayer As ModelCellLayer = cmList(iLayer)

                        If cmLayer.Z1 < cmLayer.Z2 Then
                            cmLayer.Delete()
                            cmList.Remove(cmLayer)
                            GoTo ReprocessOrder
                        End If
                    Next

                End If

                System.Diagnostics.Debug.WriteLine("")
                For Each ModelCellLayer As ModelCellLayer In cmList
                    System.Diagnostics.Debug.WriteLine(ModelCellLayer.Surface.bag & " " & Format(ModelCellLayer.Z1, "0.00") _
                                                        & " " & Format(ModelCellLayer.Z2, "0.00"))

                Next

                'Assign Depth
                For iLayer = 0 To cmList.Count - 1
                    Dim cmLayer As ModelCellLayer = cmList(iLayer)

                    ' An undefined bottom becomes top minus DefaultThickness, so each layer gets a
                    ' finite span before its depths are computed.
                    If cmLayer.Z2 < -99998 Then cmLayer.Z2 = cmLayer.Z1 - cmLayer.DefaultThickness

                    cmLayer.Z1 = System.Math.Round(cmLayer.Z1, 2)
                    cmLayer.Z2 = System.Math.Round(cmLayer.Z2, 2)

                    If iLayer = 0 Then
                        ' Depths are measured down from the first layer's top after rounding; e.g.
                        ' bcellz = 100 with a layer from 97.5 to 94 gives D1 = 2.5 and D2 = 6.
                        bcellz = cmLayer.Z1
                    End If

                    cmLayer.D1 = bcellz - cmLayer.Z1
                    cmLayer.D2 = bcellz - cmLayer.Z2

                    ' The layer row is written before the strata split, so the parent layer is
                    ' stored as well as any sub-layers made below.
                    cmLayer.UpdateRow()

                    ' When boreholes are nearby the layer is split into sub-layers following the
                    ' strata GetStataList returns for its surface; H, D1, D2 and L receive that
                    ' function's bottom, top depth, bottom depth and length.
                    If PointList.Count > 0 Then

                        Dim H As Single = 0
                        Dim D1 As Single = 0
                        Dim D2 As Single = 0
                        Dim L As Single = 0

                        'Get Stata
                        Dim StataList As List(Of Stratum) = GetStataList(PointList, cmLayer.Surface, H, D1, D2, L)

                        Dim timeAC As Single
                        Dim Pd As Single = 1
                        Dim dD2 As Single = 1
                        Dim Pn As Integer = 0
                        Dim PR As Double = 0
                        Dim MR As Double = 1
                        Dim LastPointId As Guid = Guid.Empty

                        ' timeAC scales the strata thicknesses to the layer: 1 for a base surface,
                        ' else Interval / L when the logged point reaches past the layer bottom or
                        ' the strata are longer than the layer; e.g. Interval 4 and L 8 give 0.5.
                        If cmLayer.Surface.Base Then
                            timeAC = 1
                        Else

                            If H > cmLayer.D2 Then
                                timeAC = cmLayer.Interval / L
                            ElseIf L > cmLayer.Interval Then
                                timeAC = cmLayer.Interval / L
                            Else
                                timeAC = 1
                            End If

                            ' With several strata each one is scaled by how its point's R compares
                            ' with the mean, so thicknesses still add up to the layer's interval.
                            If StataList.Count > 1 AndAlso Not cmLayer.Surface.Base Then

                                For Each Stratum As Stratum In StataList
                                    ' R is averaged over distinct points; comparing with the
                                    ' previous PointId counts each point once when its strata are
                                    ' adjacent in the list.
                                    If Stratum.Point.PointId <> LastPointId Then
                                        Pn += 1
                                        PR += Stratum.Point.R
                                        LastPointId = Stratum.Point.PointId
                                    End If
                                Next
                                MR = PR / Pn
                                PR = 0

                                For Each Stratum As Stratum In StataList
                                    ' Pd = (timeAC - 1) * (R / MR) + 1, clamped at 0; e.g. timeAC
                                    ' = 0.5 gives 0.5 for a point at the mean and 0 for one at
                                    ' twice the mean.
                                    Pd = (timeAC - 1) * (Stratum.Point.R / MR) + 1
                                    If Pd < 0 Then Pd = 0
                                    PR += Stratum.Interval * Pd
                                Next
                                ' A zero total would divide by zero, so it is replaced by 0.1
                                ' before the correction factor dD2 is taken.
                                If PR = 0 Then PR = 0.1
                                dD2 = cmLayer.Interval / PR

                                ' A negative dD2 takes over the value of timeAC, and timeAC is
                                ' then set to 1.
                                If dD2 < 0 Then
                                    dD2 = timeAC
                                    timeAC = 1
                                End If
                            End If

                        End If

                        ' Sub-layers are stacked from the layer top downward in Depth1 order, each
                        ' starting where the previous one ended.
                        layerz = cmLayer.Z1
                        Dim COUNT As Integer = 0
                        For Each Stratum As Stratum In StataList.OrderBy(Function(st) st.Depth1)
                            COUNT += 1
                            If StataList.Count > 1 Then
                                Pd = (timeAC - 1) * (Stratum.Point.R / MR) + 1
                            Else
                                Pd = timeAC
                            End If
                            If Pd > 0 Then
                                Dim Zt As Single = layerz
                                ' Bottom = current level minus the scaled interval; e.g. top 100,
                                ' interval 2, Pd 1 and dD2 1 give 98.
                                Dim Zb As Single = Round(layerz - Stratum.Interval * Pd * dD2, 2)
                                ' Once a stratum would pass the layer bottom, or it is the last
                                ' one, its bottom is adjusted; for a non-base surface it snaps to
                                ' the layer bottom, so e.g. strata of 2 and 3 in a layer from 100
                                ' to 94 end at 98 and 94.
                                If Zb < cmLayer.Z2 Or COUNT = StataList.Count Then
                                    If cmLayer.Surface.Base Then
                                        If Me.Model.ExtendToBase Then
                                            ' With ExtendToBase and a bLayerId set, the space
                                            ' between a base stratum that ends too high and the
                                            ' layer bottom becomes a separate sub-layer of that
                                            ' layer id; otherwise the stratum is stretched down to
                                            ' the bottom.
                                            If Zb > cmLayer.Z2 AndAlso Me.Model.bLayerId <> Guid.Empty Then
                                                Dim cmLayerUnknown As New ModelCellLayer(ModelCell)
                                                cmLayerUnknown.Z1 = Zb
                                                cmLayerUnknown.Z2 = cmLayer.Z2
                                                cmLayerUnknown.D1 = bcellz - cmLayerUnknown.Z1
                                                cmLayerUnknown.D2 = bcellz - cmLayerUnknown.Z2
                                                cmLayerUnknown.SurfaceId = cmLayer.SurfaceId
                                                cmLayerUnknown.LayerId = Me.Model.bLayerId
                                                cmLayerUnknown.UpdateRow()
                                            Else
                                                Zb = cmLayer.Z2
                                            End If
                                        Else
                                            ' Without ExtendToBase a base stratum keeps its own
                                            ' unscaled interval, even if that passes the layer
                                            ' bottom.
                                            Zb = Round(layerz - Stratum.Interval, 2)
                                        End If
                                    Else
                                        Zb = cmLayer.Z2
                                    End If
                                End If

                                ' Each sub-layer keeps the parent's surface, takes the stratum's
                                ' layer id and writes its row at once; layerz moves to its bottom
                                ' for the next stratum.
                                Dim cmLayer1 As New ModelCellLayer(ModelCell)
                                cmLayer1.Z1 = Zt
                                cmLayer1.Z2 = Zb
                                cmLayer1.D1 = bcellz - cmLayer1.Z1
                                cmLayer1.D2 = bcellz - cmLayer1.Z2
                                cmLayer1.SurfaceId = cmLayer.SurfaceId
                                cmLayer1.LayerId = Stratum.LayerId
                                cmLayer1.UpdateRow()
                                layerz = cmLayer1.Z2
                                cmLayer1.Layer = Stratum.Layer

                            End If
                        Next

                    End If
                Next
            Next

            FormMain.Msg.Text = "Saving Model ..."
            Application.DoEvents()

            Dim sMsg As String = ""
            ' All layer rows collected during the loop are written in one bulk save at the end
            ' rather than cell by cell.
            Project.PointDataSet.ModelCellLayersDataTable.BulkSave(sMsg)


        Catch ex As Exception
            MsgBox(ex.ToString)

        Finally
            ' Runs on success, on an exception and on an abort, so the progress display always
            ' ends.
            FormMain.Msg.Text = "Finished ..."

            FormMain.ProgressEnd()
        End Try

    End Sub
    'GetStataList
    Public Function GetStataList(PointList As List(Of Point), Surface As Surface, ByRef PBottom As Single, ByRef DTop As Single, ByRef DBottom As Single, ByRef Length As Single) As List(Of Stratum)

        Dim Point As Point
        Dim Stratum As Stratum
        Dim LastStratum As Stratum
        Dim NewStratum As Stratum
        Dim DType As Integer
        Dim TSurfaceId As Guid
        Dim BSurfaceId As Guid
        Dim Count As Integer = 0

        Try

            ' DTop and DBottom start inverted so the first matching stratum sets both. If nothing
            ' matches, Length ends as -99999 - 99999 = -199998.
            DTop = 99999
            DBottom = -99999
            Length = 0
            LastStratum = Nothing
            NewStratum = Nothing

            GetStataList = New List(Of Stratum)

            ' Points are taken in ascending R and each adds only strata that reach below what
            ' earlier points covered.
            For Each Point In PointList.OrderBy(Function(p) p.R)

                If Point.Strata.Count > 0 Then

                    ' A point whose bottom is not deeper than the depth already covered adds
                    ' nothing and is skipped.
                    If Point.Bottom > DBottom Then

                        Point.SurfaceAssignStrata()

                        For Each Stratum In Point.Strata.OrderBy(Function(s) s.Depth1)

                            ' Only strata whose top surface is the requested surface are gathered;
                            ' SurfaceAssignStrata must run first so TSurface is set.
                            If Not IsNothing(Stratum.TSurface) AndAlso Stratum.TSurface.SurfaceId = Surface.SurfaceId Then

                                ' Copies are made so the point's own strata are not changed when
                                ' depths are clipped or merged.
                                If Stratum.Depth2 > DBottom Then
                                    NewStratum = New Stratum
                                    NewStratum.CloneInert(Stratum)
                                    NewStratum.Layer = Project.LayerSeries.Layers.Find(Layer.FindByLayerId(Stratum.LayerId))

                                    ' Consecutive strata of the same layer merge, the earlier one
                                    ' extended to the new bottom; e.g. layer A from 2 to 5
                                    ' followed by A from 4 to 7 becomes A from 2 to 7.
                                    If Not IsNothing(LastStratum) AndAlso LastStratum.LayerId = NewStratum.LayerId Then
                                        LastStratum.Point = NewStratum.Point
                                        LastStratum.Depth2 = NewStratum.Depth2
                                        If LastStratum.Depth2 > DBottom Then DBottom = LastStratum.Depth2

                                    Else

                                        ' A new stratum is clipped to start at the current bottom,
                                        ' so kept strata never overlap; e.g. 3 to 8 after a bottom
                                        ' of 5 becomes 5 to 8.
                                        If NewStratum.Depth1 < DBottom Then NewStratum.Depth1 = DBottom
                                        If NewStratum.Depth1 < DTop Then DTop = NewStratum.Depth1
                                        If NewStratum.Depth2 > DBottom Then DBottom = NewStratum.Depth2
                                        GetStataList.Add(NewStratum)
                                        LastStratum = NewStratum

                                    End If

                                End If

                            Else

                                ' Strata of other surfaces starting at or below the covered bottom
                                ' are counted; once one is seen the matching interval is closed
                                ' below.
                                If DBottom > -9999 AndAlso Stratum.Depth1 >= DBottom Then Count += 1

                            End If

                        Next

                        PBottom = Point.Bottom
                        ' The scan stops after the first point that showed such a stratum, and
                        ' PBottom keeps that point's bottom.
                        If Count > 0 Then Exit For

                    End If

                End If

            Next

            Length = DBottom - DTop

        Catch ex As Exception
            MsgBox(ex.ToString)
            Return Nothing

        End Try

    End Function

    'GetSurfaceList
    Public Function GetSurfaceList(PointList As List(Of Point)) As List(Of Surface)

        Dim Point As Point
        Dim Strata As Stratum
        Dim Surface As Surface
        Dim LastDepth As Single
        Dim StartDepth As Single
        Dim StopDepth As Single

        Try

            ' StartDepth and StopDepth take no part in the result; LastDepth is how deep the chain
            ' of surfaces reaches so far.
            StartDepth = 99999
            StopDepth = 0
            LastDepth = 0

            GetSurfaceList = New List(Of Surface)

            ' Points are visited in ascending R, and each is only read if it reaches below
            ' LastDepth.
            For Each Point In PointList.OrderBy(Function(p) p.R)

                If Point.Strata.Count > 0 Then

                    If Point.Bottom > LastDepth Then

                        Debug.WriteLine(Point.PointNo)

                        Point.SurfaceAssignStrata()

                        For Each Strata In Point.Strata.OrderBy(Function(Stratum) Stratum.Depth1)

                            Debug.WriteLine(Strata.Depth1.ToString("0.00") & " " & Strata.Depth2.ToString("0.00") & " " &
                                              Strata.TDepth1.ToString("0.00") & " " & Strata.TDepth2.ToString("0.00"))

                            ' A stratum continues the chain when it starts less than 0.05 below
                            ' LastDepth and ends past it; e.g. with LastDepth 4, 4.03 to 6 is
                            ' accepted and 4.2 to 6 is not. The first stratum seen is always
                            ' accepted.
                            If GetSurfaceList.Count = 0 OrElse (Strata.TDepth1 < LastDepth + 0.05 AndAlso Strata.TDepth2 > LastDepth) Then

                                ' Both the top and the bottom surface are added once each, and
                                ' LastDepth moves to the stratum's bottom so the next one must
                                ' join there.
                                If Not IsNothing(Strata.TSurface) Then
                                    If Not GetSurfaceList.Contains(Strata.TSurface) Then
                                        GetSurfaceList.Add(Strata.TSurface)
                                    End If
                                    If Not IsNothing(Strata.BSurface) Then
                                        If Not GetSurfaceList.Contains(Strata.BSurface) Then
                                            GetSurfaceList.Add(Strata.BSurface)
                                        End If
                                    End If

                                    LastDepth = Strata.TDepth2

                                End If

                            End If
                        Next

                    End If
                End If
            Next

            For Each Surface In GetSurfaceList
                Debug.WriteLine(Surface.bag)
            Next

        Catch ex As Exception
            MsgBox(ex.ToString)
            Return Nothing

        End Try

    End Function

    'UpdateSecondaryCoordinates
    Public Sub UpdateSecondaryCoordinates(ConnectData As String, SysPath As String)

        Dim sMsg As String = ""
        Dim Elv As Single

        Try

            ' Values at or below -900 mean a projection is not set; both must be set for any cell
            ' to be transformed.
            If Project.Projection1 > -900 AndAlso Project.Projection2 > -900 Then

                ProjectionList = New ProjectionList(ConnectData)

                ' The transformation targets Projection2 and converts each cell's X, Y and Z from
                ' Projection1 into X2 and Y2; the converted elevation goes into Elv and is not
                ' used.
                Transformation = New Transformation(ProjectionList, Project.Projection2, SysPath)

                For Each ModelCell As ModelCell In ModelCells
                    ' Only cells whose transform succeeds have their row updated; failures are
                    ' passed over, with sMsg as the only output.
                    If Transformation.Transform(Project.Projection1, ModelCell.X, ModelCell.Y, ModelCell.Z, ModelCell.X2, ModelCell.Y2, Elv, sMsg) Then
                        ModelCell.UpdateRow()
                    End If
                Next

            End If

        Catch ex As Exception
            MsgBox(ex.ToString)

        End Try

    End Sub

    'GetValue
    Public Function GetValue(SurfaceId As Guid, X As Double, Y As Double, Dist As Double, ByRef v As Single) As Boolean

        Dim d As Double
        Dim n As Double = 0
        Dim t As Double = 0
        Dim c As Integer = 0

        Try

            Dim ModelCellLayers As New List(Of ModelCellLayer)

            ' A zero or negative distance finds nothing, so the result is -99999 and False.
            If Dist > 0 Then

                For Each ModelCell As ModelCell In ModelCells
                    ' A square prefilter avoids the square root for distant cells; the exact
                    ' circular test follows.
                    If ModelCell.X >= X - Dist And ModelCell.X <= X + Dist And
                            ModelCell.Y >= Y - Dist And ModelCell.Y <= Y + Dist Then
                        d = (ModelCell.X - X) ^ 2 + (ModelCell.Y - Y) ^ 2
                        If d > 0 Then d = Sqrt(d)
                        If d <= Dist Then
                            ' From each cell only the shallowest layer (lowest D1) on the
                            ' requested surface is used.
                            For Each ModelCellLayer As ModelCellLayer In ModelCell.ModelCellLayers.OrderBy(Function(mcl) mcl.D1)
                                If ModelCellLayer.SurfaceId = SurfaceId Then
                                    c += 1
                                    ' A cell closer than 0.01 gets weight 10000 and adds Z1 *
                                    ' 10000, so it outweighs the others and the result is almost
                                    ' its own Z1.
                                    If d < 0.01 Then
                                        n += 10000
                                        t += ModelCellLayer.Z1 / 0.0001
                                    Else
                                        ' Inverse-distance-squared weighting: e.g. a cell at d = 1
                                        ' with Z1 = 10 and one at d = 2 with Z1 = 20 give n = 1.25
                                        ' and t = 15, so v = 12.
                                        n = n + 1 / d ^ 2
                                        t += (ModelCellLayer.Z1 / d ^ 2)
                                    End If
                                    Exit For
                                End If
                            Next
                        End If
                    End If
                Next

            End If

            If c > 0 Then
                v = t / n
                Return True
            Else
                v = -99999
                Return False

            End If

        Catch ex As Exception
            MsgBox(ex.ToString)
            Return False

        End Try

    End Function

End Class
