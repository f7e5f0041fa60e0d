' Wraps one row of the project's area-vertices table as an ordered point of an area polygon,
' copying the row's AreaId, VertexId, Sequence, X and Y columns into fields and writing them back.
' Load moves values from the row into the fields, UpdateRow and UpdateRowKeys move them the other
' way, and Save must call UpdateRow first so property edits reach the table before the dataset is
' saved. Each constructor takes the Project from the given Area, so Area must not be Nothing.
' Errors are shown in a message box and not rethrown.
Imports DBUtilities
Imports MetaDataUtilities2
Imports SystemUtilities2
Imports Utilities

Public Class AreaVertex
    Inherits PointObject

    Public _AreaId As Guid
    Public _VertexId As Guid
    Public _Sequence As Integer
    Public _X As Double
    Public _Y As Double

    ''' <summary>
    ''' Set from Area.Project in every constructor; Save and the new-row constructors reach the
    ''' area-vertices table through its PointDataSet.
    ''' </summary>
    Public Project As Project
    Public Area As Area

    Public Property AreaId As Guid
        Get
            Return _AreaId
        End Get
        Set(value As Guid)
            _AreaId = value
        End Set
    End Property

    Public Property VertexId As Guid
        Get
            Return _VertexId
        End Get
        Set(value As Guid)
            _VertexId = value
        End Set
    End Property

    Public Property Sequence As Integer
        Get
            Return _Sequence
        End Get
        Set(value As Integer)
            _Sequence = value
        End Set
    End Property

    Public Property X As Double
        Get
            Return _X
        End Get
        Set(value As Double)
            _X = value
        End Set
    End Property

    Public Property Y As Double
        Get
            Return _Y
        End Get
        Set(value As Double)
            _Y = value
        End Set
    End Property

    ''' <summary>
    ''' Wraps an existing row without changing it; Load fills the fields from it. If Area is Nothing
    ''' the exception is only shown, leaving DataRow unset.
    ''' </summary>
    Public Sub New(Area As Area, DataRow As DataRow)
        Try
            Me.Area = Area
            Project = Area.Project
            Me.DataRow = DataRow
            Load(Me.DataRow)
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Load runs on the fresh row first, so Sequence, X and Y start from that row's values (nz is
    ''' given 0 for them). New keys are then assigned, and UpdateRow writes them before the row is
    ''' added to the table.
    ''' </summary>
    Public Sub New(Area As Area)
        Try
            Me.Area = Area
            Project = Area.Project
            DataRow = Project.PointDataSet.AreaVerticesDataTab.NewRow
            Load(DataRow)
            AreaId = Area.AreaId
            VertexId = System.Guid.NewGuid
            UpdateRow()
            Project.PointDataSet.AreaVerticesDataTab.Rows.Add(DataRow)
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' The fields are set first and DataRow is created afterwards, because UpdateRow copies the
    ''' fields into the row. For example, (area, 3, 10.5, 20.0) adds a row with Sequence 3, X 10.5
    ''' and Y 20.0 under a new VertexId.
    ''' </summary>
    Public Sub New(Area As Area, Sequence As Integer, xValue As Double, yValue As Double)
        Try
            Me.Area = Area
            Project = Area.Project

            AreaId = Area.AreaId
            VertexId = System.Guid.NewGuid
            Me.Sequence = Sequence
            X = xValue
            Y = yValue

            DataRow = Project.PointDataSet.AreaVerticesDataTab.NewRow
            UpdateRow()
            Project.PointDataSet.AreaVerticesDataTab.Rows.Add(DataRow)
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Copies the other vertex's row into this row and then reloads the fields, so both stay in
    ''' step. OverwriteIfNull is passed straight to dbMisc.CopyDataRow.
    ''' </summary>
    Public Sub Copy(AreaVertex As AreaVertex, Optional OverwriteIfNull As Boolean = False)
        Try
            dbMisc.CopyDataRow(AreaVertex.DataRow, DataRow, OverwriteIfNull)
            Load(DataRow)
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    Public Sub Load(DataRow As DataRow)
        Try
            AreaId = nz(DataRow.Item("AreaId"), System.Guid.Empty)
            VertexId = nz(DataRow.Item("VertexId"), System.Guid.Empty)
            Sequence = nz(DataRow.Item("Sequence"), 0)
            X = nz(DataRow.Item("X"), 0)
            Y = nz(DataRow.Item("Y"), 0)
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Writes only the two Guid columns, leaving Sequence, X and Y in the row as they are.
    ''' </summary>
    Public Sub UpdateRowKeys()
        Try
            DataRow.Item("AreaId") = nulv(AreaId, System.Guid.Empty)
            DataRow.Item("VertexId") = nulv(VertexId, System.Guid.Empty)
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    Public Sub UpdateRow()
        Try
            DataRow.Item("AreaId") = nulv(AreaId, System.Guid.Empty)
            DataRow.Item("VertexId") = nulv(VertexId, System.Guid.Empty)
            DataRow.Item("Sequence") = nulv(Sequence, -999)
            DataRow.Item("X") = nulv(X, -999)
            DataRow.Item("Y") = nulv(Y, -999)
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Not wrapped in Try, so errors from the dataset save reach the caller.
    ''' </summary>
    Public Sub Save()
        UpdateRow()
        Project.PointDataSet.Save(Nothing, Nothing)
    End Sub

    ''' <summary>
    ''' Only the row is marked for deletion; the fields keep their values.
    ''' </summary>
    Public Sub Delete()
        Try
            DataRow.Delete
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Builds a predicate for List.Find and similar calls; FindBySequence(3) matches the vertex
    ''' whose Sequence is 3.
    ''' </summary>
    Public Shared Function FindBySequence(Sequence As Integer) As System.Predicate(Of AreaVertex)
        Return Function(AreaVertex2 As AreaVertex) Sequence = AreaVertex2.Sequence
    End Function

End Class
