' Holds one row of the FormPointSettings table as typed properties: a font size, a text setting, a
' set of Boolean view flags and three Guid identifiers. An instance is built in one of two ways.
' One constructor takes a connection string, queries the table, and takes its first row or adds a
' new one. The other takes a DataRow supplied by the caller. Both paths end in Load, which copies
' the row's columns into the properties; UpdateRow copies them back, and Save calls UpdateRow and
' then hands the table to DTable for storing. The DataRow field is the state that Load, UpdateRow
' and Save all share.
Imports DBUtilities
Imports Utilities
Imports SQLUtilities


Public Class metaFormPointSettings

    ''' <summary>
    ''' Connection string kept from the first constructor; nothing else in this class reads it after
    ''' construction.
    ''' </summary>
    Public ConnectSystem As String
    ''' <summary>
    ''' Wrapper around the queried table, which Save writes through. It is assigned only in the
    ''' constructor that takes a connection string, so instances built from a DataRow leave it as
    ''' Nothing.
    ''' </summary>
    Public DTable As DBUtilities.dbTable
    ''' <summary>
    ''' The DataTable taken from DTable; it holds the row the query returned, or the row added when
    ''' the table was empty.
    ''' </summary>
    Public DTab As DataTable
    ''' <summary>
    ''' The row that Load reads and UpdateRow writes; property changes reach it only when UpdateRow
    ''' runs.
    ''' </summary>
    Public DataRow As DataRow

    ''' <summary>
    ''' Each property below is a plain get/set over a public backing field with no checks, so
    ''' setting the underscore field directly has the same effect as setting the property.
    ''' </summary>
    Public Property Id() As Guid
        Get
            Return _Id
        End Get
        Set(ByVal Value As Guid)
            _Id = Value
        End Set
    End Property
    Public _Id As Guid
    Public Property Setting() As String
        Get
            Return _Setting
        End Get
        Set(ByVal Value As String)
            _Setting = Value
        End Set
    End Property
    Public _Setting As String
    Public Property FontSize() As Single
        Get
            Return _FontSize
        End Get
        Set(ByVal Value As Single)
            _FontSize = Value
        End Set
    End Property
    Public _FontSize As Single
    Public Property ViewProjects() As Boolean
        Get
            Return _ViewProjects
        End Get
        Set(ByVal Value As Boolean)
            _ViewProjects = Value
        End Set
    End Property
    Public _ViewProjects As Boolean
    Public Property ViewPoints() As Boolean
        Get
            Return _ViewPoints
        End Get
        Set(ByVal Value As Boolean)
            _ViewPoints = Value
        End Set
    End Property
    Public _ViewPoints As Boolean
    Public Property ViewSamples() As Boolean
        Get
            Return _ViewSamples
        End Get
        Set(ByVal Value As Boolean)
            _ViewSamples = Value
        End Set
    End Property
    Public _ViewSamples As Boolean
    Public Property ViewSample() As Boolean
        Get
            Return _ViewSample
        End Get
        Set(ByVal Value As Boolean)
            _ViewSample = Value
        End Set
    End Property
    Public _ViewSample As Boolean
    Public Property ViewSampleFrost() As Boolean
        Get
            Return _ViewSampleFrost
        End Get
        Set(ByVal Value As Boolean)
            _ViewSampleFrost = Value
        End Set
    End Property
    Public _ViewSampleFrost As Boolean
    Public Property ViewSampleCarbonate() As Boolean
        Get
            Return _ViewSampleCarbonate
        End Get
        Set(ByVal Value As Boolean)
            _ViewSampleCarbonate = Value
        End Set
    End Property
    Public _ViewSampleCarbonate As Boolean
    Public Property ViewSampleLayer1() As Boolean
        Get
            Return _ViewSampleLayer1
        End Get
        Set(ByVal Value As Boolean)
            _ViewSampleLayer1 = Value
        End Set
    End Property
    Public _ViewSampleLayer1 As Boolean
    Public Property ViewSampleLayer2() As Boolean
        Get
            Return _ViewSampleLayer2
        End Get
        Set(ByVal Value As Boolean)
            _ViewSampleLayer2 = Value
        End Set
    End Property
    Public _ViewSampleLayer2 As Boolean
    Public Property ViewSampleLegend() As Boolean
        Get
            Return _ViewSampleLegend
        End Get
        Set(ByVal Value As Boolean)
            _ViewSampleLegend = Value
        End Set
    End Property
    Public _ViewSampleLegend As Boolean
    Public Property ViewStrata() As Boolean
        Get
            Return _ViewStrata
        End Get
        Set(ByVal Value As Boolean)
            _ViewStrata = Value
        End Set
    End Property
    Public _ViewStrata As Boolean
    Public Property ViewClassificationTests() As Boolean
        Get
            Return _ViewClassificationTests
        End Get
        Set(ByVal Value As Boolean)
            _ViewClassificationTests = Value
        End Set
    End Property
    Public _ViewClassificationTests As Boolean
    Public Property ViewInSituVaneTests() As Boolean
        Get
            Return _ViewInSituVaneTests
        End Get
        Set(ByVal Value As Boolean)
            _ViewInSituVaneTests = Value
        End Set
    End Property
    Public _ViewInSituVaneTests As Boolean
    Public Property ViewSPT() As Boolean
        Get
            Return _ViewSPT
        End Get
        Set(ByVal Value As Boolean)
            _ViewSPT = Value
        End Set
    End Property
    Public _ViewSPT As Boolean
    Public Property ViewAnalysisSamples() As Boolean
        Get
            Return _ViewAnalysisSamples
        End Get
        Set(ByVal Value As Boolean)
            _ViewAnalysisSamples = Value
        End Set
    End Property
    Public _ViewAnalysisSamples As Boolean
    Public Property ViewAnalysisValues() As Boolean
        Get
            Return _ViewAnalysisValues
        End Get
        Set(ByVal Value As Boolean)
            _ViewAnalysisValues = Value
        End Set
    End Property
    Public _ViewAnalysisValues As Boolean
    Public Property ViewAnalysisValuesChart() As Boolean
        Get
            Return _ViewAnalysisValuesChart
        End Get
        Set(ByVal Value As Boolean)
            _ViewAnalysisValuesChart = Value
        End Set
    End Property
    Public _ViewAnalysisValuesChart As Boolean
    Public Property ViewIntakes() As Boolean
        Get
            Return _ViewIntakes
        End Get
        Set(ByVal Value As Boolean)
            _ViewIntakes = Value
        End Set
    End Property
    Public _ViewIntakes As Boolean
    Public Property ViewWaterLevels() As Boolean
        Get
            Return _ViewWaterLevels
        End Get
        Set(ByVal Value As Boolean)
            _ViewWaterLevels = Value
        End Set
    End Property
    Public _ViewWaterLevels As Boolean
    Public Property ViewWaterLevelsChart() As Boolean
        Get
            Return _ViewWaterLevelsChart
        End Get
        Set(ByVal Value As Boolean)
            _ViewWaterLevelsChart = Value
        End Set
    End Property
    Public _ViewWaterLevelsChart As Boolean
    Public Property ViewBackFill() As Boolean
        Get
            Return _ViewBackFill
        End Get
        Set(ByVal Value As Boolean)
            _ViewBackFill = Value
        End Set
    End Property
    Public _ViewBackFill As Boolean
    Public Property ViewMap() As Boolean
        Get
            Return _ViewMap
        End Get
        Set(ByVal Value As Boolean)
            _ViewMap = Value
        End Set
    End Property
    Public _ViewMap As Boolean
    Public Property ViewDrawing() As Boolean
        Get
            Return _ViewDrawing
        End Get
        Set(ByVal Value As Boolean)
            _ViewDrawing = Value
        End Set
    End Property
    Public _ViewDrawing As Boolean
    Public Property DrawingId() As Guid
        Get
            Return _DrawingId
        End Get
        Set(ByVal Value As Guid)
            _DrawingId = Value
        End Set
    End Property
    Public _DrawingId As Guid
    Public Property MasterDBId() As Guid
        Get
            Return _MasterDBId
        End Get
        Set(ByVal Value As Guid)
            _MasterDBId = Value
        End Set
    End Property
    Public _MasterDBId As Guid

    ''' <summary>
    ''' The TOP 1 query returns at most one row and has no ORDER BY, so when several settings rows
    ''' exist, which one is edited is left to the database.
    ''' </summary>
    Public Sub New(ByVal ConnectSystem As String)

        ' T is passed to dbTable here and to DTable.Save later; this class never reads its
        ' contents.
        Dim T As String = ""

        Try

            Me.ConnectSystem = ConnectSystem

            DTable = New dbTable(ConnectSystem, "SELECT Top 1 * FROM FormPointSettings", "FormPointSettings", True, False, T, Nothing)

            DTab = DTable.DataTable

            ' An empty table gets a new row with a fresh Guid as Id, so Load and UpdateRow always
            ' have a row to work on. The other columns of that row hold the DataTable's column
            ' defaults until UpdateRow fills them.
            If DTab.Rows.Count = 0 Then
                DataRow = DTab.NewRow
                DataRow("Id") = Guid.NewGuid
                DTab.Rows.Add(DataRow)
            Else
                DataRow = DTab.Rows(0)
            End If

            ' Load runs after both branches, so a new row and an existing one go through the same
            ' column mapping.
            Load(DataRow)

        Catch ex As Exception
            ' Any failure here, such as the query failing, is shown in a message box and
            ' swallowed. The object is still returned, possibly with DTable or DataRow as Nothing
            ' and its properties at their type defaults.
            MsgBox(ex.ToString)
        End Try

    End Sub
    ''' <summary>
    ''' Wraps a row the caller already has. DTable is not set on this path, so storing changes after
    ''' UpdateRow is up to the caller.
    ''' </summary>
    Public Sub New(ByVal DataRow As DataRow)

        Try
            Me.DataRow = DataRow

            Load(Me.DataRow)
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try

    End Sub
    ''' <summary>
    ''' Copies each column into its property by name, passing every read through Nz with a second
    ''' argument of the property's type. All reads share one Try, so a missing or unconvertible
    ''' column stops the copy there, and the properties after it keep their earlier values.
    ''' </summary>
    Public Sub Load(ByVal DataRow As DataRow)
        Try


            ' Column names here must match the ones UpdateRow writes. Adding a setting means
            ' adding it to the property list, to Load and to UpdateRow.
            Id = Nz(DataRow("Id"), Guid.Empty)
            Setting = Nz(DataRow("Setting"), "")
            FontSize = Nz(DataRow("FontSize"), 12)
            ViewProjects = Nz(DataRow("ViewProjects"), True)
            ViewPoints = Nz(DataRow("ViewPoints"), True)
            ViewSamples = Nz(DataRow("ViewSamples"), True)
            ViewSample = Nz(DataRow("ViewSample"), True)
            ViewSampleFrost = Nz(DataRow("ViewSampleFrost"), True)
            ViewSampleCarbonate = Nz(DataRow("ViewSampleCarbonate"), True)
            ViewSampleLayer1 = Nz(DataRow("ViewSampleLayer1"), True)
            ViewSampleLayer2 = Nz(DataRow("ViewSampleLayer2"), True)
            ViewSampleLegend = Nz(DataRow("ViewSampleLegend"), True)
            ViewStrata = Nz(DataRow("ViewStrata"), True)
            ViewClassificationTests = Nz(DataRow("ViewClassificationTests"), True)
            ViewInSituVaneTests = Nz(DataRow("ViewInSituVaneTests"), True)
            ViewSPT = Nz(DataRow("ViewSPT"), True)
            ViewAnalysisSamples = Nz(DataRow("ViewAnalysisSamples"), True)
            ViewAnalysisValues = Nz(DataRow("ViewAnalysisValues"), True)
            ViewAnalysisValuesChart = Nz(DataRow("ViewAnalysisValuesChart"), True)
            ViewIntakes = Nz(DataRow("ViewIntakes"), True)
            ViewWaterLevels = Nz(DataRow("ViewWaterLevels"), True)
            ViewWaterLevelsChart = Nz(DataRow("ViewWaterLevelsChart"), True)
            ViewBackFill = Nz(DataRow("ViewBackFill"), True)
            ViewMap = Nz(DataRow("ViewMap"), True)
            ViewDrawing = Nz(DataRow("ViewDrawing"), True)
            DrawingId = Nz(DataRow("DrawingId"), Guid.Empty)
            MasterDBId = Nz(DataRow("MasterDBId"), Guid.Empty)

        Catch ex As Exception
            ' The error is only displayed; the caller is not told that the load stopped part way.
            MsgBox(ex.ToString)
        End Try
    End Sub
    ''' <summary>
    ''' Copies every property back into DataRow under the same column names Load reads. This changes
    ''' only the in-memory row; nothing reaches the database until DTable.Save runs.
    ''' </summary>
    Public Sub UpdateRow()
        Try


            DataRow("Id") = Nulv(Id, Guid.Empty)
            DataRow("Setting") = Nulv(Setting, "")
            DataRow("FontSize") = Nulv(FontSize, "")
            ' The view flags are written as they are, since a Boolean property always holds True
            ' or False.
            DataRow("ViewProjects") = ViewProjects
            DataRow("ViewPoints") = ViewPoints
            DataRow("ViewSamples") = ViewSamples
            DataRow("ViewSample") = ViewSample
            DataRow("ViewSampleFrost") = ViewSampleFrost
            DataRow("ViewSampleCarbonate") = ViewSampleCarbonate
            DataRow("ViewSampleLayer1") = ViewSampleLayer1
            DataRow("ViewSampleLayer2") = ViewSampleLayer2
            DataRow("ViewSampleLegend") = ViewSampleLegend
            DataRow("ViewStrata") = ViewStrata
            DataRow("ViewClassificationTests") = ViewClassificationTests
            DataRow("ViewInSituVaneTests") = ViewInSituVaneTests
            DataRow("ViewSPT") = ViewSPT
            DataRow("ViewAnalysisSamples") = ViewAnalysisSamples
            DataRow("ViewAnalysisValues") = ViewAnalysisValues
            DataRow("ViewAnalysisValuesChart") = ViewAnalysisValuesChart
            DataRow("ViewIntakes") = ViewIntakes
            DataRow("ViewWaterLevels") = ViewWaterLevels
            DataRow("ViewWaterLevelsChart") = ViewWaterLevelsChart
            DataRow("ViewBackFill") = ViewBackFill
            DataRow("ViewMap") = ViewMap
            DataRow("ViewDrawing") = ViewDrawing
            DataRow("DrawingId") = Nulv(DrawingId, Guid.Empty)
            DataRow("MasterDBId") = Nulv(MasterDBId, Guid.Empty)

        Catch ex As Exception
            ' As in Load, a failed assignment stops the copy at that column, leaving the later
            ' columns of the row unchanged.
            MsgBox(ex.ToString)
        End Try
    End Sub
    ''' <summary>
    ''' Order matters: UpdateRow must run first, or DTable.Save would store the row as it stood
    ''' before the latest property changes.
    ''' </summary>
    Public Sub Save()
        Dim T As String = ""
        UpdateRow()
        ' Unlike the other methods, Save has no Try, so an error from DTable.Save reaches the
        ' caller. It also depends on DTable, which only the connection-string constructor sets.
        DTable.Save(T)
    End Sub

End Class
