' Wraps one analysis group row of a data set, copying its columns into typed properties and
' writing them back. Load reads the row using nz fallbacks (empty string, Guid.Empty, -999,
' 1/1/1900) and builds an AnalysisGroupParameter for each child row of the AnalysisGroupParameters
' relation. UpdateRow writes the properties back with matching fallbacks, so Save runs it before
' the data set saves. Delete only marks the row, and the removal happens at the data set's next
' save. Every method and constructor except Save and FindByGroupId shows errors in a message box
' instead of raising them.
Imports Utilities.Strings


Public Class AnalysisGroup
    Property GroupId As Guid
    Property GroupName As String
    Property Description As String
    Property LaboratoryId As Integer
    Property LabRef As String
    Property MediumId As Integer
    Property CauseId As String
    Property ExtentId As String
    Property PurposeId As Integer
    Property ScopeId As Integer
    Property Planning As Boolean
    Property Samples As Integer
    Property ValidFrom As DateTime
    Property ValidTo As DateTime
    Dim _Display As String
    Property Display As String
        Get
            ' InStr with CompareMethod.Text ignores case, so the name is not repeated when the
            ' description already contains it. For example, GroupName "Metals" with Description
            ' "Heavy metals" gives "Heavy metals", and with "Lead, zinc" gives "Metals: Lead,
            ' zinc". An empty GroupName makes InStr return 1, so only the description is shown.
            If InStr(_Description, _GroupName, CompareMethod.Text) > 0 Then
                Return _Description
            Else
                Return _GroupName & ": " & _Description
            End If
        End Get
        Set(ByVal Value As String)
            _Display = Value
        End Set
    End Property
    ''' <summary>
    ''' Declared without a type, so it is Object and its members such as
    ''' AnalysisGroupParametersDataTab and Save are resolved late, at run time.
    ''' </summary>
    Public AnalysisGroupDataSet
    Public DataRow As DataRow
    Public AnalysisMedium As AnalysisMedium
    Public AnalysisGroupParameters As New List(Of AnalysisGroupParameter)

    Public Sub New(AnalysisGroupDataSet As Object, DataRow As DataRow)
        Try
            ' ======================================
            ' Load analysis group data from row
            ' ======================================
            Me.AnalysisGroupDataSet = AnalysisGroupDataSet
            Me.DataRow = DataRow
            Load(DataRow)

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try

    End Sub

    Public Sub New(AnalysisGroupDataSet)
        Try
            ' ======================================
            ' Create a new analysis group data row
            ' ======================================
            Me.AnalysisGroupDataSet = AnalysisGroupDataSet
            ' The row is filled by UpdateRow before Rows.Add, so it enters the table with every
            ' column already set from the current property values.
            DataRow = Me.AnalysisGroupDataSet.AnalysisGroupParametersDataTab.NewRow
            UpdateRow()
            Me.AnalysisGroupDataSet.AnalysisGroupParametersDataTab.Rows.Add(DataRow)

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try

    End Sub

    Sub New(ConnectData As String, GroupId As Guid)
        Try
            ' ======================================
            ' Load analysis group data for group id
            ' ======================================
            AnalysisGroupDataSet = New AnalysisGroupDataSet(ConnectData, GroupId, Nothing)
            ' If several rows are returned, DataRow ends on the last one. Load runs for each row,
            ' so the parameter list collects children from all of them. With no rows, DataRow
            ' stays Nothing.
            For Each DataRow As DataRow In AnalysisGroupDataSet.AnalysisGroupsDataTab.Rows
                Me.DataRow = DataRow
                Load(DataRow)
            Next
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try

    End Sub

    Public Sub Copy(AnalysisGroupParameter As AnalysisGroupParameter, Optional OverwriteIfNull As Boolean = False)
        Try

            ' Column values come from the parameter's row. Reloading afterwards refreshes the
            ' properties from the changed row.
            DBUtilities.dbMisc.CopyDataRow(AnalysisGroupParameter.DataRow, Me.DataRow, OverwriteIfNull)
            Load(DataRow)

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    Public Sub CopyMe()
        Try
            AnalysisGroupDataSet.CopyGroup(Me.DataRow)

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    Public Sub Load(DataRow As DataRow)
        Try

            GroupId = nz(DataRow("GroupId"), Guid.Empty)
            GroupName = nz(DataRow("GroupName"), "")
            Description = nz(DataRow("Description"), "")
            ' The -999 fallback marks a missing numeric id, and UpdateRow writes the same value
            ' back.
            LaboratoryId = nz(DataRow("LaboratoryId"), -999)
            LabRef = nz(DataRow("LabRef"), "")
            MediumId = nz(DataRow("MediumId"), -999)
            CauseId = nz(DataRow("CauseId"), "")
            ExtentId = nz(DataRow("ExtentId"), "")
            PurposeId = nz(DataRow("PurposeId"), -999)
            ScopeId = nz(DataRow("ScopeId"), -999)
            ' A null column yields -999, which converts to True because any nonzero number becomes
            ' True for a Boolean.
            Planning = nz(DataRow("Planning"), -999)
            Samples = nz(DataRow("Samples"), -999)
            ValidFrom = nz(DataRow("ValidFrom"), #1/1/1900#)
            ValidTo = nz(DataRow("ValidTo"), #1/1/1900#)
            ' Child rows are read only when the parameters table exists, because the relation
            ' depends on that table.
            If Not IsNothing(AnalysisGroupDataSet.AnalysisGroupParametersDataTab) Then
                For Each AnalysisGroupParameterRow As DataRow In DataRow.GetChildRows("AnalysisGroupParameters")
                    AnalysisGroupParameters.Add(New AnalysisGroupParameter(Me, AnalysisGroupParameterRow))
                Next
            End If

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    Public Sub UpdateRowKeys()
        Try
            ' Only the key column is written, and the other columns keep their current row values.
            DataRow("GroupId") = nulv(GroupId, Guid.Empty)
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    Public Sub UpdateRow()
        Try

            ' ====================================
            ' Populate data row with local values
            ' ====================================

            DataRow("GroupId") = nulv(GroupId, Guid.Empty)
            DataRow("GroupName") = nulv(GroupName, "")
            DataRow("Description") = nulv(Description, "")
            DataRow("LaboratoryId") = nulv(LaboratoryId, -999)
            DataRow("LabRef") = nulv(LabRef, "")
            DataRow("MediumId") = nulv(MediumId, -999)
            DataRow("CauseId") = nulv(CauseId, "")
            DataRow("ExtentId") = nulv(ExtentId, "")
            DataRow("PurposeId") = nulv(PurposeId, -999)
            DataRow("ScopeId") = nulv(ScopeId, -999)
            DataRow("Planning") = nulv(Planning, -999)
            ' These three columns go through nz rather than nulv, unlike the columns above.
            DataRow("Samples") = nz(Samples, -999)
            DataRow("ValidFrom") = nz(ValidFrom, #1/1/1900#)
            DataRow("ValidTo") = nz(ValidTo, #1/1/1900#)

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    Public Sub Save()

        ' =======================================
        ' Save any local changes
        ' =======================================
        UpdateRow()

        ' There is no Try here, so failures from UpdateRow's callers or the data set save reach
        ' the caller.
        AnalysisGroupDataSet.Save()

    End Sub

    Public Sub Delete()
        Try
            ' ==================================================
            ' Mark analysis group for deletion at next save
            ' ==================================================
            DataRow.Delete()
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try

    End Sub

    Public Shared Function FindByGroupId(GroupId As Guid) As Predicate(Of AnalysisGroup)
        ' Captures the GroupId argument, so the returned predicate can be passed to List.Find or
        ' FindAll to match groups by Guid equality.
        Return Function(AnalysisGroup) GroupId = AnalysisGroup.GroupId
    End Function

End Class
