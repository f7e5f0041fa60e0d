' Represents one vertex of a construction as a typed view over a row of the project's
' ConstructionVerticesDataTab. A vertex is either created with a new row, which gets a fresh
' VertexId and the parent's ConstructionId, or wrapped around an existing row. Load and UpdateRow
' move values between the row and the properties. Copy, Save and Delete then act on that same row.
Imports Utilities
Imports DBUtilities

Public Class ConstructionVertex
    Inherits PointObject
    ''' <summary>
    ''' Returns a closure matching vertices by their Sequence, for use with List.Find; vertices that
    ''' share a sequence number all match.
    ''' </summary>
    Public Shared Function FindBySequence(ByVal Sequence As Integer) As Predicate(Of ConstructionVertex)
        Return Function(ConstructionVertex2 As ConstructionVertex) Sequence = ConstructionVertex2.Sequence
    End Function

#Region "Class Member Variables"
    Public _ConstructionId As System.Guid
    Public _VertexId As System.Guid
    Public _Sequence As Integer
    Public _X As Double
    Public _Y As Double
    ''' <summary>
    ''' Z is stored as Single while X and Y are Double, so Z has less precision.
    ''' </summary>
    Public _Z As Single
    Public _Description As String
    Public Project As Project
    Public Construction As PointUtilities.Construction
#End Region

#Region "Class Properties"
    Public Property ConstructionId() As System.Guid
        Get
            Return Me._ConstructionId
        End Get
        Set(ByVal Value As System.Guid)
            Me._ConstructionId = Value
        End Set
    End Property
    Public Property VertexId() As System.Guid
        Get
            Return Me._VertexId
        End Get
        Set(ByVal Value As System.Guid)
            Me._VertexId = Value
        End Set
    End Property
    Public Property Sequence() As Integer
        Get
            Return Me._Sequence
        End Get
        Set(ByVal Value As Integer)
            Me._Sequence = Value
        End Set
    End Property
    Public Property X() As Double
        Get
            Return Me._X
        End Get
        Set(ByVal Value As Double)
            Me._X = Value
        End Set
    End Property
    Public Property Y() As Double
        Get
            Return Me._Y
        End Get
        Set(ByVal Value As Double)
            Me._Y = Value
        End Set
    End Property
    Public Property Z() As Single
        Get
            Return Me._Z
        End Get
        Set(ByVal Value As Single)
            Me._Z = Value
        End Set
    End Property
    Public Property Description() As String
        Get
            Return Me._Description
        End Get
        Set(ByVal Value As String)
            Me._Description = Value
        End Set
    End Property
#End Region

    ''' <summary>
    ''' Builds the new row, loads its fallback values, assigns keys, writes them with UpdateRow and
    ''' adds the row last, so the row enters the table with both key columns filled.
    ''' </summary>
    Public Sub New(ByVal Construction As Construction)
        Try
            Me.Construction = Construction
            Me.Project = Me.Construction.Project
            Me.DataRow = Me.Project.PointDataSet.ConstructionVerticesDataTab.NewRow()
            Me.Load(Me.DataRow)
            Me.ConstructionId = Me.Construction.ConstructionId
            Me.VertexId = System.Guid.NewGuid
            Me.UpdateRow()
            Me.Project.PointDataSet.ConstructionVerticesDataTab.Rows.Add(DataRow)
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub
    ''' <summary>
    ''' Wraps an existing row without changing it; the keys and other values come from the row
    ''' itself.
    ''' </summary>
    Public Sub New(ByVal Construction As Construction, ByVal DataRow As DataRow)
        Try
            Me.Construction = Construction
            Me.Project = Construction.Project
            Me.DataRow = DataRow
            Me.Load(DataRow)
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Null columns fall back to Guid.Empty, -999 or "".
    ''' </summary>
    Private Sub Load(ByVal DataRow As DataRow)
        Dim ErrorString As String = ""

        Try
            Me.ConstructionId = nz(DataRow("ConstructionId"), System.Guid.Empty)
            Me.VertexId = nz(DataRow("VertexId"), System.Guid.Empty)
            Me.Sequence = nz(DataRow("Sequence"), -999)
            Me.X = nz(DataRow("X"), -999)
            Me.Y = nz(DataRow("Y"), -999)
            Me.Z = nz(DataRow("Z"), -999)
            Me.Description = nz(DataRow("Description"), "")
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    Public Sub UpdateRow()
        Dim ErrorString As String = ""

        Try
            Me.DataRow("ConstructionId") = nulv(Me.ConstructionId, System.Guid.Empty)
            Me.DataRow("VertexId") = nulv(Me.VertexId, System.Guid.Empty)
            Me.DataRow("Sequence") = nulv(Me.Sequence, -999)
            Me.DataRow("X") = nulv(Me.X, -999)
            Me.DataRow("Y") = nulv(Me.Y, -999)
            Me.DataRow("Z") = nulv(Me.Z, -999)
            Me.DataRow("Description") = nulv(Me.Description, "")
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Writes only the two key columns, leaving the other columns in the row unchanged.
    ''' </summary>
    Public Sub UpdateRowKeys()
        Try
            Me.DataRow("ConstructionId") = nulv(Me.ConstructionId, System.Guid.Empty)
            Me.DataRow("VertexId") = nulv(Me.VertexId, System.Guid.Empty)
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Copies the source vertex's row into this vertex's row through dbMisc.CopyDataRow, passing
    ''' OverwriteIfNull on, then reloads the properties so they reflect the copied values.
    ''' </summary>
    Public Sub Copy(ByVal ConstructionVertex As ConstructionVertex, Optional ByVal OverwriteIfNull As Boolean = False)
        Try
            dbMisc.CopyDataRow(ConstructionVertex.DataRow, Me.DataRow, OverwriteIfNull)
            Me.Load(DataRow)
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Pushes the properties into the row and then saves the whole PointDataSet, not just this row;
    ''' unlike the other methods there is no Try, so errors reach the caller.
    ''' </summary>
    Public Sub Save()
        Me.UpdateRow()
        Project.PointDataSet.Save(Nothing, Nothing)
    End Sub

    ''' <summary>
    ''' DataRow.Delete marks an existing row as deleted until changes are accepted, and drops a row
    ''' that has only been added.
    ''' </summary>
    Public Sub Delete()
        Try
            DataRow.Delete()
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

End Class
