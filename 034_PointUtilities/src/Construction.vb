' Wraps one row of the project's constructions table as an object with typed properties: Load
' copies column values into the properties, and UpdateRow writes them back. The first constructor
' creates and adds a new row with a unique default name, while the second binds an existing row
' without changing it. Load also looks up the parent ConstructionType and builds a
' ConstructionVertex for each related child row. The value -999 marks "no value" throughout, and
' the Min/Max functions and Rebuild skip it. Most methods catch exceptions and show them in a
' message box rather than passing them to the caller.
Imports System.Drawing
Imports System.Math
Imports DBUtilities
Imports Utilities.Strings

Public Class Construction
    Inherits PointObject

    ''' <summary>
    ''' Owning project, which supplies the dataset table, the Constructions list checked for name
    ''' uniqueness, and the ConstructionTypes list searched in Load.
    ''' </summary>
    Public Project As Project

    'Properties
    Public Shadows Property ProjectId As Guid
    ''' <summary>
    ''' Key of this construction; FindByConstructionId matches on it and UpdateRowKeys writes it.
    ''' </summary>
    Public Property ConstructionId As Guid
    Public Property Sequence As Integer
    ''' <summary>
    ''' Name of the construction; the first constructor keeps it unique within
    ''' Project.Constructions, and FindByConstruction compares against it.
    ''' </summary>
    Public Property Construction As String
    Public Property Description As String
    Public Property ConstructionGroup As String
    Public Property ConstructionTypeId As Integer
    Public Property GeometryTypeId As Integer
    Public Property Active As Boolean
    Public Property SurfaceId1 As Guid
    Public Property SurfaceId2 As Guid

    ''' <summary>
    ''' Centre point, which Rebuild derives from the four corners when X or Y is still -999.
    ''' </summary>
    Public Property X As Double
    Public Property Y As Double
    Public Property Z As Double

    ''' <summary>
    ''' Corner coordinates, where -999 means the corner is unset; MinX through MaxZ and Rebuild
    ''' ignore such corners.
    ''' </summary>
    Public Property X1 As Double
    Public Property Y1 As Double
    Public Property Z1 As Double

    Public Property X2 As Double
    Public Property Y2 As Double
    Public Property Z2 As Double

    Public Property X3 As Double
    Public Property Y3 As Double
    Public Property Z3 As Double

    Public Property X4 As Double
    Public Property Y4 As Double
    Public Property Z4 As Double

    ''' <summary>
    ''' Dimensions and angles are read with -999 as the second Nz argument, the same as the
    ''' coordinates.
    ''' </summary>
    Public Property Height1 As Double
    Public Property Height2 As Double
    Public Property Width As Double
    Public Property Depth As Double
    Public Property Diameter As Double
    Public Property Angle1 As Single
    Public Property Angle2 As Single
    ''' <summary>
    ''' Colors are stored in the row as ARGB integers, and a null column loads as Color.Empty.
    ''' </summary>
    Public Property Color1 As Color
    Public Property Color2 As Color
    Public Property DataSourceId As Guid

    'Child Data
    Public ConstructionVertices As New List(Of ConstructionVertex)

    'Parent Data
    Public ConstructionType As ConstructionType

    'Create a new construction record and set default entries for a new construction
    Public Sub New(ByVal Project As Project)
        ' Counter for the default name; it ends up as the Sequence of the new construction.
        Dim i As Integer = 0
        Try
            'Set project
            Me.Project = Project

            'Create a new DataRow
            DataRow = Me.Project.PointDataSet.ConstructionsDataTab.NewRow

            'Populate the new DataRow with current values
            Load(DataRow)

            'Set default values
            ProjectId = Project.ProjectId
            ConstructionId = Guid.NewGuid
            ' Tries "Construction 01", "Construction 02", and so on until no existing construction
            ' has that name. For example, if 01 and 02 exist, i stops at 3, giving "Construction
            ' 03" and Sequence 3. The "00" format pads only to two digits, so 100 and above print
            ' in full.
            Do
                i += 1
                Construction = "Construction " & Format(i, "00")
            Loop Until IsNothing(Me.Project.Constructions.Find(FindByConstruction(Construction)))
            Sequence = i
            Active = True

            ' Defaults were set on the properties only, so they must be written into the row
            ' before it joins the table.
            Me.UpdateRow()

            'Add the new object to the point dataset
            Me.Project.PointDataSet.ConstructionsDataTab.Rows.Add(DataRow)

        Catch ex As Exception
            ' An exception here leaves the object partly built, and the row may never be added to
            ' the table.
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Binds an existing row as is; the properties and the row differ only after property edits
    ''' that have not yet reached the row through UpdateRow.
    ''' </summary>
    Public Sub New(ByVal Project As Project, ByVal DataRow As DataRow)
        Try
            'Save the project object for which this construction belongs
            Me.Project = Project

            'Set the Construction DataRow
            Me.DataRow = DataRow

            'Load the Construction DataRow values into the propery variables
            Load(DataRow)

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Fills every property from the row, then resolves the linked parent and child objects; Copy
    ''' calls it again after overwriting the row.
    ''' </summary>
    Private Sub Load(ByVal DataRow As DataRow)
        Dim b As String = ""
        Try
            'Load data variables using Dataset row
            ProjectId = Nz(DataRow.Item("ProjectId"), Guid.Empty)
            ConstructionId = Nz(DataRow.Item("ConstructionId"), Guid.Empty)
            ' A missing Sequence loads as -999, the same marker used for the numeric columns.
            Sequence = Nz(DataRow.Item("Sequence"), -999)
            Construction = Nz(DataRow.Item("Construction"), "")
            Description = Nz(DataRow.Item("Description"), "")
            ConstructionGroup = Nz(DataRow.Item("ConstructionGroup"), "")
            ConstructionTypeId = Nz(DataRow.Item("ConstructionTypeId"), 0)
            GeometryTypeId = Nz(DataRow.Item("GeometryTypeId"), ConstructionType.GeometryType.Point)
            Active = Nz(DataRow.Item("Active"), False)
            SurfaceId1 = Nz(DataRow.Item("SurfaceId1"), Guid.Empty)
            SurfaceId2 = Nz(DataRow.Item("SurfaceId2"), Guid.Empty)
            X = Nz(DataRow.Item("X"), -999)
            Y = Nz(DataRow.Item("Y"), -999)
            Z = Nz(DataRow.Item("Z"), -999)
            X1 = Nz(DataRow.Item("X1"), -999)
            Y1 = Nz(DataRow.Item("Y1"), -999)
            Z1 = Nz(DataRow.Item("Z1"), -999)
            X2 = Nz(DataRow.Item("X2"), -999)
            Y2 = Nz(DataRow.Item("Y2"), -999)
            Z2 = Nz(DataRow.Item("Z2"), -999)
            X3 = Nz(DataRow.Item("X3"), -999)
            Y3 = Nz(DataRow.Item("Y3"), -999)
            Z3 = Nz(DataRow.Item("Z3"), -999)
            X4 = Nz(DataRow.Item("X4"), -999)
            Y4 = Nz(DataRow.Item("Y4"), -999)
            Z4 = Nz(DataRow.Item("Z4"), -999)
            Height1 = Nz(DataRow.Item("Height1"), -999)
            Height2 = Nz(DataRow.Item("Height2"), -999)
            Width = Nz(DataRow.Item("Width"), -999)
            Depth = Nz(DataRow.Item("Depth"), -999)
            Diameter = Nz(DataRow.Item("Diameter"), -999)
            Angle1 = Nz(DataRow.Item("Angle1"), -999)
            Angle2 = Nz(DataRow.Item("Angle2"), -999)
            ' Color.FromArgb takes the stored integer; a null column instead gives Color.Empty so
            ' that it stays distinguishable.
            If IsDBNull(DataRow.Item("Color1")) Then
                Color1 = Color.Empty
            Else
                Color1 = Color.FromArgb(DataRow.Item("Color1"))

            End If
            If IsDBNull(DataRow.Item("Color2")) Then
                Color2 = Color.Empty
            Else
                Color2 = Color.FromArgb(DataRow.Item("Color2"))
            End If
            DataSourceId = Nz(DataRow.Item("DataSourceId"), Guid.Empty)

            'Data objects linked to this object
            Me.ConstructionType = Project.ConstructionTypes.Find(ConstructionType.FindByConstructionTypeId(ConstructionTypeId))
            ' Relies on a dataset relation named "ConstructionVertices"; each child row becomes a
            ' vertex that refers back to this construction.
            For Each Drow As DataRow In DataRow.GetChildRows("ConstructionVertices")
                ConstructionVertices.Add(New ConstructionVertex(Me, Drow))
            Next

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Writes every property back into the bound row; Save relies on this so that property edits
    ''' reach the dataset.
    ''' </summary>
    Public Sub UpdateRow()
        Dim b As String = ""
        Try
            DataRow.Item("ProjectId") = Nulv(ProjectId, Guid.Empty)
            DataRow.Item("ConstructionId") = Nulv(ConstructionId, Guid.Empty)
            DataRow.Item("Sequence") = Nulv(Sequence, -999)
            DataRow.Item("Construction") = Nulv(Construction, "")
            DataRow.Item("Description") = Nulv(Description, "")
            DataRow.Item("ConstructionGroup") = Nulv(ConstructionGroup, "")
            DataRow.Item("ConstructionTypeId") = Nulv(ConstructionTypeId, -999)
            DataRow.Item("GeometryTypeId") = Nulv(GeometryTypeId, -999)
            ' Active is written directly because a Boolean property has no null case to handle.
            DataRow.Item("Active") = Active
            DataRow.Item("SurfaceId1") = Nulv(SurfaceId1, Guid.Empty)
            DataRow.Item("SurfaceId2") = Nulv(SurfaceId2, Guid.Empty)
            DataRow.Item("X") = Nulv(X, -999)
            DataRow.Item("Y") = Nulv(Y, -999)
            DataRow.Item("Z") = Nulv(Z, -999)
            DataRow.Item("X1") = Nulv(X1, -999)
            DataRow.Item("Y1") = Nulv(Y1, -999)
            DataRow.Item("Z1") = Nulv(Z1, -999)
            DataRow.Item("X2") = Nulv(X2, -999)
            DataRow.Item("Y2") = Nulv(Y2, -999)
            DataRow.Item("Z2") = Nulv(Z2, -999)
            DataRow.Item("X3") = Nulv(X3, -999)
            DataRow.Item("Y3") = Nulv(Y3, -999)
            DataRow.Item("Z3") = Nulv(Z3, -999)
            DataRow.Item("X4") = Nulv(X4, -999)
            DataRow.Item("Y4") = Nulv(Y4, -999)
            DataRow.Item("Z4") = Nulv(Z4, -999)
            DataRow.Item("Height1") = Nulv(Height1, -999)
            DataRow.Item("Height2") = Nulv(Height2, -999)
            DataRow.Item("Width") = Nulv(Width, -999)
            DataRow.Item("Depth") = Nulv(Depth, -999)
            DataRow.Item("Diameter") = Nulv(Diameter, -999)
            DataRow.Item("Angle1") = Nulv(Angle1, -999)
            DataRow.Item("Angle2") = Nulv(Angle2, -999)
            ' Color.Empty converts to ARGB 0, so a row written from an empty color holds 0, and on
            ' reload 0 becomes Color.FromArgb(0) rather than Color.Empty.
            DataRow.Item("Color1") = Nulv(Color1.ToArgb, -999)
            DataRow.Item("Color2") = Nulv(Color2.ToArgb, -999)
            DataRow.Item("DataSourceId") = Nulv(DataSourceId, Guid.Empty)

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Copies the other construction's row into this row through dbMisc.CopyDataRow, passing
    ''' OverwriteIfNull along, then reloads the properties from the updated row.
    ''' </summary>
    Public Sub Copy(ByVal Construction As Construction, Optional ByVal OverwriteIfNull As Boolean = False)
        Try
            dbMisc.CopyDataRow(Construction.DataRow, DataRow, OverwriteIfNull)
            Load(DataRow)
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Sets both the property and the column, so the data source changes without a full UpdateRow.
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
    ''' UpdateRow runs first so that pending property edits reach the row before the project's point
    ''' dataset is saved. There is no Try block here, so errors propagate to the caller.
    ''' </summary>
    Public Sub Save()
        UpdateRow()
        Project.PointDataSet.Save(Nothing, Nothing)
    End Sub

    ''' <summary>
    ''' DataRow.Delete marks a stored row for deletion and removes a newly added one at once.
    ''' </summary>
    Public Sub Delete()
        Try
            DataRow.Delete()
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Writes only the two key columns, leaving every other column in the row untouched.
    ''' </summary>
    Public Sub UpdateRowKeys()
        Try
            DataRow.Item("ProjectId") = Nulv(ProjectId, Guid.Empty)
            DataRow.Item("ConstructionId") = Nulv(ConstructionId, Guid.Empty)
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    'Get the min X value
    Public Function MinX() As Double
        ' Starts from 9E+09 and keeps the smallest corner above -999. For example, X1=5, X2=-999,
        ' X3=2 and X4=-999 give 2. If no corner qualifies, the start value survives and the
        ' function returns -999.
        Dim Value As Double = 9E+09

        If X1 > -999 And X1 < Value Then Value = X1
        If X2 > -999 And X2 < Value Then Value = X2
        If X3 > -999 And X3 < Value Then Value = X3
        If X4 > -999 And X4 < Value Then Value = X4

        If Value = 9E+09 Then Value = -999
        Return Value
    End Function

    'Get the max X value
    Public Function MaxX() As Double
        ' Mirror of MinX: starts from -9E+09, keeps the largest corner above -999, and returns
        ' -999 when no corner is set.
        Dim Value As Double = -9E+09

        If X1 > -999 And X1 > Value Then Value = X1
        If X2 > -999 And X2 > Value Then Value = X2
        If X3 > -999 And X3 > Value Then Value = X3
        If X4 > -999 And X4 > Value Then Value = X4

        If Value = -9E+09 Then Value = -999
        Return Value
    End Function

    'Get the min Y value
    Public Function MinY() As Double
        ' Same scheme as MinX, applied to the Y corners.
        Dim Value As Double = 9E+09

        If Y1 > -999 And Y1 < Value Then Value = Y1
        If Y2 > -999 And Y2 < Value Then Value = Y2
        If Y3 > -999 And Y3 < Value Then Value = Y3
        If Y4 > -999 And Y4 < Value Then Value = Y4

        If Value = 9E+09 Then Value = -999
        Return Value
    End Function

    'Get the max Y value
    Public Function MaxY() As Double
        ' Same scheme as MaxX, applied to the Y corners.
        Dim Value As Double = -9E+09

        If Y1 > -999 And Y1 > Value Then Value = Y1
        If Y2 > -999 And Y2 > Value Then Value = Y2
        If Y3 > -999 And Y3 > Value Then Value = Y3
        If Y4 > -999 And Y4 > Value Then Value = Y4

        If Value = -9E+09 Then Value = -999
        Return Value
    End Function

    'Get the min Z value
    Public Function MinZ() As Double
        ' Same scheme as MinX, applied to the Z corners.
        Dim Value As Double = 9E+09

        If Z1 > -999 And Z1 < Value Then Value = Z1
        If Z2 > -999 And Z2 < Value Then Value = Z2
        If Z3 > -999 And Z3 < Value Then Value = Z3
        If Z4 > -999 And Z4 < Value Then Value = Z4

        If Value = 9E+09 Then Value = -999
        Return Value
    End Function

    'Get the max Z value
    Public Function MaxZ() As Double
        ' Same scheme as MaxX, applied to the Z corners. Rebuild uses this value as the centre Z.
        Dim Value As Double = -9E+09

        If Z1 > -999 And Z1 > Value Then Value = Z1
        If Z2 > -999 And Z2 > Value Then Value = Z2
        If Z3 > -999 And Z3 > Value Then Value = Z3
        If Z4 > -999 And Z4 > Value Then Value = Z4

        If Value = -9E+09 Then Value = -999
        Return Value
    End Function

    'Rebuild the Construction X,Y,Z from the corner values
    Public Sub Rebuild()
        ' Acts only while X or Y is unset, so an existing centre is never overwritten. Exceptions
        ' are swallowed without a message.
        Try
            Dim iCnt As Integer = 0, dX As Double = 0, dY As Double = 0
            If X = -999 OrElse Y = -999 Then

                ' A corner counts only when both its X and Y are set. For example, corners (0,0),
                ' (10,0), (10,4) and (0,4) give a count of 4 and a centre of (5,2).
                If Not X1 = -999 AndAlso Not Y1 = -999 Then
                    iCnt += 1
                    dX += X1
                    dY += Y1
                End If

                If Not X2 = -999 AndAlso Not Y2 = -999 Then
                    iCnt += 1
                    dX += X2
                    dY += Y2
                End If

                If Not X3 = -999 AndAlso Not Y3 = -999 Then
                    iCnt += 1
                    dX += X3
                    dY += Y3
                End If

                If Not X4 = -999 AndAlso Not Y4 = -999 Then
                    iCnt += 1
                    dX += X4
                    dY += Y4
                End If

                ' Math.Round uses banker's rounding by default, so a midpoint such as 2.345 can
                ' round to 2.34.
                X = Math.Round(dX / iCnt, 2)
                Y = Math.Round(dY / iCnt, 2)
                Z = MaxZ()

                ' The rebuilt centre is written to the row only in this branch, which is why
                ' nothing is written when X and Y were already set.
                UpdateRow()

            End If
        Catch ex As Exception
        End Try
    End Sub

    'Find a Construction object by its Construction
    Public Shared Function FindByConstruction(ByVal Construction As String) As Predicate(Of Construction)
        ' Returns a predicate for List.Find that matches on the name; the first constructor uses
        ' it to test whether a candidate name is already taken.
        Return Function(Construction2 As Construction) Construction = Construction2.Construction
    End Function

    'Find a Construction object by its ConstructionId
    Public Shared Function FindByConstructionId(ByVal ConstructionId As Guid) As Predicate(Of Construction)
        ' Returns a predicate for List.Find that matches on the ConstructionId Guid.
        Return Function(Construction2 As Construction) ConstructionId = Construction2.ConstructionId
    End Function

End Class
