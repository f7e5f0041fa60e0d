' Fills a DataSet in one of three ways: from an XML file, from a web service export of one
' project, or from a DataSet the caller supplies. The service constructor builds an authorised
' export request with a project code and a file name parameter. It reads the first returned file's
' XML into DSet, then exposes the known tables through public fields and links them with
' DataRelations. Projects link to sublocations and measurement points, points link to filter
' tubes, jars and layers, and filter tubes link through water samples to their measurements.
' Failures are shown in a message box rather than thrown, so the caller may get an empty or partly
' filled object.
Imports System.IO
Imports System.Net.Http.Headers
Imports System.Net.Http
Imports ImportUtilities2.ITWorksService

Public Class ImportITWorks

    ''' <summary>
    ''' Starts as an empty DataSet; the third constructor replaces it with the caller's instance.
    ''' </summary>
    Public DSet As New DataSet
    Public Filename As String

    ''' <summary>
    ''' These table fields are set only by the web service constructor. They stay Nothing when a
    ''' table is absent from the export or another constructor is used.
    ''' </summary>
    Public tblProjects As DataTable
    Public tblSublocations As DataTable
    Public tblMeasurementPoints As DataTable
    Public tblFilterTubes As DataTable
    Public tblWaterSamples As DataTable
    Public tblWaterSampleMeasurements As DataTable
    Public tblAnalysisResult As DataTable
    Public tblJars As DataTable
    Public tblLayers As DataTable
    Public tblAnalysisSamples As DataTable
    Public tblAnalysisRequest As DataTable
    Public tblSampleParts As DataTable

    ''' <summary>
    ''' Reads whatever tables the XML file holds; no table field is assigned and no relation is
    ''' added.
    ''' </summary>
    Public Sub New(ByVal Filename As String)
        Try
            DSet.ReadXml(Filename)
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    Public Sub New(ByVal Username As String, ByVal Password As String, ByVal LicenseNo As String, ByVal ProjectCode As String)
        Try

            Dim IService As New ITWorksService.ITWImportExportServiceASMX_V1_0
            Dim ExportRequest_v1_0 As New ITWorksService.ExportRequest

            ExportRequest_v1_0.AuthorisationRequest = New ITWorksService.AuthorisationRequest
            ExportRequest_v1_0.AuthorisationRequest.Username = Username
            ExportRequest_v1_0.AuthorisationRequest.Password = Password
            ExportRequest_v1_0.AuthorisationRequest.Licensenumber = LicenseNo
            ExportRequest_v1_0.AuthorisationRequest.ApplicationCode = 54

            ExportRequest_v1_0.LanguageCode = "dan"
            ExportRequest_v1_0.TypeOfExport = ITWorksService.ExportType.Export_FIELD_XML_v1_0_0
            ExportRequest_v1_0.WebserviceVersion = "1.0"

            Dim ExportParameterProjekt As ITWorksService.ExportParameter = New ITWorksService.ExportParameter()
            ExportParameterProjekt.ParameterType = ITWorksService.ExportParameterType.ProjectCode
            ExportParameterProjekt.StringValue = ProjectCode

            Dim ExportParameterName As ITWorksService.ExportParameter = New ITWorksService.ExportParameter()
            ExportParameterName.ParameterType = ITWorksService.ExportParameterType.FileName
            ExportParameterName.StringValue = "MyProjectFile"

            ' ReDim with upper bound 1 gives a two-element array, so exactly slots 0 and 1 are
            ' filled below.
            ReDim ExportRequest_v1_0.Parameters(1)
            ExportRequest_v1_0.Parameters(0) = ExportParameterProjekt
            ExportRequest_v1_0.Parameters(1) = ExportParameterName

            Dim ExportResult_v1_0 As ITWorksService.ExportResult = IService.Export(ExportRequest_v1_0)

            If ExportResult_v1_0.ResultCode = ITWorksService.ExportResultCode.Export_Succes Then
                ' Only the first returned file is read. An empty Files array raises an exception
                ' that the Catch reports.
                Dim ResultString As String = ExportResult_v1_0.Files(0).FileContent
                Dim SReader As New StringReader(ResultString)
                DSet.ReadXml(SReader)

                ' Looked up without a Contains check: if the table is missing this is Nothing, and
                ' the first relation below throws into the Catch.
                tblProjects = DSet.Tables("tblProjects")

                If DSet.Tables.Contains("tblSublocations") Then
                    tblSublocations = DSet.Tables("tblSublocations")
                    ' Adding a relation by parent and child columns also creates a unique
                    ' constraint on the parent column and a foreign key on the child. Duplicate
                    ' PrId values in tblProjects, or child rows whose PrId has no project, make
                    ' Add throw.
                    DSet.Relations.Add("tblSublocations", tblProjects.Columns("PrId"), tblSublocations.Columns("PrId"))
                End If

                If DSet.Tables.Contains("tblMeasurementPoints") Then
                    tblMeasurementPoints = DSet.Tables("tblMeasurementPoints")
                    DSet.Relations.Add("tblMeasurementPoints", tblProjects.Columns("PrId"), tblMeasurementPoints.Columns("PrId"))
                End If

                ' This relation uses tblMeasurementPoints, set by the block above, so these blocks
                ' must keep this order. A child table is only linked when its parent table was
                ' present.
                If DSet.Tables.Contains("tblFilterTubes") Then
                    tblFilterTubes = DSet.Tables("tblFilterTubes")
                    DSet.Relations.Add("tblFilterTubes", tblMeasurementPoints.Columns("MpId"), tblFilterTubes.Columns("MpId"))
                End If

                If DSet.Tables.Contains("tblWaterSamples") Then
                    tblWaterSamples = DSet.Tables("tblWaterSamples")
                    DSet.Relations.Add("tblWaterSamples", tblFilterTubes.Columns("FtId"), tblWaterSamples.Columns("FtId"))
                End If

                If DSet.Tables.Contains("tblWaterSampleMeasurements") Then
                    tblWaterSampleMeasurements = DSet.Tables("tblWaterSampleMeasurements")
                    DSet.Relations.Add("tblWaterSampleMeasurements", tblWaterSamples.Columns("WsId"), tblWaterSampleMeasurements.Columns("WsId"))
                End If

                ' This table, tblAnalysisSamples, tblAnalysisRequest and tblSampleParts are
                ' exposed without any relation.
                If DSet.Tables.Contains("tblAnalysisResult") Then
                    tblAnalysisResult = DSet.Tables("tblAnalysisResult")
                End If

                If DSet.Tables.Contains("tblJars") Then
                    tblJars = DSet.Tables("tblJars")
                    DSet.Relations.Add("tblJars", tblMeasurementPoints.Columns("MpId"), tblJars.Columns("MpId"))
                End If

                If DSet.Tables.Contains("tblLayers") Then
                    tblLayers = DSet.Tables("tblLayers")
                    DSet.Relations.Add("tblLayers", tblMeasurementPoints.Columns("MpId"), tblLayers.Columns("MpId"))
                End If

                If DSet.Tables.Contains("tblAnalysisSamples") Then
                    tblAnalysisSamples = DSet.Tables("tblAnalysisSamples")
                End If

                If DSet.Tables.Contains("tblAnalysisRequest") Then
                    tblAnalysisRequest = DSet.Tables("tblAnalysisRequest")
                End If

                If DSet.Tables.Contains("tblSampleParts") Then
                    tblSampleParts = DSet.Tables("tblSampleParts")
                End If

            Else
                ' On any other result code the service message is shown and DSet stays empty.
                MsgBox(ExportResult_v1_0.ResultMessage)
            End If

            Exit Sub
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try

    End Sub
    ''' <summary>
    ''' Wraps an existing DataSet and file name without reading anything; the table fields stay
    ''' Nothing.
    ''' </summary>
    Public Sub New(ByVal Filename As String, ByVal DSet As DataSet)

        Try
            Me.DSet = DSet
            Me.Filename = Filename
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try

    End Sub

End Class
