' Loads database rows into a fresh DataSet for one point or one project, using queries that embed
' the Guid in braces. Each query is wrapped in a dbTable, and both the wrapper and its DataTable
' are kept in class fields. The point loaders report progress through ParentForm when it is set,
' and they stop early if the user aborts. They then pass the loaded fields to BuildDataSet.
' LoadDataByProjectId0 instead adds its tables and relations to DSet itself, and GetProjectIds
' builds a list of braced ids. Any exception is shown to the user in a message box rather than
' raised to the caller.
Option Compare Text

Imports DBUtilities
Imports LogUtilities
Imports MetaDataUtilities2

Partial Public Class PointDataSet

 '************************************************************************************************************************
 'Variables:
'********************************************************************************************************************
 'Project Level

'********************************************************************************************************************
'Setup Level Data Table

'**********************************************************************************************************************
 'Point Level Tables

'  Borehole Level Data Table

'  CPT Level Data Table

'  Vane Tests Level Data Table

'  Water  Level Data Table

'    Surveying Level Tables

'*********************************************************************************************************************************************************
'*********************************************************************************************************************************************************
Public Sub LoadDataByPointId2(ProjectId As Guid, PointId As Guid, Optional AddPrimaryKey As Boolean = False)
' One error string is passed by reference to every dbTable call in this method, and it is never
' cleared between queries.
Dim ErrorMessage As String = ""
  Try
    ' DSet is replaced before anything else, so if the user aborts early the class is left with an
    ' empty DataSet rather than the previous one.
    DSet = New DataSet
    If Not IsNothing(ParentForm) Then
      ParentForm.ProgressIncrement("Loading: Point")
      ' Aborting returns before BuildDataSet runs, so the tables loaded so far are not placed in
      ' DSet.
      If ParentForm.Abort Then Exit Sub
    End If
    
    ProjectsDataTable = New dbTable(ConnectData, "SELECT * From Projects WHERE ProjectId = {" + ProjectId.ToString + "}", "Projects", True, False, ErrorMessage)
    ProjectsDataTab = ProjectsDataTable.DataTable

    PointsDataTable = New dbTable(ConnectData, "SELECT * From Points WHERE PointId = {" + PointId.ToString + "}", "Points", True, False, ErrorMessage)
    PointsDataTab = PointsDataTable.DataTable



'  Surveying Level Tables
    If Not IsNothing(ParentForm) Then
      ParentForm.ProgressIncrement("Loading: Measurements")
      If ParentForm.Abort Then Exit Sub
    End If
  
    MeasurementsDataTable = New dbTable(ConnectData, "SELECT Measurements.* FROM Measurements WHERE Measurements.PointId = {" + PointId.ToString + "} ORDER BY Measurements.MeasurementNo, Measurements.Measurement", "Measurements", True, False, ErrorMessage)
    ' The field is only assigned while no query in this call has put text into ErrorMessage. If an
    ' earlier query failed, this field keeps whatever it held from a previous load.
    If ErrorMessage = "" Then MeasurementsDataTab = MeasurementsDataTable.DataTable
  

    ' The filter compares MeasurementData.MeasurementId against the point's Guid, so rows are
    ' returned only where those two values match.
    MeasurementValuesDataTable = New dbTable(ConnectData, "SELECT MeasurementData.* FROM MeasurementData WHERE MeasurementData.MeasurementId = {" + PointId.ToString + "}", "MeasurementData", True, False, ErrorMessage)
    If ErrorMessage = "" Then MeasurementValuesDataTab = MeasurementValuesDataTable.DataTable

'************************************************************************************************************************************************
    BuildDataSet(AddPrimaryKey)
  Catch excpt As System.Exception
    ' The error is only displayed and not raised again, so callers cannot tell from the return
    ' that loading failed.
    MsgBox(excpt.ToString)
  End Try
End Sub

