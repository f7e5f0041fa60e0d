' Builds comma-delimited lists of point type codes for one setup, one list for each category flag:
' plant, borehole or sample site. Each function filters the project's point types by setup and
' flag, sorts them by code, and joins them with a comma before each code plus one more at the end.
' The functions share no state and need no call order. The borehole and sample site versions are
' shared, so they can be called without a form instance.
Imports VB = Microsoft.VisualBasic
Imports LicenseUtilities.LUServer
Imports DrawUtilities2.DUDrawGraphics
Imports Telerik.WinControls
Imports PointUtilities
Imports GeoAPI.Geometries
Imports MessageBox = Telerik.WinControls.RadMessageBox
Imports System.Windows
Imports DevDept.Eyeshot.Entities
Imports DBUtilities.DBUtilities
Imports DBUtilities.DBDBUtilities
Imports Telerik.WinControls.UI
Imports MailUtilities3.MUMail
Imports Telerik.Documents.SpreadsheetStreaming
Imports TelerikExport.TEADExportSpreadsheet
Imports JupiterUtilities3.JUJupiterUtilities3
Imports MetaDataUtilities2.MDEDAFDefinition
Imports MetaDataUtilities2.MDEDDocument
Imports MetaDataUtilities2.MDEDData
Imports MetaDataUtilities2.MDEDField
Imports DevDept.Eyeshot.Labels
Imports DevDept.Eyeshot.Control.Plot
Imports AlignmentLines = PointUtilities.AlignmentLines
Imports DataClasses
Imports WinFormsWebView
Imports SharpMap.Data
Partial Public Class FormSynchronize2
    Inherits Telerik.WinControls.UI.RadForm

    Private Function ValidPlantPointTypes(ProjectList As PointUtilities.ProjectList, Setup As String) As String
        Dim Result As String
        Try
            Result = ""
            ' Sorting by code gives the same string for the same set in any input order, e.g.
            ' codes P2 then P1 give ",P1,P2,".
            For Each PointTypeItem As PointUtilities.PointType In ProjectList.PointTypes.Where(Function(PointType) PointType.Setup = Setup AndAlso PointType.Plant).OrderBy(Function(PointType) PointType.PointType)
                Result = Result & "," & PointTypeItem.PointType
            Next
            ' The trailing comma leaves every code bounded by commas on both sides; with no
            ' matching types the result is just ",".
            Result &= ","
        Catch ex As Exception
            ' On any error the exception text is shown modally and Nothing is returned, so callers
            ' never receive a partial list.
            MsgBox(ex.ToString, MsgBoxStyle.OkOnly)
            Result = Nothing
        End Try
        Return Result
    End Function

    Friend Shared Function ValidBoreholePointTypes(ProjectList As PointUtilities.ProjectList, Setup As String) As String
        Dim Result As String
        Try
            Result = ""
            ' Same construction as the plant list, filtered on the borehole flag.
            For Each PointTypeItem As PointUtilities.PointType In ProjectList.PointTypes.Where(Function(PointType) PointType.Setup = Setup AndAlso PointType.Borehole).OrderBy(Function(PointType) PointType.PointType)
                Result = Result & "," & PointTypeItem.PointType
            Next
            Result &= ","
        Catch ex As Exception
            MsgBox(ex.ToString, MsgBoxStyle.OkOnly)
            Result = Nothing
        End Try
        Return Result
    End Function

    Friend Shared Function ValidSampleSitePointTypes(ProjectList As PointUtilities.ProjectList, Setup As String) As String
        Dim Result As String
        Try
            Result = ""
            ' Same construction, filtered on the sample site flag.
            For Each PointTypeItem As PointUtilities.PointType In ProjectList.PointTypes.Where(Function(PointType) PointType.Setup = Setup AndAlso PointType.SampleSite).OrderBy(Function(PointType) PointType.PointType)
                Result = Result & "," & PointTypeItem.PointType
            Next
            Result &= ","
        Catch ex As Exception
            MsgBox(ex.ToString, MsgBoxStyle.OkOnly)
            Result = Nothing
        End Try
        Return Result
    End Function

End Class
