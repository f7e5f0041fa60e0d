' Looks up key GUIDs in the database: those of the 'Template' project and point, and the owner
' keys of grain-size records. Each routine builds a SQL string and runs it through DBUtilities
' with the given connection data. Exceptions are shown in a message box rather than raised. The
' two key routines return their results through ByRef parameters. They fill all of them from the
' first matching row, or set them to Guid.Empty when nothing matches.
Imports System.Data.SqlClient
Imports MetadataUtilities2
Imports Microsoft.VisualBasic.FileIO.FileSystem
Imports DMPUtilities
Imports SystemUtilities2
Imports ProjectionUtilities
Imports JupiterUtilities3
Imports LogUtilities
Imports DBUtilities
Imports Utilities

Public Module Miscellaneous

#Region " Points Tab Procedures "

    ''' <summary>
    ''' Returns the ProjectId of the project whose ProjectNo is 'Template', passing Guid.Empty to nz
    ''' as the fallback for the scalar result. When an exception is caught, the function reaches its
    ''' end without a Return, so the caller receives the default Guid, Guid.Empty.
    ''' </summary>
    Public Function GetTemplateProjectId(ByVal ConnectData As String) As Guid
        Dim ErrorMessage As String = ""
        Try
            Dim ProjectId As Guid = Strings.nz(
                    DBUtilities.dbExecuteScalar.ExecuteScalar(ConnectData,
                    "Select ProjectId From Projects WHERE ProjectNo = 'Template'", ErrorMessage, Nothing), Guid.Empty)
            Return ProjectId
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Function

    ''' <summary>
    ''' Finds the point numbered 'Template' inside the 'Template' project through qryPoints, and
    ''' both conditions must match. Failure works as in GetTemplateProjectId: a message box, then
    ''' Guid.Empty.
    ''' </summary>
    Public Function GetTemplatePointId(ByVal ConnectData As String) As Guid
        Dim ErrorMessage As String = ""
        Try
            Dim PointId As Guid = Strings.nz(
                    DBUtilities.dbExecuteScalar.ExecuteScalar(ConnectData,
                    "Select PointId From qryPoints WHERE ProjectNo = 'Template' AND PointNo = 'Template'", ErrorMessage, Nothing), Guid.Empty)
            Return PointId
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Function

    ''' <summary>
    ''' Resolves the project, point, sample and grain-size keys that own one grain-size test. The
    ''' TestId is put in braces inside the quoted SQL literal.
    ''' </summary>
    Public Sub GetGrainSizeTestKeys(ByVal ConnectData As String, ByRef ProjectId As Guid, ByRef PointId As Guid,
                                    ByRef SampleId As Guid, ByRef GrainSizeId As Guid, ByVal TestId As Guid)
        Dim SQLString As String = ""
        Dim ErrorMessage As String = ""
        Try
            SQLString = "Select * From qryGrainSizeTests WHERE TestId = '{" & TestId.ToString & "}'"
            MetadataUtilities2.metaMisc.SQLPrepare(ConnectData, SQLString)

            Dim Tab As DataTable = New DBUtilities.dbTable(ConnectData, SQLString, "",
                                                           False, False, ErrorMessage, Nothing).DataTable
            ' Only the first row is read. A DBNull in any of the four key columns makes the Guid
            ' conversion throw, which is caught below. The ByRef arguments then keep whatever was
            ' assigned before the failure.
            If Tab.Rows.Count > 0 Then
                Dim dRow As DataRow = Tab.Rows(0)
                ProjectId = dRow("ProjectId")
                PointId = dRow("PointId")
                SampleId = dRow("SampleId")
                GrainSizeId = dRow("GrainSizeId")
            Else
                ProjectId = Guid.Empty
                PointId = Guid.Empty
                SampleId = Guid.Empty
                GrainSizeId = Guid.Empty
            End If
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Same lookup one level up, starting from a grain-size record in qryGrainSizes instead of a
    ''' test.
    ''' </summary>
    Public Sub GetGrainSizeKeys(ByVal ConnectData As String, ByRef ProjectId As Guid, ByRef PointId As Guid,
                                ByRef SampleId As Guid, ByVal GrainSizeId As Guid)
        Dim SQLString As String = ""
        Dim ErrorMessage As String = ""
        Try
            SQLString = "Select * From qryGrainSizes WHERE GrainSizeId = '{" & GrainSizeId.ToString & "}'"
            MetadataUtilities2.metaMisc.SQLPrepare(ConnectData, SQLString)

            Dim Tab As DataTable = New DBUtilities.dbTable(ConnectData, SQLString, "",
                                                           False, False, ErrorMessage, Nothing).DataTable
            If Tab.Rows.Count > 0 Then
                Dim dRow As DataRow = Tab.Rows(0)
                ProjectId = dRow("ProjectId")
                PointId = dRow("PointId")
                SampleId = dRow("SampleId")
                GrainSizeId = dRow("GrainSizeId")
            Else
                ProjectId = Guid.Empty
                PointId = Guid.Empty
                SampleId = Guid.Empty
                GrainSizeId = Guid.Empty
            End If
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

#End Region


End Module
