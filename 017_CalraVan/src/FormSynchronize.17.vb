' Loads Jupiter boreholes and sample sites for the points of a project list, and checks tree nodes
' by phase. Both loaders walk each project and its points, filter by the point-type list for the
' project's Setup and by ActivePointsOnly, and add one Jupiter object per matching point to the
' caller's list. They share cFormMain's progress bar and abort flag.
Option Compare Text

Imports Telerik.WinControls.UI
Imports PointUtilities
Imports Utilities

Partial Public Class FormSynchronize
    Inherits Telerik.WinControls.UI.RadForm

    ''' <summary>
    ''' Loads from the Jupiter service (DB) every borehole point of the projects, by its DGU number.
    ''' Returns False when the user cancels or an exception occurs.
    ''' </summary>
    Private Function LoadBoreholes(DB As MetaDataUtilities2.DB, ProjectList As ProjectList, Boreholes As List(Of JupiterUtilities2.JBorehole)) As Boolean
        Dim Message As String = ""
        Try
            ' Oslo is True when the connect string contains "test" in any case; it is only passed
            ' on to each constructor.
            Dim Oslo As Boolean = DB.DBConnect.ToLower.Contains("test")
            cFormMain.ProgressBegin("Loading Jupiter Boreholes", 0, ProjectList.Projects.Count)
            For Each P As Project In ProjectList.Projects
                cFormMain.ProgressIncrement("Loading Boreholes: " + Strings.nz(P.ProjectNo, P.ProjectId.ToString), 1)
                ' Abort is checked once per project, before its points, so it takes effect at the
                ' next project.
                If cFormMain.Abort Then Return False
                ' The list is kept in a form field and rebuilt for each project because it depends
                ' on that project's Setup.
                sValidBoreholePointTypes = FormSynchronize2.ValidBoreholePointTypes(ProjectList, P.Setup)
                For Each Point1 As Point In P.Points
                    If ActivePointsOnly And Not Point1.Active Then Continue For
                    ' The commas make only whole entries match: with a list ",1,2,", type "2"
                    ' passes but "12" does not.
                    If InStr(sValidBoreholePointTypes, "," & Point1.PointType & ",", CompareMethod.Text) = 0 Then Continue For
                    ' PublicNo is preferred; PointNo is used only when PublicNo is not a DGU
                    ' number, and a point with neither is skipped.
                    Dim BoreholeNo As String = If(IsDGUNr(Point1.PublicNo), GetDGUNr(Point1.PublicNo), If(IsDGUNr(Point1.PointNo), GetDGUNr(Point1.PointNo), ""))
                    If BoreholeNo = "" Then Continue For
                    Dim B As New JupiterUtilities2.JBorehole(BoreholeNo, DB.DBUsername, DB.DBPassword, Oslo)
                    ' A failure is logged only when Message is non-empty, and the borehole is
                    ' added to the list either way.
                    If Not B.Load(Message, PointsOnly, IncludeDocuments, IncludeWaterLevels) AndAlso Message <> "" Then
                        LogFile.AddErrorMessage("Jupiter Error - Borehole " & BoreholeNo & ": " & Message)
                    End If
                    Boreholes.Add(B)
                Next
            Next
            Return True
        Catch ex As System.Exception
            MsgBox(ex.ToString)
            Return False
        Finally
            ' Finally ends the progress bar on every exit, the abort return included.
            cFormMain.ProgressEnd()
        End Try
    End Function

    ''' <summary>
    ''' Loads from the Jupiter service (DB) every sample site point of the projects, by its
    ''' JupiterId. Returns False when the user cancels or an exception occurs.
    ''' </summary>
    Private Function LoadSampleSites(DB As MetaDataUtilities2.DB, ProjectList As ProjectList, SampleSites As List(Of JupiterUtilities2.SampleSite)) As Boolean
        Dim Message As String = ""
        Try
            Dim Oslo As Boolean = DB.DBConnect.ToLower.Contains("test")
            cFormMain.ProgressBegin("Loading Jupiter Sample Sites", 0, ProjectList.Projects.Count)
            For Each P As Project In ProjectList.Projects
                cFormMain.ProgressIncrement("Loading Sample Sites: " + Strings.nz(P.ProjectNo, P.ProjectId.ToString), 1)
                If cFormMain.Abort Then Return False
                sValidSampleSitePointTypes = FormSynchronize2.ValidSampleSitePointTypes(ProjectList, P.Setup)
                For Each Point1 As Point In P.Points
                    If ActivePointsOnly And Not Point1.Active Then Continue For
                    If InStr(sValidSampleSitePointTypes, "," & Point1.PointType & ",", CompareMethod.Text) = 0 Then Continue For
                    ' Points with a zero or negative JupiterId have no sample site to load.
                    If Point1.JupiterId <= 0 Then Continue For
                    Dim S As New JupiterUtilities2.SampleSite(Point1.JupiterId, DB.DBUsername, DB.DBPassword, Oslo)
                    If Not S.Load(Message) AndAlso Message <> "" Then
                        LogFile.AddErrorMessage("Jupiter Error - Sample Site " & Point1.JupiterId & ": " & Message)
                    End If
                    SampleSites.Add(S)
                Next
            Next
            Return True
        Catch ex As System.Exception
            MsgBox(ex.ToString)
            Return False
        Finally
            cFormMain.ProgressEnd()
        End Try
    End Function

    ''' <summary>
    ''' Sets Checked on the Point and AnalysisSample nodes below Node that belong to Phase.
    ''' </summary>
    Private Sub NodeCheckPhase(Node As RadTreeNode, Phase As ProjectPhase, Checked As Boolean)
        ' Only Point nodes and untagged grouping nodes are descended into; AnalysisSample nodes
        ' are leaves here, and a node with any other tag is skipped together with its subtree.
        For Each SubNode As RadTreeNode In Node.Nodes
            If TypeOf SubNode.Tag Is Point Then
                If CType(SubNode.Tag, Point).PhaseId = Phase.PhaseId Then SubNode.Checked = Checked
                NodeCheckPhase(SubNode, Phase, Checked)
            ElseIf TypeOf SubNode.Tag Is AnalysisSample Then
                If CType(SubNode.Tag, AnalysisSample).PhaseId = Phase.PhaseId Then SubNode.Checked = Checked
            ElseIf IsNothing(SubNode.Tag) Then
                NodeCheckPhase(SubNode, Phase, Checked)
            End If
        Next
    End Sub

End Class