'********************************************************************************************************************************************************
Public Sub LoadDataByPointId3(PointId As Guid, Optional AddPrimaryKey As Boolean = False)
Dim Statement As String
Dim ErrorMessage As String = ""

  Try
    DSet = New DataSet

    ' If no Points row matches, none of the dependent queries below run, and BuildDataSet gets
    ' Nothing for those tables.
    PointsDataTable = New dbTable(ConnectData, "SELECT * From Points WHERE PointId = {" + PointId.ToString + "}", "Points", True, False, ErrorMessage)
    PointsDataTab = PointsDataTable.DataTable

    ' These fields are cleared first so that a missing point, or a skipped branch such as no
    ' samples or no CPT pushes, leaves Nothing. Without this, tables from an earlier load would be
    ' passed to BuildDataSet.
    StrataDataTab = Nothing
    SamplesDataTab = Nothing
    ClassificationTestsDataTab = Nothing
    InsituVaneTestsDataTab = Nothing
    SPTDataTab = Nothing
    CPTPushDataTab = Nothing
    CPTDataTab = Nothing
    DPTDataTab = Nothing

    PointSummaryDataTab = Nothing
    PointEventsDataTab = Nothing

    If PointsDataTable.RowCount > 0 Then
      
      ' Strata rows are grouped by Interpretation and then ordered by top depth within each group.
      StrataDataTable = New dbTable(ConnectData, "SELECT * FROM Strata WHERE Strata.PointId = {" + PointId.ToString + "} ORDER BY Interpretation, Depth1", "Strata", True, False, ErrorMessage)
      StrataDataTab = StrataDataTable.DataTable

      Statement = ""
      Statement += "SELECT" + vbCrLf
      Statement += " Samples.*," + vbCrLf
      ' A correlated subquery looks up GenericSampleType through the project's Setup, so the same
      ' SampleType code can map differently in each setup. If no type row matches, the column is
      ' Null.
      Statement += " (SELECT SampleTypes.GenericSampleType FROM SampleTypes WHERE SampleTypes.Setup = Projects.Setup AND SampleTypes.SampleType = Samples.SampleType) As GenericSampleType" + vbCrLf
      Statement += "FROM" + vbCrLf
      ' The joins through Points to Projects exist only to reach Projects.Setup for the subquery
      ' above.
      Statement += " (Projects INNER JOIN Points ON Projects.ProjectId = Points.ProjectId) INNER JOIN Samples ON Points.PointId = Samples.PointId" + vbCrLf
      Statement += "WHERE" + vbCrLf
      Statement += " Samples.PointId = {" + PointId.ToString + "}" + vbCrLf
      Statement += "ORDER BY" + vbCrLf
      Statement += " Samples.depth1, Samples.length"
      SamplesDataTable = New dbTable(ConnectData, Statement, "Samples", True, False, ErrorMessage)
      SamplesDataTab = SamplesDataTable.DataTable

      ' Classification tests hang off samples, so they are only queried when the point has at
      ' least one sample.
      If SamplesDataTable.RowCount > 0 Then

      ' Depth is derived as the sample's top depth plus the test's distance. For example, a sample
      ' at depth1 = 2.5 with distance 0.3 gives a Depth of 2.8, and rows are sorted by that sum.
      ClassificationTestsDataTable = New dbTable(ConnectData, "SELECT Classificationtests.*, Samples.depth1 + classificationtests.distance AS [Depth] FROM (ClassificationTests INNER JOIN (Points INNER JOIN Samples ON (Samples.PointId = Points.PointId)) ON (ClassificationTests.SampleId = Samples.SampleId)) WHERE Classificationtests.PointId = {" + PointId.ToString + "} ORDER BY Samples.depth1 + Classificationtests.Distance", "ClassificationTests", True, False, ErrorMessage)
      ClassificationTestsDataTab = ClassificationTestsDataTable.DataTable
      End If


'  Vane Tests Level Data Table
      InsituVaneTestsDataTable = New dbTable(ConnectData, "SELECT InsituVaneTests.* FROM (InsituVaneTests INNER JOIN Points ON (InsituVaneTests.PointId = Points.PointId)) Where Points.PointId = {" + PointId.ToString + "} ORDER BY InsituVaneTests.Depth", "InsituVaneTests", True, False, ErrorMessage)
      InsituVaneTestsDataTab = InsituVaneTestsDataTable.DataTable

      SPTDataTable = New dbTable(ConnectData, "SELECT SPTData.* FROM (SPTData INNER JOIN Points ON (SPTData.PointId = Points.PointId)) WHERE Points.PointId = {" + PointId.ToString + "} ORDER BY SPTData.Depth", "SPTData", True, False, ErrorMessage)
      SPTDataTab = SPTDataTable.DataTable

      CPTPushDataTable = New dbTable(ConnectData, "SELECT CPTPush.* FROM (CPTpush INNER JOIN Points ON (CPTpush.PointId = Points.PointId)) WHERE Points.PointId = {" + PointId.ToString + "} ORDER BY CPTPush.TestNo", "CPTPush", True, False, ErrorMessage)
      CPTPushDataTab = CPTPushDataTable.DataTable

      ' CPTData and DPTData are reached only through CPTpush.TestId, so both are skipped when the
      ' point has no pushes.
      If CPTPushDataTable.RowCount > 0 Then
        CPTDataTable = New dbTable(ConnectData, "SELECT CPTData.* FROM (CPTData INNER JOIN (Points INNER JOIN CPTpush ON (CPTpush.PointId = Points.PointId)) ON (CPTData.TestId = CPTpush.TestId)) WHERE Points.PointId = {" + PointId.ToString + "} ORDER BY CPTData.Depth", "CPTData", True, False, ErrorMessage)
        CPTDataTab = CPTDataTable.DataTable

        ' DPT readings at the same depth are ordered by their TimeStamp.
        DPTDataTable = New dbTable(ConnectData, "SELECT DPTData.* FROM (DptData INNER JOIN (Points INNER JOIN CPTpush ON (CPTpush.PointId = Points.PointId)) ON (DptData.TestId = CPTpush.TestId)) WHERE Points.PointId = {" + PointId.ToString + "} ORDER BY DPTData.Depth, DPTData.TimeStamp", "DPTData", True, False, ErrorMessage)
        DPTDataTab = DPTDataTable.DataTable
      End If

