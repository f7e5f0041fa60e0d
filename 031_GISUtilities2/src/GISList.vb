' Loads all GIS definitions and schemas from the GIS connection and the projection list from the
' map connection, all during construction. One GISDataSet is built and shared. Each row of its GIS
' table becomes a GIS, and each schema row becomes a GISSchema over that same dataset.
Imports MetaDataUtilities2
Imports LogUtilities
Imports Utilities
Imports SystemUtilities2
Imports ProjectionUtilities

Public Class GISList
    Public Sys As sysDefinition
    Public DBFormat As String
    Public ConnectGIS As String
    Public GISDataSet As GISDataSet
    Public GISList As New List(Of GIS)
    Public GISSchemas As New List(Of GISSchema)
    Public ProjectionList As ProjectionList
    Public Projections As List(Of Projection)

    Public Sub New(Sys As sysDefinition, DBFormat As String)
        ' Exceptions are swallowed, so after a failure the lists may be only partly filled and
        ' Projections may be Nothing.
        Try
            Me.Sys = Sys

            ConnectGIS = Sys.ConnectGIS
            Me.DBFormat = DBFormat
            GISDataSet = New GISDataSet(ConnectGIS, DBFormat)
            For Each Row As DataRow In GISDataSet.GISDataTab.Rows
                GISList.Add(New GIS(Me, Row))
            Next
            For Each Row As DataRow In GISDataSet.GISSchemasDataTab.Rows
                GISSchemas.Add(New GISSchema(GISDataSet, Row))
            Next

            ProjectionList = New ProjectionList(Sys.ConnectMap)
            Projections = ProjectionList.Projections

        Catch ex As Exception

        End Try
    End Sub

End Class
