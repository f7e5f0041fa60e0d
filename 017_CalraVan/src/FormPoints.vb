Option Compare Text
Imports Telerik.WinControls.UI
Imports PointUtilities
''' <summary>
''' The points of one project (the open data form's record), listed in a grid from the project's
''' point data set. Opened by FormMain's Points button as a document.
''' </summary>
Public Class FormPoints
    Inherits RadForm

    Public Sys As SystemUtilities2.sysDefinition
    Public DB As MetaDataUtilities2.DB
    Public ProjectId As Guid
    Private FormMain As FormMain
    Private PointDataSet As PointDataSet

    Private WithEvents PointGrid As New RadGridView With {.Dock = DockStyle.Fill, .ReadOnly = True}

    Sub New(ByVal Sys As SystemUtilities2.sysDefinition, ByVal DB As MetaDataUtilities2.DB, ByVal ProjectId As Guid, ByVal FormMain As FormMain)
        Try
            Me.Sys = Sys
            Me.DB = DB
            Me.ProjectId = ProjectId
            Me.FormMain = FormMain
            Controls.Add(PointGrid)
            Me.Text = If(Sys.Setup = "DK", "Punkter: ", "Points: ") & DB.DBShort
            PointDataSet = New PointDataSet With {.ConnectData = DB.Connect, .MetaDB = DB.DBFormat.MetaDB}
            PointDataSet.LoadDataByProjectId8(ProjectId)
            PointGrid.DataSource = PointDataSet.PointsDataTab
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub
End Class