'  Summary level Data table
      PointSummaryDataTable = New dbTable(ConnectData, "SELECT PointSummary.* From PointSummary WHERE PointSummary.PointId = {" + PointId.ToString + "} ORDER BY PointSummary.Depth1", "PointSummary", True, False, ErrorMessage)
      PointSummaryDataTab = PointSummaryDataTable.DataTable

    '  Events level Data table
      PointEventsDataTable = New dbTable(ConnectData, "SELECT PointEvents.* From PointEvents WHERE PointEvents.PointId = {" + PointId.ToString + "} ORDER BY PointEvents.EventDate", "PointEvents", True, False, ErrorMessage)
      PointEventsDataTab = PointEventsDataTable.DataTable

    End If

    ' BuildDataSet runs even when the point was not found, so it gets the Points table plus
    ' Nothing for the cleared fields.
    BuildDataSet(AddPrimaryKey)
  Catch excpt As System.Exception
    MsgBox(excpt.ToString)
  End Try
End Sub
'*********************************************************************************************************************************************************
Public Sub LoadDataByPointId4(ProjectId As Guid, PointId As Guid, Optional AddPrimaryKey As Boolean = False)
'Loads data for Water sampling points
Dim ErrorMessage As String = ""
  Try
    DSet = New DataSet
    If Not IsNothing(ParentForm) Then
      ParentForm.ProgressIncrement("Loading: Point")
      If ParentForm.Abort Then Exit Sub
    End If
    
    ProjectsDataTable = New dbTable(ConnectData, "SELECT * From Projects WHERE ProjectId = {" + ProjectId.ToString + "}", "Projects", True, False, ErrorMessage)
    ProjectsDataTab = ProjectsDataTable.DataTable

    PointsDataTable = New dbTable(ConnectData, "SELECT * From Points WHERE PointId = {" + PointId.ToString + "}", "Points", True, False, ErrorMessage)
    PointsDataTab = PointsDataTable.DataTable



'  Volume level Data table
    If Not IsNothing(ParentForm) Then
      ParentForm.ProgressIncrement("Loading: Water Volumes")
      If ParentForm.Abort Then Exit Sub
    End If

    ' Volumes are grouped by intake number and then ordered by start date within each intake.
    WaterVolumesDataTable = New dbTable(ConnectData, "SELECT WaterVolumes.* FROM WaterVolumes WHERE WaterVolumes.PointId = {" + PointId.ToString + "} ORDER BY WaterVolumes.IntakeNo, WaterVolumes.DateStart", "WaterVolumes", True, False, ErrorMessage)
    If ErrorMessage = "" Then WaterVolumesDataTab = WaterVolumesDataTable.DataTable


'************************************************************************************************************************************************
    BuildDataSet(AddPrimaryKey)
  Catch excpt As System.Exception
    MsgBox(excpt.ToString)
  End Try
End Sub

