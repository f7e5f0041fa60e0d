' Represents one surface of a project as an in-memory view over a row of the project's surfaces
' table, with the row held in the inherited DataRow. Constructors either wrap an existing row or
' create and add a new one, and every path goes through Load, which copies columns into fields and
' builds the child lists of values, layers and data sources. Edits live in the fields until
' UpdateRow writes them back, so Save calls UpdateRow before saving the project's dataset. The
' value queries pick nearby SurfaceValue points around an X, Y location and blend their Z into a
' single elevation. Option Compare Text makes every string comparison here case-insensitive,
' including point types and surface names.
Option Compare Text

Imports System.Data.SqlClient
Imports DBUtilities.dbMisc
Imports Utilities.Strings
Imports DBUtilities
Imports System.Drawing
Imports LogUtilities
Imports System.Windows
Imports Utilities

Public Class Surface
    Inherits PointObject

    ''' <summary>
    ''' Each property is backed by a public field of the same name with a leading underscore, so
    ''' callers can bypass the property and read or write the field directly.
    ''' </summary>
    Public _ProjectId As Guid
    Public Property ProjectId() As Guid
        Get
            Return _ProjectId
        End Get
        Set(ByVal value As Guid)
            _ProjectId = value
        End Set
    End Property

    Public _SurfaceId As Guid
    Public Property SurfaceId() As Guid
        Get
            Return _SurfaceId
        End Get
        Set(ByVal value As Guid)
            _SurfaceId = value
        End Set
    End Property

    Public _Sequence As Integer
    Public Property Sequence() As Integer
        Get
            Return _Sequence
        End Get
        Set(ByVal value As Integer)
            _Sequence = value
        End Set
    End Property

    Public _Surface As String
    ''' <summary>
    ''' The property bag holds the text of the row's "Surface" column; Load, UpdateRow, Display and
    ''' FindBySurface all go through it or its field.
    ''' </summary>
    Public Property bag() As String
        Get
            Return _Surface
        End Get
        Set(ByVal value As String)
            _Surface = value
        End Set
    End Property

    ''' <summary>
    ''' Joins the surface text and TB with a dash, for example "Clay" and "T" give "Clay - T",
    ''' without the trimming or sequence prefix that Display adds.
    ''' </summary>
    Public ReadOnly Property SurfaceName As String
        Get
            Return _Surface + " - " + _TB
        End Get
    End Property

    Public _Projection As Long
    Public Property Projection() As Integer
        Get
            Return _Projection
        End Get
        Set(ByVal value As Integer)
            _Projection = value
        End Set
    End Property

    Public _XMin As Double
    Public Property XMin() As Double
        Get
            Return _XMin
        End Get
        Set(ByVal value As Double)
            _XMin = value
        End Set
    End Property

    Public _YMin As Double
    Public Property YMin() As Double
        Get
            Return _YMin
        End Get
        Set(ByVal value As Double)
            _YMin = value
        End Set
    End Property

    Public _XMax As Double
    Public Property XMax() As Double
        Get
            Return _XMax
        End Get
        Set(ByVal value As Double)
            _XMax = value
        End Set
    End Property

    Public _YMax As Double
    Public Property YMax() As Double
        Get
            Return _YMax
        End Get
        Set(ByVal value As Double)
            _YMax = value
        End Set
    End Property

    Public _LayerId As Guid
    Public Property LayerId() As Guid
        Get
            Return _LayerId
        End Get
        Set(ByVal value As Guid)
            _LayerId = value
        End Set
    End Property

    Public _TB As String
    Public Property TB() As String
        Get
            Return _TB
        End Get
        Set(ByVal value As String)
            _TB = value
        End Set
    End Property

    Public _Description As String
    Public Property Description() As String
        Get
            Return _Description
        End Get
        Set(ByVal value As String)
            _Description = value
        End Set
    End Property

    Public _SOrder As Integer
    Public Property SOrder() As Integer
        Get
            Return _SOrder
        End Get
        Set(ByVal value As Integer)
            _SOrder = value
        End Set
    End Property

    Public _Distance As Single
    Public Property Distance() As Single
        Get
            Return _Distance
        End Get
        Set(ByVal value As Single)
            _Distance = value
        End Set
    End Property

    Public _DefaultThickness As Single
    Public Property DefaultThickness() As Single
        Get
            Return _DefaultThickness
        End Get
        Set(ByVal value As Single)
            _DefaultThickness = value
        End Set
    End Property

    Public _Terrain As Boolean
    Public Property Terrain() As Boolean
        Get
            Return _Terrain
        End Get
        Set(ByVal value As Boolean)
            _Terrain = value
        End Set
    End Property

    Public _Base As Boolean
    Public Property Base() As Boolean
        Get
            Return _Base
        End Get
        Set(ByVal value As Boolean)
            _Base = value
        End Set
    End Property

    Public _Collate As Boolean
    Public Property Collate() As Boolean
        Get
            Return _Collate
        End Get
        Set(ByVal value As Boolean)
            _Collate = value
        End Set
    End Property

    Public _NoOrder As Boolean
    Public Property NoOrder() As Boolean
        Get
            Return _NoOrder
        End Get
        Set(ByVal value As Boolean)
            _NoOrder = value
        End Set
    End Property

    Public _SColor As Color
    Public Property SColor() As Color
        Get
            Return _SColor
        End Get
        Set(ByVal value As Color)
            _SColor = value
        End Set
    End Property

    Public _CellWidth As Single
    Public Property CellWidth() As Single
        Get
            Return _CellWidth
        End Get
        Set(ByVal value As Single)
            _CellWidth = value
        End Set
    End Property

    Public _Wkt As String
    Public Property Wkt() As String
        Get
            Return _Wkt
        End Get
        Set(ByVal value As String)
            _Wkt = value
        End Set
    End Property

    Public _Active As Boolean
    Public Property Active() As Boolean
        Get
            Return _Active
        End Get
        Set(ByVal value As Boolean)
            _Active = value
        End Set
    End Property

    Public _DataSourceId As Guid
    Public Property DataSourceId() As Guid
        Get
            Return _DataSourceId
        End Get
        Set(ByVal value As Guid)
            _DataSourceId = value
        End Set
    End Property

    ''' <summary>
    ''' Sequence is prefixed only when it is above -900, which excludes the -999 that Load uses for
    ''' a missing value. For example, Sequence 3, surface "Clay" and TB "T" give "03 Clay - T",
    ''' while Sequence -999 with an empty TB gives just "Clay" after Trim.
    ''' </summary>
    Public ReadOnly Property Display As String
        Get
            Dim ss As String = ""
            If _Sequence > -900 Then ss += Format(_Sequence, "00")
            ss += " " + _Surface
            If _TB <> "" Then ss += " - " + _TB
            Return Trim(ss)
        End Get
    End Property

    ''' <summary>
    ''' These lists are filled by Load from the row's child rows, and GenerateValues appends to
    ''' SurfaceValues in memory only.
    ''' </summary>
    Public Project As Project
    Public SurfaceValues As New List(Of SurfaceValue)
    Public SurfaceLayers As New List(Of SurfaceLayer)
    Public SurfaceDataSources As New List(Of SurfaceDataSource)
    Public Layer As Layer
    ''' <summary>
    ''' Color is set only when the loaded row's table has a "Color" column, and UpdateRow never
    ''' writes it back.
    ''' </summary>
    Public Color As Color

    ''' <summary>
    ''' Wraps a row that already exists in a table and loads its fields and children from it,
    ''' without changing the row.
    ''' </summary>
    Public Sub New(ByVal Project As Project, ByVal DataRow As DataRow)

        Try

            Me.Project = Project
            Me.DataRow = DataRow

            Load(Me.DataRow)

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try

    End Sub

    ''' <summary>
    ''' Creates a new surface row in the project's surfaces table with a fresh id, the project's
    ''' first projection and a unique default name. Load runs first on the blank row so every field
    ''' starts at its fallback value before the defaults below overwrite it.
    ''' </summary>
    Public Sub New(ByVal Project As Project)

        Dim i As Integer = 0

        Try

            Me.Project = Project
            DataRow = Me.Project.PointDataSet.SurfacesDataTab.NewRow

            Load(DataRow)

            ProjectId = Project.ProjectId
            SurfaceId = Guid.NewGuid

            ' Tries "Surface 01", "Surface 02" and so on until no existing surface has that name.
            ' If "Surface 01" is taken, the loop stops at "Surface 02". The comparison ignores
            ' case under Option Compare Text.
            Do
                i += 1
                bag = "Surface " + Format(i, "00")
            Loop Until IsNothing(Me.Project.Surfaces.Find(FindBySurface(bag)))

            Projection = Project.Projection1

            Active = True

            ' UpdateRow must run before Rows.Add so that the row enters the table with its id and
            ' defaults already filled in.
            UpdateRow()

            Me.Project.PointDataSet.SurfacesDataTab.Rows.Add(DataRow)

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try

    End Sub

    ''' <summary>
    ''' Creates a new surface from a layer, copying its bah value, description, id and color, with
    ''' the given TB and sequence. Distance starts at 50, while the other constructor leaves it at
    ''' the -999 fallback.
    ''' </summary>
    Public Sub New(ByVal Project As Project, ByVal Layer As Layer, ByVal TB As String, ByVal Sequence As Integer)

        Dim i As Integer = 0

        Try

            Me.Project = Project
            DataRow = Me.Project.PointDataSet.SurfacesDataTab.NewRow

            Load(DataRow)

            ProjectId = Project.ProjectId
            SurfaceId = Guid.NewGuid

            bag = Layer.bah
            Description = Layer.Description

            Me.Sequence = Sequence
            LayerId = Layer.LayerId
            SColor = Layer.Color
            Me.TB = TB
            Projection = Project.Projection1
            Distance = 50
            Active = True

            UpdateRow()

            Me.Project.PointDataSet.SurfacesDataTab.Rows.Add(DataRow)

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try

    End Sub

    ''' <summary>
    ''' Asks the project's dataset to load data for this surface id, then takes the first row of its
    ''' AreasDataTab as the backing row. If that table is empty, only the two ids are set and the
    ''' user gets a message.
    ''' </summary>
    Public Sub New(ByVal Project As Project, ByVal SurfaceId As Guid)

        Try

            Me.Project = Project
            Me.SurfaceId = SurfaceId

            Me.Project.PointDataSet.LoadDataBySurfaceId(SurfaceId, False)

            If Not IsNothing(Me.Project.PointDataSet.AreasDataTab) AndAlso Me.Project.PointDataSet.AreasDataTab.Rows.Count > 0 Then

                DataRow = Me.Project.PointDataSet.AreasDataTab.Rows(0)
                Load(DataRow)

            Else

                MsgBox("Error loading area")

            End If

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try

    End Sub

    ''' <summary>
    ''' Copies every column into its field, using the second argument of nz as the fallback, with
    ''' -999 for missing numbers and Guid.Empty for missing ids. The child lists are only appended
    ''' to, never cleared first.
    ''' </summary>
    Public Sub Load(ByVal DataRow As DataRow)

        Try

            ProjectId = nz(DataRow.Item("ProjectId"), Guid.Empty)
            SurfaceId = nz(DataRow.Item("SurfaceId"), Guid.Empty)
            Sequence = nz(DataRow.Item("Sequence"), -999)
            bag = nz(DataRow.Item("Surface"), "")
            Projection = nz(DataRow.Item("Projection"), -999)
            XMin = nz(DataRow.Item("XMin"), -999)
            YMin = nz(DataRow.Item("YMin"), -999)
            XMax = nz(DataRow.Item("XMax"), -999)
            YMax = nz(DataRow.Item("YMax"), -999)
            LayerId = nz(DataRow.Item("LayerId"), Guid.Empty)
            ' A missing TB loads as "T", while UpdateRow writes an empty TB as "".
            TB = nz(DataRow.Item("TB"), "T")
            Description = nz(DataRow.Item("Description"), "")
            SOrder = nz(DataRow.Item("SOrder"), -999)
            Distance = nz(DataRow.Item("Distance"), -999)
            DefaultThickness = nz(DataRow.Item("DefaultThickness"), -999)
            Terrain = nz(DataRow.Item("Terrain"), False)
            Base = nz(DataRow.Item("Base"), False)
            Collate = nz(DataRow.Item("Collate"), False)
            NoOrder = nz(DataRow.Item("NoOrder"), False)

            ' Colors are stored as ARGB integers; a null value loads as Color.Empty.
            If IsDBNull(DataRow.Item("SColor")) Then
                SColor = Color.Empty
            Else
                SColor = Color.FromArgb(DataRow.Item("SColor"))
            End If

            CellWidth = nz(DataRow.Item("CellWidth"), -999)
            Wkt = nz(DataRow.Item("Wkt"), "")
            Active = nz(DataRow.Item("Active"), False)
            DataSourceId = nz(DataRow.Item("DataSourceId"), Guid.Empty)

            ' The "Color" column is optional, so the Contains check avoids an exception on tables
            ' that lack it.
            If DataRow.Table.Columns.Contains("Color") Then
                If IsDBNull(DataRow.Item("Color")) Then
                    Color = Color.Empty
                Else
                    Color = Color.FromArgb(DataRow.Item("Color"))
                End If
            End If

            ' Child rows are read only when the matching child table is loaded in the project's
            ' dataset, because GetChildRows needs the named relation ("SurfaceValues" and the
            ' others) to exist.
            If Not IsNothing(Project.PointDataSet.SurfaceValuesDataTab) Then

                For Each SurfaceValueRow As DataRow In DataRow.GetChildRows("SurfaceValues")
                    SurfaceValues.Add(New SurfaceValue(Me, SurfaceValueRow))
                Next

            End If

            If Not IsNothing(Project.PointDataSet.SurfaceLayersDataTab) Then

                For Each SurfaceLayerRow As DataRow In DataRow.GetChildRows("SurfaceLayers")
                    SurfaceLayers.Add(New SurfaceLayer(Me, SurfaceLayerRow))
                Next

            End If

            If Not IsNothing(Project.PointDataSet.SurfaceDataSourcesDataTab) Then

                For Each SurfaceDataSourceRow As DataRow In DataRow.GetChildRows("SurfaceDataSources")
                    SurfaceDataSources.Add(New SurfaceDataSource(Me, SurfaceDataSourceRow))
                Next

            End If

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try

    End Sub

    ''' <summary>
    ''' Copies the other surface's row into this surface's row through CopyDataRow, passing
    ''' OverwriteIfNull through, and then reloads the fields from the result, so this surface keeps
    ''' its own row object.
    ''' </summary>
    Public Sub Copy(ByVal Surface As Surface, Optional ByVal OverwriteIfNull As Boolean = False)

        Try

            DBUtilities.dbMisc.CopyDataRow(Surface.DataRow, DataRow, OverwriteIfNull)
            Load(DataRow)

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try

    End Sub

    ''' <summary>
    ''' Updates the row straight away as well as the field, so the change is in the row even if
    ''' UpdateRow is never called.
    ''' </summary>
    Public Sub SetDataSource(ByVal DataSourceId As Guid)
        Try

            Me.DataSourceId = DataSourceId
            DataRow.Item("DataSourceId") = DataSourceId

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Marks the backing row deleted in its table, and the deletion reaches the database when the
    ''' project's dataset is saved.
    ''' </summary>
    Public Sub Delete()
        Try

            DataRow.Delete()

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Field edits reach the database only through this path, because UpdateRow has to copy them
    ''' into the row first.
    ''' </summary>
    Public Sub Save()
        UpdateRow()
        Project.PointDataSet.Save(Nothing, Nothing)
    End Sub

    Public Sub LoadXYZ()

    End Sub

    ''' <summary>
    ''' Returns up to two points per 45-degree sector around (X, Y) within Dist: the nearest "E" or
    ''' blank-type point and the nearest "B" point, each with Z above -99998. It writes R and Octet
    ''' onto the shared SurfaceValue objects as it goes. If Dist is zero or negative, the list comes
    ''' back empty.
    ''' </summary>
    Public Function GetValueList(ByVal X As Double, ByVal Y As Double, ByVal Dist As Double) As List(Of SurfaceValue)

        Try

            Dim SurfaceValueList As New List(Of SurfaceValue)
            Dim SurfaceValueListTemp As New List(Of SurfaceValue)
            Dim SurfaceValueListFinal As New List(Of SurfaceValue)

            If Dist > 0 Then

                For Each SurfaceValue As SurfaceValue In SurfaceValues

                    ' A cheap square test first, so that the distance and angle work below runs
                    ' only for points inside the bounding box.
                    If SurfaceValue.X >= X - Dist And SurfaceValue.X <= X + Dist And
                        SurfaceValue.Y >= Y - Dist And SurfaceValue.Y <= Y + Dist Then

                        Dim w As Double = SurfaceValue.X - X
                        Dim h As Double = SurfaceValue.Y - Y

                        ' R is the Euclidean distance; the square root is skipped when R is 0,
                        ' where it would give 0 anyway.
                        SurfaceValue.R = w ^ 2 + h ^ 2
                        If SurfaceValue.R > 0 Then SurfaceValue.R = SurfaceValue.R ^ 0.5

                        If SurfaceValue.R <= Dist Then

                            ' AngleBetween returns a signed angle in degrees, and negative values
                            ' are shifted into 0 to 360. For example, offset (0, 1) gives 90, so
                            ' Int(90/360*8)+1 = 3. Offset (1, -1) gives -45, which becomes 315, so
                            ' Int(7)+1 = 8.
                            Dim D As Double = vector.AngleBetween(New Windows.Vector(1, 0), New Windows.Vector(w, h))
                            If D < 0 Then D = 360 + D
                            SurfaceValue.Octet = Int(D / 360 * 8) + 1
                            SurfaceValueList.Add(SurfaceValue)

                        End If

                    End If

                Next

                ' For each sector, the candidates are sorted by R, and the first qualifying
                ' top-type point and the first qualifying "B" point are kept, so each sector adds
                ' 0, 1 or 2 points.
                For i As Integer = 1 To 8

                    SurfaceValueListTemp.Clear()

                    For Each SurfaceValue As SurfaceValue In SurfaceValueList
                        If SurfaceValue.Octet = i Then SurfaceValueListTemp.Add(SurfaceValue)
                    Next

                    For Each SurfaceValue As SurfaceValue In (From sv In SurfaceValueListTemp Order By sv.R)
                        If (SurfaceValue.PointType = "E" Or SurfaceValue.PointType = "") And SurfaceValue.Z > -99998 Then
                            SurfaceValueListFinal.Add(SurfaceValue)
                            Exit For
                        End If
                    Next

                    For Each SurfaceValue As SurfaceValue In (From sv In SurfaceValueListTemp Order By sv.R)
                        If SurfaceValue.PointType = "B" And SurfaceValue.Z > -99998 Then
                            SurfaceValueListFinal.Add(SurfaceValue)
                            Exit For
                        End If
                    Next

                Next

            End If

            Return SurfaceValueListFinal

        Catch ex As Exception
            MsgBox(ex.ToString)
            Return Nothing
        End Try

    End Function

    ''' <summary>
    ''' Estimates a value at (X, Y) from the sector-selected neighbours. It returns True with v and
    ''' r set, or False when nothing usable is found. The sign of r shows the source: positive r is
    ''' the top weight sum SwL, and negative r is minus the bottom weight sum Se.
    ''' </summary>
    Public Function GetValue(ByVal X As Double, ByVal Y As Double, ByVal Dist As Double, ByRef v As Single, ByRef r As Single) As Boolean

        Try

            Dim Se As Double = 0
            Dim SwL As Double = 0
            Dim SelW As Double = 0

            Dim SbL As Double = 0
            Dim SbZ As Double = 0

            Dim FinalTop, FinalBottom As Single

            ' Only negative distances are replaced with 10. A Dist of exactly 0 yields an empty
            ' list and a False result.
            If Dist < 0 Then Dist = 10.0

            Dim SurfaceValueList As List(Of SurfaceValue) = GetValueList(X, Y, Dist)

            If SurfaceValueList.Count > 0 Then

                SwL = 0
                SelW = 0

                Dim c As Integer = 0

                ' This is inverse-distance-squared weighting of the top points. For example, Z 10
                ' at R 1 and Z 20 at R 2 give SwL = 1 + 0.25 = 1.25 and SelW = 10 + 5 = 15, so
                ' FinalTop is 12.
                For Each SurfaceValue As SurfaceValue In SurfaceValueList.OrderBy(Function(sv) sv.R)

                    If SurfaceValue.PointType = "NF" Then Exit For

                    If (SurfaceValue.PointType = "E" Or SurfaceValue.PointType = "") And SurfaceValue.Z > -99998 Then
                        c += 1
                        ' Points closer than 0.01 get a fixed weight of 10000 (Z/0.0001 is Z times
                        ' 10000), which avoids dividing by a near-zero R squared and lets the near
                        ' point dominate.
                        If SurfaceValue.R < 0.01 Then
                            SwL += 10000
                            SelW += SurfaceValue.Z / 0.0001
                        Else
                            SwL += 1 / SurfaceValue.R ^ 2
                            SelW += SurfaceValue.Z / SurfaceValue.R ^ 2
                        End If
                    End If

                Next

                If c > 0 Then
                    FinalTop = SelW / SwL
                Else
                    ' -99999 marks "no value", matching the Z > -99998 tests used throughout.
                    FinalTop = -99999
                End If

                Se = 0
                SbL = 0
                SbZ = 9999
                c = 0

                ' For "B" points, FinalBottom is the lowest Z rather than a weighted mean. Se
                ' still adds up the weights, with weight 1 inside R 1, for use in the choice
                ' below.
                For Each SurfaceValue As SurfaceValue In SurfaceValueList.OrderBy(Function(sv) sv.R)

                    If SurfaceValue.PointType = "NF" Then Exit For

                    If SurfaceValue.PointType = "B" And SurfaceValue.Z > -99998 Then
                        c += 1
                        ' SbZ starts at 9999, so if every "B" point has Z of 9999 or more,
                        ' FinalBottom stays 9999.
                        If SurfaceValue.Z < SbZ Then SbZ = SurfaceValue.Z
                        If SurfaceValue.R < 1 Then
                            Se += 1
                            SbL += SurfaceValue.Z
                        Else
                            Se += 1 / SurfaceValue.R ^ 2
                            SbL += SurfaceValue.Z / SurfaceValue.R ^ 2
                        End If
                    End If

                Next

                If c > 0 Then
                    FinalBottom = SbZ
                Else
                    FinalBottom = -99999
                End If

                ' If only one side has a value, that side wins. When both exist, the top wins if
                ' its weight sum is more than a fifth of the bottom's, for example SwL 1.25
                ' against Se 4 gives 6.25 > 4. Otherwise the lower of the two values is used.
                If FinalTop < -99998 And FinalBottom < -99998 Then Return False
                If FinalTop < -99998 And FinalBottom > -99998 Then
                    v = FinalBottom
                    r = -1 * Se
                    Return True
                End If
                If FinalTop > -99998 And FinalBottom < -99998 Then
                    v = FinalTop
                    r = SwL
                    Return True
                End If

                If 5 * SwL > Se Then
                    v = FinalTop
                    r = SwL
                    Return True
                End If

                ' When the bottom points dominate, the top is still used if it lies below the
                ' bottom.
                If FinalTop < FinalBottom Then
                    v = FinalTop
                    r = SwL
                    Return True
                End If

                v = FinalBottom
                r = -1 * Se
                Return True

            End If

            Return False

        Catch ex As Exception
            MsgBox(ex.ToString)
            Return Nothing
        End Try

    End Function

    ''' <summary>
    ''' Like GetValueList but without sectors or type filtering: it returns every point within the
    ''' Dist radius and updates each point's R.
    ''' </summary>
    Public Function GetValueListS(ByVal X As Double, ByVal Y As Double, ByVal Dist As Double) As List(Of SurfaceValue)

        Try

            Dim SurfaceValueListFinal As New List(Of SurfaceValue)

            If Dist > 0 Then

                For Each SurfaceValue As SurfaceValue In SurfaceValues

                    If SurfaceValue.X >= X - Dist And SurfaceValue.X <= X + Dist And SurfaceValue.Y >= Y - Dist And SurfaceValue.Y <= Y + Dist Then

                        Dim w As Double = SurfaceValue.X - X
                        Dim h As Double = SurfaceValue.Y - Y

                        SurfaceValue.R = w ^ 2 + h ^ 2
                        If SurfaceValue.R > 0 Then SurfaceValue.R = SurfaceValue.R ^ 0.5

                        If SurfaceValue.R <= Dist Then SurfaceValueListFinal.Add(SurfaceValue)

                    End If

                Next

            End If

            Return SurfaceValueListFinal

        Catch ex As Exception
            MsgBox(ex.ToString)
            Return Nothing
        End Try

    End Function

    ''' <summary>
    ''' Sets v to the plain mean of Z over all points within Dist, for example Z 10, 20 and 30 give
    ''' 20. Points with -99999 are not excluded, and no weighting is applied.
    ''' </summary>
    Public Function GetAvgValue(ByVal X As Double, ByVal Y As Double, ByVal Dist As Double, ByRef v As Single) As Boolean

        Try

            Dim c As Integer
            Dim AvgSum As Double = 0

            If Dist < 0 Then Dist = 10.0

            Dim SurfaceValueList As List(Of SurfaceValue) = GetValueListS(X, Y, Dist)

            If SurfaceValueList.Count > 0 Then

                c = 0

                For Each SurfaceValue As SurfaceValue In SurfaceValueList.OrderBy(Function(sv) sv.R)
                    c += 1
                    AvgSum += SurfaceValue.Z
                Next

                If c > 0 Then
                    v = AvgSum / c
                Else
                    v = -9999
                End If

                Return True

            End If

            Return False

        Catch ex As Exception
            MsgBox(ex.ToString)
            Return Nothing
        End Try

    End Function

    ''' <summary>
    ''' Writes every field back under the same column names Load reads, so a column added to one
    ''' method needs adding to the other. The Color field and the child lists are not written.
    ''' </summary>
    Public Sub UpdateRow()

        Try

            DataRow.Item("ProjectId") = nulv(ProjectId, Guid.Empty)
            DataRow.Item("SurfaceId") = nulv(SurfaceId, Guid.Empty)
            DataRow.Item("Sequence") = nulv(Sequence, -999)
            DataRow.Item("Surface") = nulv(bag, "")
            DataRow.Item("Projection") = nulv(Projection, -999)
            DataRow.Item("XMin") = nulv(XMin, -999)
            DataRow.Item("YMin") = nulv(YMin, -999)
            DataRow.Item("XMax") = nulv(XMax, -999)
            DataRow.Item("YMax") = nulv(YMax, -999)
            DataRow.Item("LayerId") = nulv(LayerId, Guid.Empty)
            DataRow.Item("TB") = nulv(TB, "")
            DataRow.Item("Description") = nulv(Description, "")
            DataRow.Item("SOrder") = nulv(SOrder, -999)
            DataRow.Item("Distance") = nulv(Distance, -999)
            DataRow.Item("DefaultThickness") = nulv(DefaultThickness, -999)
            ' The boolean fields are written as they are, with no fallback.
            DataRow.Item("Collate") = Collate
            DataRow.Item("Terrain") = Terrain
            DataRow.Item("Base") = Base
            DataRow.Item("NoOrder") = NoOrder
            DataRow.Item("SColor") = nulv(SColor.ToArgb, -999)
            DataRow.Item("CellWidth") = nulv(CellWidth, -999)
            DataRow.Item("Wkt") = nulv(Wkt, "")
            DataRow.Item("Active") = Active
            DataRow.Item("DataSourceId") = nulv(DataSourceId, Guid.Empty)

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try

    End Sub

    ''' <summary>
    ''' Inserts one SurfaceValues row straight into the database through its own dbTable, separate
    ''' from the project dataset. Coordinates are rounded to 2 decimals, for example 3.14159 is
    ''' stored as 3.14. The new point is not added to the in-memory SurfaceValues list. The new
    ''' ValueId is returned.
    ''' </summary>
    Public Function AddPoint(ByVal x As Double, ByVal y As Double, ByVal z As Double, ByVal StringId As Guid, ByVal PointId As Guid, ByVal PointNo As String) As Guid

        Dim ValueId As Guid
        Dim dbTable As dbTable
        Dim Datatable As DataTable
        Dim Message As String = ""

        Try

            ' The Top 1 query only gives the table's schema so that NewRow has the right columns,
            ' and the fetched row is left untouched.
            dbTable = New dbTable(Project.ConnectData, "SELECT Top 1 SurfaceValues.* FROM SurfaceValues", "SurfaceValues", True, False, Message, Nothing)

            Datatable = dbTable.DataTable

            Dim SurfaceValueRow As DataRow = Datatable.NewRow

            SurfaceValueRow("SurfaceId") = SurfaceId

            ValueId = Guid.NewGuid

            SurfaceValueRow("ValueId") = ValueId

            SurfaceValueRow("x") = Math.Round(x, 2)
            SurfaceValueRow("y") = Math.Round(y, 2)
            SurfaceValueRow("z") = Math.Round(z, 2)

            SurfaceValueRow("StringId") = nulv(StringId, Guid.Empty)
            SurfaceValueRow("PointId") = nulv(PointId, Guid.Empty)
            SurfaceValueRow("PointNo") = nulv(PointNo, "")

            Datatable.Rows.Add(SurfaceValueRow)

            dbTable.Save(Message)

            Return ValueId

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try

    End Function

    ''' <summary>
    ''' Adds a grid of new values in memory, from x1 to x2 and y1 to y2 inclusive. For example, x1
    ''' 0, x2 10 and dx 5 give columns at 0, 5 and 10. dx and dy must be positive, or the loops
    ''' never end.
    ''' </summary>
    Public Sub GenerateValues(ByVal x1 As Double, ByVal y1 As Double, ByVal x2 As Double, ByVal y2 As Double, ByVal dx As Double, ByVal dy As Double, Optional ByVal Check As Boolean = False)

        Try

            Dim x, y As Double

            Dim SurfaceValue As SurfaceValue

            x = x1
            Do While x <= x2
                y = y1
                Do While y <= y2
                    If Check Then
                        ' With Check set, a grid position that already has a value at that exact X
                        ' and Y is skipped, so repeated calls do not duplicate points.
                        SurfaceValue = Me.SurfaceValues.Find(SurfaceValue.FindByXY(x, y))
                        If IsNothing(SurfaceValue) Then
                            Me.SurfaceValues.Add(New SurfaceValue(Me, x, y))
                        End If
                    Else
                        Me.SurfaceValues.Add(New SurfaceValue(Me, x, y))
                    End If
                    y = y + dy
                Loop
                x = x + dx
            Loop

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try

    End Sub

    ''' <summary>
    ''' Deletes the database row with this ValueId directly and saves it. The matching object in
    ''' SurfaceValues, if any, stays in the list.
    ''' </summary>
    Public Sub DeleteValue(ByVal ValueId As Guid)

        Dim dbTable As dbTable
        Dim Datatable As DataTable
        Dim Message As String = ""

        Try

            dbTable = New dbTable(Project.ConnectData, "SELECT SurfaceValues.* " +
                                                       "FROM SurfaceValues " +
                                                       "WHERE SurfaceValues.ValueId = '{" + ValueId.ToString + "}'", "SurfaceValues", True, False, Message, Nothing)

            Datatable = dbTable.DataTable

            For Each dataRow As DataRow In Datatable.Rows
                dataRow.Delete()
            Next

            dbTable.Save(Message)

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try

    End Sub

    ''' <summary>
    ''' Removes and deletes every value linked to a point, meaning PointId is not empty, and keeps
    ''' the rest.
    ''' </summary>
    Public Sub ClearStrata()

        Dim i As Integer = 0

        Try

            ' Walks backwards so that RemoveAt does not shift indices that have not been visited
            ' yet.
            For i = SurfaceValues.Count - 1 To 0 Step -1

                Dim SurfaceValue As SurfaceValue = SurfaceValues(i)

                If SurfaceValue.PointId <> Guid.Empty Then
                    SurfaceValue.Delete()
                    SurfaceValues.RemoveAt(i)
                End If

            Next

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try

    End Sub

    ''' <summary>
    ''' Builds a closed rectangle ring from the bounds, starting and ending at (XMin, YMin). For
    ''' example, bounds 0, 0, 10, 5 give corners (0 0, 0 5, 10 5, 10 0, 0 0). Str always uses a
    ''' period as the decimal sign and puts a leading space before non-negative numbers. The row is
    ''' updated only by a later UpdateRow.
    ''' </summary>
    Public Sub UpdateWKT()

        Try

            Dim SBwkt As New System.Text.StringBuilder
            SBwkt.Append("POLYGON ((")
            SBwkt.Append(Str(XMin) + " " + Str(YMin) + ", ")
            SBwkt.Append(Str(XMin) + " " + Str(YMax) + ", ")
            SBwkt.Append(Str(XMax) + " " + Str(YMax) + ", ")
            SBwkt.Append(Str(XMax) + " " + Str(YMin) + ", ")
            SBwkt.Append(Str(XMin) + " " + Str(YMin))
            SBwkt.Append("))")
            Wkt = SBwkt.ToString

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try

    End Sub

    ''' <summary>
    ''' These factories return predicates for List.Find and FindAll. The name and TB comparisons
    ''' ignore case under Option Compare Text.
    ''' </summary>
    Public Shared Function FindBySurface(ByVal Surface As String) As Predicate(Of Surface)
        Return Function(Surface2 As Surface) Surface2.bag = Surface
    End Function

    Public Shared Function FindBySurfaceId(ByVal SurfaceId As Guid) As Predicate(Of Surface)
        Return Function(Surface2 As Surface) Surface2.SurfaceId = SurfaceId
    End Function

    Public Shared Function FindByLayerId(ByVal LayerId As Guid, ByVal TB As String) As Predicate(Of Surface)
        Return Function(Surface2 As Surface) Surface2.LayerId = LayerId And Surface2.TB = TB
    End Function

End Class
