' Loads every row tied to one analysis sample from three database tables: samples, values and
' remarks. It places them in one DataSet, with parent-child relations on SampleId, and later
' writes changes back table by table. The constructor stores the connection string and metaDB,
' then calls Load. Load builds the three dbTable wrappers and passes their DataTables to
' BuildDataSet. Save flushes the same wrappers, parent table first. Errors are shown in message
' boxes rather than thrown, so a caller may get a partly filled object instead of an exception.
Option Compare Text
Imports System.Data
Imports MetaDataUtilities2.metaDB
Imports DBUtilities.dbTable
Imports LogUtilities.LogFile
Imports DBUtilities.dbMisc
Imports System.Windows.Forms
Imports Utilities.Strings

Public Class AnalysisSampleDataSet
    Public ConnectData As String
    Public DSet As New DataSet
    ''' <summary>
    ''' Each dbTable wrapper is paired with the DataTable it exposes; the DataTab fields are what
    ''' DSet holds, while the wrappers are what Save calls to persist changes.
    ''' </summary>
    Public AnalysisSamplesDataTable As DBUtilities.dbTable
    Public AnalysisSamplesDataTab As DataTable
    Public AnalysisValuesDataTable As DBUtilities.dbTable
    Public AnalysisValuesDataTab As DataTable
    Public AnalysisRemarksDataTable As DBUtilities.dbTable
    Public AnalysisRemarksDataTab As DataTable
    Public MetaDB As MetaDataUtilities2.metaDB
    Public ParentForm As Object

    ''' <summary>
    ''' Leaves ConnectData and MetaDB unset, so set them before calling Load; the queries use
    ''' ConnectData, and BuildDataSet skips the metaDB step when MetaDB is Nothing.
    ''' </summary>
    Public Sub New()
    End Sub
    Public Sub New(ByVal ConnectData As String, ByVal SampleId As System.Guid, ByRef MetaDB As MetaDataUtilities2.metaDB, Optional ByVal ParentForm As Object = Nothing)
        Try
            Me.ConnectData = ConnectData
            Me.ParentForm = ParentForm
            Me.MetaDB = MetaDB
            Load(SampleId)
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub
    Public Sub Load(ByVal SampleId As System.Guid)
        Dim ErrMsg As String = ""
        Try
            ' The Guid is written inside braces into the SQL text; all three wrappers share one
            ' ErrMsg variable, which Load never inspects.
            AnalysisSamplesDataTable = New DBUtilities.dbTable(ConnectData, "SELECT AnalysisSamples.* From AnalysisSamples WHERE AnalysisSamples.SampleId = {" & SampleId.ToString & "}", "AnalysisSamples", True, False, ErrMsg)
            AnalysisSamplesDataTab = AnalysisSamplesDataTable.DataTable

            ' Values are ordered by Sequence, then by ParameterId, so rows that share a Sequence
            ' still come back in a fixed order.
            AnalysisValuesDataTable = New DBUtilities.dbTable(ConnectData, "SELECT AnalysisValues.* FROM AnalysisValues WHERE AnalysisValues.SampleId = {" & SampleId.ToString & "} ORDER BY AnalysisValues.Sequence, AnalysisValues.ParameterId", "AnalysisValues", True, False, ErrMsg)
            AnalysisValuesDataTab = AnalysisValuesDataTable.DataTable

            AnalysisRemarksDataTable = New DBUtilities.dbTable(ConnectData, "SELECT AnalysisRemarks.* FROM AnalysisRemarks WHERE AnalysisRemarks.SampleId = {" & SampleId.ToString & "} ORDER BY AnalysisRemarks.[LineNo]", "AnalysisRemarks", True, False, ErrMsg)
            AnalysisRemarksDataTab = AnalysisRemarksDataTable.DataTable

            BuildDataSet()

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub
    Private Sub BuildDataSet()
        Try
            ' Each table is passed to MetaDB.RepairDataTable before it joins DSet; the whole step
            ' is skipped when no metaDB was supplied.
            If Not IsNothing(MetaDB) Then
                If Not IsNothing(AnalysisSamplesDataTab) Then
                    MetaDB.RepairDataTable(AnalysisSamplesDataTab)
                End If

                If Not IsNothing(AnalysisValuesDataTab) Then
                    MetaDB.RepairDataTable(AnalysisValuesDataTab)
                End If

                If Not IsNothing(AnalysisRemarksDataTab) Then
                    MetaDB.RepairDataTable(AnalysisRemarksDataTab)
                End If
            End If

            ' The samples table is the parent of both relations, so when it is missing neither
            ' child table is added to DSet.
            If Not IsNothing(AnalysisSamplesDataTab) Then
                DSet.Tables.Add(AnalysisSamplesDataTab)
                If Not IsNothing(AnalysisValuesDataTab) Then
                    DSet.Tables.Add(AnalysisValuesDataTab)
                    ' Relations.Add needs both columns in tables of the same DataSet, hence the
                    ' child table is added first; False creates no constraints, so a value row
                    ' whose SampleId has no matching sample row is still accepted.
                    DSet.Relations.Add("AnalysisSampleAnalysisValues", AnalysisSamplesDataTab.Columns.Item("SampleId"), AnalysisValuesDataTab.Columns.Item("SampleId"), False)
                End If
                If Not IsNothing(AnalysisRemarksDataTab) Then
                    DSet.Tables.Add(AnalysisRemarksDataTab)
                    DSet.Relations.Add("AnalysisSampleAnalysisRemarks", AnalysisSamplesDataTab.Columns.Item("SampleId"), AnalysisRemarksDataTab.Columns.Item("SampleId"), False)
                End If
            End If
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub
    ''' <summary>
    ''' Progress text goes to this argument, not to the ParentForm field set by the constructor; the
    ''' call is late-bound, so any object with a Message method works.
    ''' </summary>
    Public Sub Save(Optional ByVal ParentForm As Object = Nothing)
        Dim ErrMsg As String = ""
        Try
            If Not IsNothing(ParentForm) Then ParentForm.Message("Saving Analysis Samples ...")

            ' Resetting ErrMsg before each table keeps one table's error from being shown again
            ' for the next; a reported error does not stop the remaining saves.
            ErrMsg = ""
            If Not IsNothing(AnalysisSamplesDataTable) Then
                AnalysisSamplesDataTable.Save(ErrMsg)
                If ErrMsg <> "" Then MsgBox(ErrMsg)
            End If

            If Not IsNothing(ParentForm) Then ParentForm.Message("Saving Analysis Values ...")
            ErrMsg = ""
            If Not IsNothing(AnalysisValuesDataTable) Then
                AnalysisValuesDataTable.Save(ErrMsg)
                If ErrMsg <> "" Then MsgBox(ErrMsg)
            End If

            If Not IsNothing(ParentForm) Then ParentForm.Message("Saving Analysis Remarks ...")
            ErrMsg = ""
            If Not IsNothing(AnalysisRemarksDataTable) Then
                AnalysisRemarksDataTable.Save(ErrMsg)
                If ErrMsg <> "" Then MsgBox(ErrMsg)
            End If
        Catch ex As Exception
            MsgBox(ex.ToString)
        Finally
            ' Runs even when an exception ended the saves early, so a passed form always gets a
            ' closing message.
            If Not IsNothing(ParentForm) Then ParentForm.Message("Finished ...")
        End Try
    End Sub

End Class
