' Wraps one row of the project's AnalysisPlanningListDataTab that ties a point to the project
' through ProjectId and PointId. The constructors either create and add a new row or wrap an
' existing one. Load reads the keys and, when present, the ProjectNo and PointNo columns.
' UpdateRow writes only the two keys back. Exceptions in each routine are shown in a message box
' and swallowed.
Imports DBUtilities

Public Class AnalysisPlanningPoint
    Inherits PointObject

    Public _ProjectId As Guid
    Public _PointId As Guid

    Public Project As Project
    Public Point As Point
    Public ProjectNo, PointNo As String

#Region "Properties"

    Public Property ProjectId() As Guid
        Get
            Return _ProjectId
        End Get
        Set(ByVal Value As Guid)
            _ProjectId = Value
        End Set
    End Property

    Public Property PointId() As Guid
        Get
            Return _PointId
        End Get
        Set(ByVal Value As Guid)
            _PointId = Value
        End Set
    End Property


#End Region

    ''' <summary>
    ''' Creates a row with a freshly generated PointId and adds it to the list table.
    ''' </summary>
    Sub New(ByVal Project As Project)

        MyBase.New()

        Try

            Me.Project = Project

            DataRow = Me.Project.PointDataSet.AnalysisPlanningListDataTab.NewRow

            Load(DataRow)

            ProjectId = Me.Project.ProjectId
            PointId = System.Guid.NewGuid()
            UpdateRow()

            Me.Project.PointDataSet.AnalysisPlanningListDataTab.Rows.Add(DataRow)

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try

    End Sub

    ''' <summary>
    ''' Creates a row for an existing PointId without calling Load, so ProjectNo and PointNo stay
    ''' Nothing.
    ''' </summary>
    Sub New(ByVal Project As Project, ByVal PointId As Guid)

        MyBase.New()

        Try

            Me.Project = Project

            DataRow = Me.Project.PointDataSet.AnalysisPlanningListDataTab.NewRow

            ProjectId = Me.Project.ProjectId
            Me.PointId = PointId

            UpdateRow()

            Me.Project.PointDataSet.AnalysisPlanningListDataTab.Rows.Add(DataRow)

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try

    End Sub


    ''' <summary>
    ''' Wraps a row that already exists; its table may carry the extra ProjectNo and PointNo
    ''' columns.
    ''' </summary>
    Sub New(ByVal Project As Project, ByVal DataRow As DataRow)

        MyBase.New()

        Try
            Me.Project = Project

            Me.DataRow = DataRow

            Load(DataRow)

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try

    End Sub

    Private Sub Load(ByVal DataRow As DataRow)

        Try

            Dim DataTable As DataTable = DataRow.Table

            ProjectId = Utilities.Strings.nz(DataRow("ProjectId"), Guid.Empty)
            PointId = Utilities.Strings.nz(DataRow("PointId"), Guid.Empty)
            ' The column checks let the same Load read rows from tables that lack the display
            ' columns without raising an error.
            If DataTable.Columns.Contains("ProjectNo") Then ProjectNo = Utilities.Strings.nz(DataRow("ProjectNo"), "")
            If DataTable.Columns.Contains("PointNo") Then PointNo = Utilities.Strings.nz(DataRow("PointNo"), "")

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try

    End Sub

    ''' <summary>
    ''' Only the key columns are written; ProjectNo and PointNo are never written back.
    ''' </summary>
    Sub UpdateRow()

        Try

            DataRow("ProjectId") = Utilities.Strings.nulv(ProjectId, Guid.Empty)
            DataRow("PointId") = Utilities.Strings.nulv(PointId, Guid.Empty)

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try

    End Sub

    ''' <summary>
    ''' After the copy the keys, including PointId, come from the source row, because Load rereads
    ''' them.
    ''' </summary>
    Sub Copy(ByVal AnalysisPlanningPoint As AnalysisPlanningPoint, Optional ByVal OverwriteIfNull As Boolean = False, Optional ByVal KeepKey As Boolean = False)

        Try

            dbMisc.CopyDataRow(AnalysisPlanningPoint.DataRow, DataRow, OverwriteIfNull)

            Load(DataRow)

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try

    End Sub

    ''' <summary>
    ''' Predicate for List.Find that matches on PointId alone.
    ''' </summary>
    Shared Function FindByPointId(ByVal PointId As Guid) As Predicate(Of AnalysisPlanningPoint)
        Return Function(AnalysisPlanningPoint2 As AnalysisPlanningPoint) AnalysisPlanningPoint2.PointId = PointId
    End Function

End Class
