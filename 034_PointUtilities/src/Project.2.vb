' Project objects mirror one row of the dataset's projects table. The constructor creates and
' registers a new row, and Copy takes over another project's row values. Failures are shown in a
' message box instead of being thrown.
Imports System.Data.OleDb
Imports JupiterUtilities.DateUtilities
Imports JupiterUtilities.DxfUtilities
Imports JupiterUtilities
Imports DBUtilities

Partial Public Class Project
    Inherits PointObject
    Public Sub New(ByVal PointDataSet As PointDataSet,
                   ByVal ProjectId As Guid)

        MyBase.New()

        Try

            Me.PointDataSet = PointDataSet
            DataRow = Me.PointDataSet.ProjectsDataTab.NewRow
            Load(DataRow)

            Me.ProjectId = ProjectId

            UpdateRow()

            ' The row joins the table only after it has been loaded and updated; if an earlier
            ' step throws, it is never added.
            Me.PointDataSet.ProjectsDataTab.Rows.Add(DataRow)

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try

    End Sub

#Region "Collections"

#End Region


    Public Sub Copy(ByVal Project As Project,
                    Optional ByVal OverwriteIfNull As Boolean = False)

        Try

            dbMisc.CopyDataRow(Project.DataRow, DataRow, OverwriteIfNull)
            ' Reload so this object's fields match the copied row values.
            Load(DataRow)

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try

    End Sub

    Public Sub SetDataSource(ByVal DataSourceId As Guid)

        Try

            Me.DataSourceId = DataSourceId
            ' Both the field and the row column are set, so they agree without a reload.
            DataRow.Item("DataSourceId") = DataSourceId

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try

    End Sub

    Public Sub Delete()

        Try

            ' An added row that has not yet been accepted is removed outright; otherwise it is
            ' marked Deleted until changes are accepted.
            DataRow.Delete()

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try

    End Sub

End Class
