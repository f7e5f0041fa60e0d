Imports DBUtilities

Partial Public Class FormJupiterAnalysisPlanning

    ''' <summary>
    ''' Loads the analysis groups and their parameters of the analysis database (AConnectData), which
    ''' the group commands add to and save.
    ''' </summary>
    Private Sub LoadAGR()
        Dim ErrMessage As String = ""
        AGrTable = New dbTable(AConnectData, "SELECT AnalysisGroups.* FROM AnalysisGroups", "AnalysisGroups", True, False, ErrMessage, Nothing)
        AGrTab = AGrTable.DataTable
        AGPTable = New dbTable(AConnectData, "SELECT AnalysisGroupParameters.* FROM AnalysisGroupParameters", "AnalysisGroupParameters", True, False, ErrMessage, Nothing)
        AGPTab = AGPTable.DataTable
    End Sub
End Class
