' Represents one drawing grid as a set of properties mirrored to a row of the owner's MGridsTab
' table, and draws that grid as lines and labels in an Eyeshot model. A grid is either created
' fresh, with a new GUID and a new row, or built around an existing row through Load. Edits to the
' properties reach the row only when UpdateRow runs, and Save and Copy both call it before their
' other work. Add reads the model extents and scale factors from the owning mBuilder, picks one of
' six axis and plane pairs, and emits one line and one text label per major interval. Option
' Compare Text makes the string comparisons here case-insensitive.
Option Compare Text

Imports System.Drawing
Imports Utilities
Imports devDept
Imports devDept.Eyeshot
Imports devDept.Eyeshot.Entities
Imports devDept.Geometry
Imports Polyline = devDept.Eyeshot.Entities.Polyline
Imports devDept.Eyeshot.Translators
Imports System.Data.SqlClient

''' <summary>
''' Holds both public backing fields and matching properties; the properties add no checks, so
''' writing either form has the same effect.
''' </summary>
Public Class mGrid
    Public _GridId As Guid
    Public _Grid As String
    Public _Description As String
    Public _LayerName As String
    Public _Axis As mBuilder.PlaneType
    Public _Plane As mBuilder.PlaneType
    Public _StartValue As Double
    Public _EndValue As Double
    Public _CrossAt As Double
    ''' <summary>
    ''' Step between drawn lines; Add draws nothing unless this is above zero.
    ''' </summary>
    Public _MajorGridInterval As Single
    Public _MajorGridColor As Color
    Public _MajorGridLineType As String
    Public _MajorGridLineWeight As Single
    Public _MinorGridInterval As Single
    Public _MinorGridColor As Color
    Public _MinorGridLineType As String
    Public _MinorGridLineWeight As Single
    Public _TextHeight As Single
    Public _TextColor As Color
    Public _Active As Boolean

    Public Property GridId() As Guid
        Get
            Return _GridId
        End Get
        Set(ByVal value As Guid)
            _GridId = value
        End Set
    End Property

    Public Property Grid() As String
        Get
            Return _Grid
        End Get
        Set(ByVal value As String)
            _Grid = value
        End Set
    End Property

    Public Property Description() As String
        Get
            Return _Description
        End Get
        Set(ByVal value As String)
            _Description = value
        End Set
    End Property

    Public Property LayerName() As String
        Get
            Return _LayerName
        End Get
        Set(ByVal value As String)
            _LayerName = value
        End Set
    End Property

    Public Property Axis() As mBuilder.AxisType
        Get
            Return _Axis
        End Get
        Set(ByVal value As mBuilder.AxisType)
            _Axis = value
        End Set
    End Property

    Public Property Plane() As mBuilder.PlaneType
        Get
            Return _Plane
        End Get
        Set(ByVal value As mBuilder.PlaneType)
            _Plane = value
        End Set
    End Property

    Public Property StartValue() As Double
        Get
            Return _StartValue
        End Get
        Set(ByVal value As Double)
            _StartValue = value
        End Set
    End Property

    Public Property EndValue() As Double
        Get
            Return _EndValue
        End Get
        Set(ByVal value As Double)
            _EndValue = value
        End Set
    End Property

    Public Property CrossAt() As Double
        Get
            Return _CrossAt
        End Get
        Set(ByVal value As Double)
            _CrossAt = value
        End Set
    End Property

    Public Property MajorGridInterval() As Single
        Get
            Return _MajorGridInterval
        End Get
        Set(ByVal value As Single)
            _MajorGridInterval = value
        End Set
    End Property

    Public Property MajorGridColor() As Color
        Get
            Return _MajorGridColor
        End Get
        Set(ByVal value As Color)
            _MajorGridColor = value
        End Set
    End Property

    Public Property MajorGridLineType() As String
        Get
            Return _MajorGridLineType
        End Get
        Set(ByVal value As String)
            _MajorGridLineType = value
        End Set
    End Property

    Public Property MajorGridLineWeight() As Single
        Get
            Return _MajorGridLineWeight
        End Get
        Set(ByVal value As Single)
            _MajorGridLineWeight = value
        End Set
    End Property

    Public Property MinorGridInterval() As Single
        Get
            Return _MinorGridInterval
        End Get
        Set(ByVal value As Single)
            _MinorGridInterval = value
        End Set
    End Property

    Public Property MinorGridColor() As Color
        Get
            Return _MinorGridColor
        End Get
        Set(ByVal value As Color)
            _MinorGridColor = value
        End Set
    End Property

    Public Property MinorGridLineType() As String
        Get
            Return _MinorGridLineType
        End Get
        Set(ByVal value As String)
            _MinorGridLineType = value
        End Set
    End Property

    Public Property MinorGridLineWeight() As Single
        Get
            Return _MinorGridLineWeight
        End Get
        Set(ByVal value As Single)
            _MinorGridLineWeight = value
        End Set
    End Property

    Public Property TextHeight() As Single
        Get
            Return _TextHeight
        End Get
        Set(ByVal value As Single)
            _TextHeight = value
        End Set
    End Property

    Public Property TextColor() As Color
        Get
            Return _TextColor
        End Get
        Set(ByVal value As Color)
            _TextColor = value
        End Set
    End Property

    Public Property Active() As Boolean
        Get
            Return _Active
        End Get
        Set(ByVal value As Boolean)
            _Active = value
        End Set
    End Property

    ''' <summary>
    ''' Owner supplying the data set, the model extents and the RScale and VertScale factors used by
    ''' Add.
    ''' </summary>
    Public MBuilder As mBuilder
    ''' <summary>
    ''' The table row this object mirrors; Load, UpdateRow, Copy and Delete all act on it.
    ''' </summary>
    Public DataRow As DataRow

    ''' <summary>
    ''' Leaves MBuilder and DataRow as Nothing, so the row-based methods fail until Load assigns a
    ''' row, and Save, Copy and Add also need MBuilder set.
    ''' </summary>
    Sub New()
    End Sub

    ''' <summary>
    ''' Creates a brand-new grid: a fresh GUID and the name "New Grid" are written into a new row
    ''' from MGridsTab before that row is added to the table, so the row is filled from the current
    ''' property values before it joins the table. Any exception is shown in a message box and the
    ''' object is left partly built.
    ''' </summary>
    Sub New(ByVal MBuilder As mBuilder)
        Try
            Me.MBuilder = MBuilder

            GridId = System.Guid.NewGuid
            Grid = "New Grid"

            DataRow = Me.MBuilder.MBuilderDataSet.MGridsTab.NewRow
            UpdateRow()
            Me.MBuilder.MBuilderDataSet.MGridsTab.Rows.Add(DataRow)
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Wraps an existing row without adding anything to the table; the row is shared, not copied,
    ''' so later UpdateRow calls write back into it.
    ''' </summary>
    Sub New(ByVal MBuilder As mBuilder, ByVal DataRow As DataRow)
        Try
            Me.MBuilder = MBuilder
            Load(DataRow)
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Each column is passed to nz with a per-type fallback: an empty GUID, empty text, zero for
    ''' Axis, Plane and the colors, False for Active, and -999 for the numeric columns. Colors are
    ''' stored as ARGB integers, so Color.FromArgb turns them back; a fallback of 0 gives fully
    ''' transparent black.
    ''' </summary>
    Sub Load(ByVal DataRow As DataRow)
        Try
            Me.DataRow = DataRow

            GridId = nz(DataRow.Item("GridId"), Guid.Empty)
            Grid = nz(DataRow.Item("Grid"), "")
            Description = nz(DataRow.Item("Description"), "")
            LayerName = nz(DataRow.Item("LayerName"), "")
            Axis = nz(DataRow.Item("Axis"), 0)
            Plane = nz(DataRow.Item("Plane"), 0)
            StartValue = nz(DataRow.Item("StartValue"), -999)
            EndValue = nz(DataRow.Item("EndValue"), -999)
            CrossAt = nz(DataRow.Item("CrossAt"), -999)
            MajorGridInterval = nz(DataRow.Item("MajorGridInterval"), -999)
            MajorGridColor = Color.FromArgb(nz(DataRow.Item("MajorGridColor"), 0))
            MajorGridLineType = nz(DataRow.Item("MajorGridLineType"), "")
            MajorGridLineWeight = nz(DataRow.Item("MajorGridLineWeight"), -999)
            MinorGridInterval = nz(DataRow.Item("MinorGridInterval"), -999)
            MinorGridColor = Color.FromArgb(nz(DataRow.Item("MinorGridColor"), 0))
            MinorGridLineType = nz(DataRow.Item("MinorGridLineType"), "")
            MinorGridLineWeight = nz(DataRow.Item("MinorGridLineWeight"), -999)

            TextHeight = nz(DataRow.Item("TextHeight"), -999)
            TextColor = Color.FromArgb(nz(DataRow.Item("TextColor"), 0))
            Active = nz(DataRow.Item("Active"), False)

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Writes the properties back into the current row, the reverse of Load; colors go out through
    ''' ToArgb so that a later Load of the same row restores them, and Axis and Plane are written as
    ''' their enum values.
    ''' </summary>
    Sub UpdateRow()
        Try
            DataRow.Item("GridId") = nulv(GridId, Guid.Empty)
            DataRow.Item("Grid") = nulv(Grid, "")
            DataRow.Item("Description") = nulv(Description, "")
            DataRow.Item("LayerName") = nulv(LayerName, "")
            DataRow.Item("Axis") = Axis
            DataRow.Item("Plane") = Plane
            DataRow.Item("StartValue") = nulv(StartValue, -999)
            DataRow.Item("EndValue") = nulv(EndValue, -999)
            DataRow.Item("MajorGridInterval") = nulv(MajorGridInterval, -999)
            DataRow.Item("MajorGridColor") = MajorGridColor.ToArgb()
            DataRow.Item("MajorGridLineType") = nulv(MajorGridLineType, "")
            DataRow.Item("MajorGridLineWeight") = nulv(MajorGridLineWeight, -999)
            DataRow.Item("MinorGridInterval") = nulv(MinorGridInterval, -999)
            DataRow.Item("MinorGridColor") = MinorGridColor.ToArgb()
            DataRow.Item("MinorGridLineType") = nulv(MinorGridLineType, "")
            DataRow.Item("MinorGridLineWeight") = nulv(MinorGridLineWeight, -999)
            DataRow.Item("TextHeight") = nulv(TextHeight, -999)
            DataRow.Item("TextColor") = TextColor.ToArgb()
            DataRow.Item("Active") = Active
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Returns a duplicate that lives in its own new row: the constructor adds a fresh row, this
    ''' row's whole ItemArray is copied over it, and Load refreshes the new object's properties from
    ''' that row. On failure the message is shown and Nothing is returned.
    ''' </summary>
    Function Copy() As mGrid
        Dim S As String = ""
        Try
            Copy = New mGrid(MBuilder)
            Copy.DataRow.ItemArray = DataRow.ItemArray
            Copy.Load(Copy.DataRow)

            'ensure unique guid 
            Copy.GridId = System.Guid.NewGuid

            ' For example, a grid named "North" becomes "North Copy"; the new name and GUID reach
            ' the row only through the UpdateRow that follows.
            Copy.Grid = Grid & " Copy"
            Copy.UpdateRow()
            Exit Function

        Catch ex As Exception
            MsgBox(ex.ToString)
            Copy = Nothing
        End Try
    End Function

    ''' <summary>
    ''' Marks the row for deletion in the data set; under ADO.NET a row that was added and never
    ''' saved is removed outright instead.
    ''' </summary>
    Sub Delete()
        Try
            DataRow.Delete()
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Pushes the property values into the row first so the data set save sees the latest edits;
    ''' unlike the other methods this has no Try, so errors reach the caller.
    ''' </summary>
    Sub Save()
        UpdateRow()
        MBuilder.MBuilderDataSet.Save(Nothing)
    End Sub

    ''' <summary>
    ''' Builds a display label from the axis, the plane and the name; for example Axis Y with Plane
    ''' YZ and Grid "Main" gives "Y - YZ - Main". With no As clause the result type is Object.
    ''' </summary>
    Function Title()
        Dim S As String = ""
        Try
            If Axis = mBuilder.AxisType.X And Plane = mBuilder.PlaneType.XY Then
                S = "X - XY"
            ElseIf Axis = mBuilder.AxisType.X And Plane = mBuilder.PlaneType.XZ Then
                S = "X - XZ"
            ElseIf Axis = mBuilder.AxisType.Y And Plane = mBuilder.PlaneType.XY Then
                S = "Y - XY"
            ElseIf Axis = mBuilder.AxisType.Y And Plane = mBuilder.PlaneType.YZ Then
                S = "Y - YZ"
            ElseIf Axis = mBuilder.AxisType.Z And Plane = mBuilder.PlaneType.XZ Then
                S = "Z - XZ"
            ElseIf Axis = mBuilder.AxisType.Z And Plane = mBuilder.PlaneType.YZ Then
                S = "Z - YZ"
            End If

            ' A pair not listed above leaves S empty, so the title becomes " - Main", or an empty
            ' string when the name is empty as well.
            If Not Grid = "" Then
                S &= " - " & Grid
            End If

            Title = S

        Catch ex As Exception
            MsgBox(ex.ToString)
            Title = Nothing
        End Try
    End Function

    ''' <summary>
    ''' Draws the grid into Model: one line across the model extents at each major interval, each
    ''' with a text label showing the unscaled coordinate, all placed on LayerName.
    ''' </summary>
    Sub Add(ByVal Model As Model)
        Dim Line As Eyeshot.Entities.Line = Nothing
        Dim Text As Eyeshot.Entities.Text = Nothing
        Dim H As Double = TextHeight
        Try
            'make sure we have our layers
            mUtilities.AddLayer(Model, LayerName, MBuilder.BBoxVisible)
            Dim X1 As Double
            Dim Y1 As Double
            Dim Z2 As Double
            Dim X2 As Double
            Dim Y2 As Double
            Dim Z1 As Double
            Dim InchRangeValue As Double

            ' A zero or negative text height is replaced by 1 and kept in the property. Label
            ' height is TextHeight times RScale, with RScale floored at 0.2: TextHeight 2 with
            ' RScale 0.1 gives 0.4, and with RScale 1.5 gives 3.
            If TextHeight <= 0 Then TextHeight = 1
            If MBuilder.RScale < 0.2 Then
                H = 0.2 * TextHeight
            Else
                H = MBuilder.RScale * TextHeight
            End If

            X1 = MBuilder.X1
            X2 = MBuilder.X2
            Y1 = MBuilder.Y1
            Y2 = MBuilder.Y2
            ' Only the Z extents are multiplied by VertScale, so these Z1 and Z2 are drawing
            ' positions while MBuilder.Z1 and Z2 stay in data units.
            Z2 = MBuilder.Z2 * MBuilder.VertScale
            Z1 = MBuilder.Z1 * MBuilder.VertScale

            ' StartValue and EndValue are overwritten from the model extents on every call, so
            ' values loaded for them do not limit the drawing; for the Z axis the range runs from
            ' Z2 to Z1 in data units.
            If Axis = mBuilder.AxisType.X And Plane = mBuilder.PlaneType.XY Then
                StartValue = MBuilder.X1
                EndValue = MBuilder.X2
            ElseIf Axis = mBuilder.AxisType.X And Plane = mBuilder.PlaneType.XZ Then
                StartValue = MBuilder.X1
                EndValue = MBuilder.X2
            ElseIf Axis = mBuilder.AxisType.Y And Plane = mBuilder.PlaneType.XY Then
                StartValue = MBuilder.Y1
                EndValue = MBuilder.Y2
            ElseIf Axis = mBuilder.AxisType.Y And Plane = mBuilder.PlaneType.YZ Then
                StartValue = MBuilder.Y1
                EndValue = MBuilder.Y2
            ElseIf Axis = mBuilder.AxisType.Z And Plane = mBuilder.PlaneType.XZ Then
                StartValue = MBuilder.Z2
                EndValue = MBuilder.Z1
            ElseIf Axis = mBuilder.AxisType.Z And Plane = mBuilder.PlaneType.YZ Then
                StartValue = MBuilder.Z2
                EndValue = MBuilder.Z1
            End If

            InchRangeValue = StartValue
            ' Steps from StartValue by MajorGridInterval while not past EndValue; the
            ' positive-interval test keeps a zero, negative or -999 interval from looping forever.
            ' With X1 at 0, X2 at 10 and an interval of 2.5, lines are drawn at 0, 2.5, 5, 7.5 and
            ' 10.
            Do While MajorGridInterval > 0 AndAlso InchRangeValue <= EndValue
                If Axis = mBuilder.AxisType.X And Plane = mBuilder.PlaneType.XY Then
                    Line = New Eyeshot.Entities.Line(InchRangeValue, Y1, Z2, InchRangeValue, Y2, Z2)
                    Text = New Eyeshot.Entities.Text(devDept.Geometry.Plane.XY, InchRangeValue.ToString, H)
                    Text.Alignment = CType(11, Eyeshot.Entities.Text.alignmentType)
                    Text.Translate(New Vector3D(InchRangeValue, Y1, Z2))
                ElseIf Axis = mBuilder.AxisType.X And Plane = mBuilder.PlaneType.XZ Then
                    Line = New Eyeshot.Entities.Line(InchRangeValue, Y1, Z2, InchRangeValue, Y1, Z1)
                    Text = New Eyeshot.Entities.Text(devDept.Geometry.Plane.XY, InchRangeValue.ToString, H)
                    Text.Translate(New Vector3D(InchRangeValue, Y1, Z2))
                ElseIf Axis = mBuilder.AxisType.Y And Plane = mBuilder.PlaneType.XY Then
                    Line = New Eyeshot.Entities.Line(X1, InchRangeValue, Z2, X2, InchRangeValue, Z2)
                    Text = New Eyeshot.Entities.Text(devDept.Geometry.Plane.XY, InchRangeValue.ToString, H)
                    Text.Translate(New Vector3D(X1, InchRangeValue, Z2))
                ElseIf Axis = mBuilder.AxisType.Y And Plane = mBuilder.PlaneType.YZ Then
                    Line = New Eyeshot.Entities.Line(X1, InchRangeValue, Z2, X1, InchRangeValue, Z1)
                    Text = New Eyeshot.Entities.Text(devDept.Geometry.Plane.XY, InchRangeValue.ToString, H)
                    ' This label is placed at Z1, while the other pairs place theirs at Z2 or at
                    ' the grid value.
                    Text.Translate(New Vector3D(X1, InchRangeValue, Z1))
                ElseIf Axis = mBuilder.AxisType.Z And Plane = mBuilder.PlaneType.XZ Then
                    ' Z positions are scaled by VertScale while the label text keeps the unscaled
                    ' value, so labels read in data units.
                    Line = New Eyeshot.Entities.Line(X1, Y1, InchRangeValue * MBuilder.VertScale, X2, Y1, InchRangeValue * MBuilder.VertScale)
                    Text = New Eyeshot.Entities.Text(devDept.Geometry.Plane.XY, InchRangeValue.ToString, H)
                    Text.Translate(New Vector3D(X1, Y1, InchRangeValue * MBuilder.VertScale))
                ElseIf Axis = mBuilder.AxisType.Z And Plane = mBuilder.PlaneType.YZ Then
                    Line = New Eyeshot.Entities.Line(X1, Y1, InchRangeValue * MBuilder.VertScale, X1, Y2, InchRangeValue * MBuilder.VertScale)
                    Text = New Eyeshot.Entities.Text(devDept.Geometry.Plane.XY, InchRangeValue.ToString, H)
                    Text.Translate(New Vector3D(X1, Y1, InchRangeValue * MBuilder.VertScale))
                End If
                ' For an axis and plane pair that none of the branches covers, Line and Text are
                ' still Nothing here, so this call fails and the Catch shows the message.
                mUtilities.SetStyle(Line, MajorGridColor, MajorGridLineType, MajorGridLineWeight, "")
                Line.LayerName = LayerName
                Model.Entities.Add(Line)

                Text.Color = TextColor
                Text.ColorMethod = colorMethodType.byLayer
                ' Billboard keeps the label facing the viewer as the view turns.
                Text.Billboard = True
                Text.LayerName = LayerName
                Model.Entities.Add(Text)

                InchRangeValue += MajorGridInterval
            Loop

        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Builds a predicate for list searches; for example, List(Of
    ''' mGrid).Find(mGrid.FindByGridId(id)) returns the grid whose GridId equals id. The lambda
    ''' captures the GridId argument, not the instance property.
    ''' </summary>
    Public Shared Function FindByGridId(ByVal GridId As Guid) As Predicate(Of mGrid)
        Return Function(MGrid2 As mGrid) GridId = MGrid2.GridId
    End Function

End Class