'********************************************************************************************************************************************
Public Sub LoadDataByProjectId0(ProjectId As Guid)
Dim Statement As String
Dim ErrorMessage As String = ""
Dim PointSetup As String = ""
  Try
    DSet = New DataSet

    ProjectsDataTable = New dbTable(ConnectData, "SELECT Projects.* FROM Projects WHERE Projects.ProjectId = {" + ProjectId.ToString + "}", "Projects", True, False, ErrorMessage)
    ProjectsDataTab = ProjectsDataTable.DataTable

    ' Point types are chosen by the project's Setup, not by the project id. They are kept in a
    ' field but never added to DSet below.
    PointTypesDataTable = New dbTable(ConnectData, "SELECT PointTypes.* FROM Projects INNER JOIN PointTypes ON Projects.Setup = PointTypes.Setup WHERE Projects.ProjectId = {" + ProjectId.ToString + "} ORDER BY PointTypes.PointGroup, PointTypes.PointType", "PointTypes", True, False, ErrorMessage)
    If ErrorMessage = "" Then PointTypesDataTab = PointTypesDataTable.DataTable

    PointsDataTable = New dbTable(ConnectData, "SELECT Points.* FROM Points WHERE Points.ProjectId = {" + ProjectId.ToString + "} Order By Points.PointNo", "Points", True, False, ErrorMessage)
    PointsDataTab = PointsDataTable.DataTable

    AlignmentsDataTable = New dbTable(ConnectData, "SELECT Alignments.* FROM Alignments WHERE Alignments.ProjectId = {" + ProjectId.ToString + "} Order By Alignments.Alignment", "Alignments", True, False, ErrorMessage)
    AlignmentsDataTab = AlignmentsDataTable.DataTable

    AreasDataTable = New dbTable(ConnectData, "SELECT Areas.* FROM Areas WHERE Areas.ProjectId = {" + ProjectId.ToString + "} Order By Areas.Area", "Areas", True, False, ErrorMessage)
    AreasDataTab = AreasDataTable.DataTable

'******************************************************************************************************************

    If Not IsNothing(MetaDB) Then
      ' Each table is passed to MetaDB.RepairDataTable before it joins the DataSet, and this step
      ' is skipped entirely when MetaDB is Nothing.
      If Not IsNothing(ProjectsDataTab) Then MetaDB.RepairDataTable(ProjectsDataTab, "")
      If Not IsNothing(PointsDataTab) Then MetaDB.RepairDataTable(PointsDataTab, "")
      If Not IsNothing(AlignmentsDataTab) Then MetaDB.RepairDataTable(AlignmentsDataTab, "")
      If Not IsNothing(AreasDataTab) Then MetaDB.RepairDataTable(AreasDataTab, "")
    End If

    ' Tables are added here directly rather than through BuildDataSet. Each must be added before
    ' the relations below can reference its columns.
    DSet.Tables.Add(ProjectsDataTab)
    DSet.Tables.Add(PointsDataTab)
    DSet.Tables.Add(AlignmentsDataTab)
    DSet.Tables.Add(AreasDataTab)

    ' Passing False means no foreign-key constraint is created, so Points rows whose ProjectId has
    ' no parent row do not raise errors. The relation still lets code navigate from a project row
    ' to its child rows.
    DSet.Relations.Add("ProjectPoints", ProjectsDataTab.Columns("ProjectId"), PointsDataTab.Columns("ProjectId"), False)
    DSet.Relations.Add("ProjectAlignments", ProjectsDataTab.Columns("ProjectId"), AlignmentsDataTab.Columns("ProjectId"), False)
    DSet.Relations.Add("ProjectAreas", ProjectsDataTab.Columns("ProjectId"), AreasDataTab.Columns("ProjectId"), False)

  Catch excpt As System.Exception
    MsgBox(excpt.ToString)
  End Try
End Sub
'*************************************************************************************************************************************************************


Private Function GetProjectIds(ProjectId As Guid) As String
Dim ErrorMessage As String = ""
Dim ProjectIds As String
  Try
    ' The result always starts with the requested id in braces, ready to use inside an SQL IN
    ' list.
    ProjectIds = "{" + ProjectId.ToString + "}"
    Dim Params = "SELECT Projects.* FROM Projects WHERE Projects.ProjectId = {" + ProjectId.ToString + "}"
    Dim dbt As dbTable = New dbTable(ConnectData, Params, "Projects", True, False, ErrorMessage)
    Dim Table As DataTable = dbt.DataTable
    If Table.Rows.Count > 0 Then
      Dim Row As DataRow = Table.Rows(0)
      ' If the project row has a non-null sProjectId, that id is appended. For example, id A with
      ' sProjectId B gives "{A}, {B}", while a missing or Null sProjectId leaves just "{A}".
      If Not IsDBNull(Row("sProjectId")) Then ProjectIds += ", {" + Row("sProjectId").ToString + "}"
    End If
    GetProjectIds = ProjectIds
  Catch excpt As System.Exception
    MsgBox(excpt.ToString)
    ' On an exception the function returns an empty string instead of the braced id, so callers
    ' that build an IN list from it must handle that case.
    GetProjectIds = ""
  End Try
End Function


End Class
