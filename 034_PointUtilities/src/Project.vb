' Holds one project record and the lists of objects that belong to it, filled from a PointDataSet.
' The constructors differ in where the project row comes from. One loads the dataset by project id
' and also builds the layer series and syntax. Others wrap an existing row or a row index, and one
' adds a fresh row to the dataset's project table. Each constructor that gets a row passes it to
' Load, and only the new-project constructor calls UpdateRow and adds the row. An exception in any
' constructor is shown in a message box and swallowed, so a caller can receive a partly filled
' object.
Imports Utilities
Imports UtilitiesMeta = MetaDataUtilities2


Partial Public Class Project
    Inherits PointObject

#Region "Properties"

    ''' <summary>
    ''' Connection data handed to the PointDataSet and to each LayerSeries and Syntax built in the
    ''' id-based constructor; the constructors that take an existing row or index copy it from the
    ''' dataset instead.
    ''' </summary>
    Public ConnectData As String

    ' Properties
    Public Property CompanyId As System.Guid
    Public Property CompanyName As String
    Public Property ProjectId As System.Guid
    Public Property sProjectId As System.Guid
    Public Property ProjectNo As String
    Public Property ProjectNo2 As String
    Public Property ProjectType As String
    Public Property Title As String
    Public Property LocationId As System.Guid
    Public Property Location As String
    Public Property Description1 As String
    Public Property Description2 As String
    Public Property Description3 As String
    Public Property Status As String
    Public Property Address As String
    Public Property Town As String
    Public Property Postalcode As String
    Public Property RegionNo As Integer
    Public Property MunicipalityNo As Integer
    Public Property Municipality As String
    Public Property MunicipalityNo2 As Integer
    Public Property NAddress As String
    Public Property NPostalcode As String
    Public Property NMunicipalityNo As Integer
    Public Property ICSLink As String
    Public Property Client As String
    Public Property ContractorId As System.Guid
    Public Property Contractor As String
    Public Property Initials1 As String
    Public Property Initials2 As String
    Public Property Report As String
    Public Property Projection1 As Integer
    Public Property X1 As Double
    Public Property Y1 As Double
    Public Property Projection2 As Integer
    Public Property X2 As Double
    Public Property Y2 As Double
    Public Property XUTM32EUREF89 As Double
    Public Property YUTM32EUREF89 As Double
    Public Property Latitude As Double
    Public Property Longitude As Double
    Public Property DateStart As Date
    Public Property DateEnd As Date
    Public Property SyntaxId As System.Guid
    Public Property Interpretation As String
    ''' <summary>
    ''' Id that the id-based constructor turns into LayerSeries; SeriesId2 and
    ''' ClassificationSeriesId feed LayerSeries2 and LayerSeriesClass the same way.
    ''' </summary>
    Public Property SeriesId As System.Guid
    Public Property AutoGenerateStrata As Boolean
    Public Property AutoGenerateStrataAtSamples As Boolean
    Public Property AutoGenerateStrataAtStrata As Boolean
    Public Property AutoGenerateStrataIgnoreNoMatch As Boolean
    Public Property MaxInterpolationLength As Integer
    Public Property Interpretation2 As String
    Public Property SeriesId2 As System.Guid
    Public Property AutoGenerateStrata2 As Boolean
    Public Property AutoGenerateStrataAtSamples2 As Boolean
    Public Property AutoGenerateStrataIgnoreNoMatch2 As Boolean
    Public Property MaxInterpolationLength2 As Integer
    Public Property InterpretationClassification As String
    Public Property ClassificationSeriesId As System.Guid
    Public Property AutoGenerateClassification As Boolean
    Public Property AutoGenerateClassificationAtSamples As Boolean
    Public Property AutoGenerateClassificationIgnoreNoMatch As Boolean
    Public Property AutoGenerateClassificationMaxInterpolationLength As Single
    Public Property AquiferSeriesId As System.Guid
    Public Property InterpretationC As String
    ''' <summary>
    ''' SeriesIdC is passed to nz together with SeriesId and Guid.Empty when LayerSeriesCalc is
    ''' built.
    ''' </summary>
    Public Property SeriesIdC As System.Guid
    Public Property Setup As String
    Public Property ProjectFolder As String
    Public Property Url As String
    Public Property Locked As Boolean
    Public Property Active As Boolean
    Public Property Wkt As String
    Public Property JupiterId As Long
    Public Property JupiterGuid As System.Guid
    Public Property DataOwner As String
    Public Property DataSourceId As System.Guid
    Public Property ACodes As String

    ' Variables
    Public MetaDB As UtilitiesMeta.metaDB
    ''' <summary>
    ''' Source of the project row; the id-based constructor creates its own, the other non-empty
    ''' constructors keep the one they are given.
    ''' </summary>
    Public PointDataSet As PointDataSet
    Public LayerSeries As LayerSeries
    Public LayerSeries2 As LayerSeries
    Public LayerSeriesCalc As LayerSeries
    Public LayerSeriesClass As LayerSeries
    Public Syntax As Syntax
    Public Constants As New List(Of Constant)
    Public PointTypes As New List(Of PointType)
    Public Vanes As New List(Of Vane)
    Public VaneCodes As New List(Of VaneCode)
    Public FrostCodes As New List(Of String)
    Public CaCodes As New List(Of String)
    Public CPTSettings As New List(Of CPTSetting)
    Public CPTSetting As CPTSetting
    Public CPTAcceptanceCriteria As New List(Of CPTAcceptanceCriterion)
    Public CPTAcceptanceCriterion As CPTAcceptanceCriterion
    Public CPTCones As New List(Of CPTCone)
    Public Hydrometers As New List(Of Hydrometer)
    Public VibrationForms As New List(Of VibrationForm)
    Public TareWeights As New List(Of Tare)
    Public ProjectPhases As New List(Of ProjectPhase)
    Public ProjectConditions As New List(Of ProjectCondition)
    Public ProjectPermits As New List(Of ProjectPermit)
    Public ProjectSummaries As New List(Of ProjectSummary)
    Public Points As New List(Of Point)
    Public Alignments As New List(Of Alignment)
    Public Areas As New List(Of Area)
    Public Surfaces As New List(Of Surface)
    Public ConstructionTypes As New List(Of ConstructionType)
    Public Constructions As New List(Of Construction)
    Public Models As New List(Of Model)
    Public Sections As New List(Of Section)
    Public Selections As New List(Of Selection)
    Public DocumentTypes As New List(Of DocumentType)
    Public ProjectDocuments As New List(Of ProjectDocument)
    Public Aquifers As New List(Of Aquifer)
    Public AnalysisPlanningList As New List(Of AnalysisPlanningPoint)
    Public AnalysisPlanningYears As New List(Of AnalysisPlanningYear)
    Public ProjectAnalysisAmberValues As New List(Of ProjectAnalysisAmberValue)
    Public ProjectList As ProjectList

#End Region

#Region "Constructors"

    Public Sub New()
    End Sub

    Public Sub New(ConnectData As String, ProjectId As Guid, Optional ByRef MetaDB As UtilitiesMeta.metaDB = Nothing)
        Try
            Me.ProjectId = ProjectId
            Me.ConnectData = ConnectData
            Me.MetaDB = MetaDB
            Me.ProjectList = ProjectList

            ' Create Point Dataset
            PointDataSet = New PointDataSet
            PointDataSet.ConnectData = ConnectData
            PointDataSet.MetaDB = MetaDB
            ' Fills ProjectsDataTab for this id before the loop below reads it.
            PointDataSet.LoadDataByProjectId(ProjectId, True)

            ' Load Project from Point Dataset
            For Each DataRow In PointDataSet.ProjectsDataTab.Rows
                Load(DataRow)
            Next

            ' LayerSeries
            LayerSeries = New LayerSeries(Me.ConnectData, SeriesId, MetaDB)
            LayerSeries2 = New LayerSeries(Me.ConnectData, SeriesId2, MetaDB)
            ' The calc series is the one case where the id comes from nz over SeriesIdC, SeriesId
            ' and Guid.Empty rather than from a single property.
            LayerSeriesCalc = New LayerSeries(Me.ConnectData, nz(SeriesIdC, SeriesId, Guid.Empty), MetaDB)
            LayerSeriesClass = New LayerSeries(Me.ConnectData, ClassificationSeriesId, MetaDB)
            Syntax = New Syntax(Me.ConnectData, SyntaxId, MetaDB)
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    Public Sub New(PointDataSet As PointDataSet, DataRow As DataRow, Optional ByRef MetaDB As UtilitiesMeta.metaDB = Nothing, Optional ByRef ProjectList As ProjectList = Nothing)
        Try
            ' Load Project from Data Row
            Me.ConnectData = PointDataSet.ConnectData
            Me.PointDataSet = PointDataSet
            Me.DataRow = DataRow
            Me.MetaDB = MetaDB
            Me.ProjectList = ProjectList

            Load(Me.DataRow)

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    Public Sub New(PointDataSet As PointDataSet, RowIndex As Integer)
        Try
            ' A null dataset or null project table leaves the object unloaded instead of throwing.
            If Not IsNothing(PointDataSet) AndAlso Not IsNothing(PointDataSet.ProjectsDataTab) Then
                Me.ConnectData = PointDataSet.ConnectData
                Me.PointDataSet = PointDataSet
                ' The count check skips loading when RowIndex is past the end, e.g. index 3 on a
                ' table of 3 rows, leaving every property at its default.
                If Me.PointDataSet.ProjectsDataTab.Rows.Count > RowIndex Then
                    Me.DataRow = Me.PointDataSet.ProjectsDataTab.Rows(RowIndex)
                    Load(Me.DataRow)
                End If
            End If
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    Public Sub New(PointDataSet As PointDataSet)
        Try
            ' Insert new Project from Point Dataset
            Me.PointDataSet = PointDataSet
            ' NewRow gives a row with the table's schema that is not yet part of the table.
            DataRow = Me.PointDataSet.ProjectsDataTab.NewRow
            Load(DataRow)
            ' The new id is assigned after Load and before UpdateRow, so UpdateRow works with the
            ' fresh id.
            ProjectId = Guid.NewGuid
            UpdateRow()
            ' The row joins the table only after UpdateRow has run on it.
            Me.PointDataSet.ProjectsDataTab.Rows.Add(DataRow)
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

#End Region

End Class
