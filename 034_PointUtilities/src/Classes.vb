' Wraps rows of two tables in typed objects: CPTAcceptanceCriterion maps one row of the project's
' CPTAcceptanceCriteriaDataTab, and Database maps the first row of the DB table read through a
' connection string. Both classes follow the same cycle: Load copies each column into its public
' backing field through Utilities.Strings.nz with a per-type fallback (Guid.Empty, empty text,
' -999, False or 1/1/1900), property setters change only those fields, and UpdateRow writes them
' back through nulv. Both classes keep their row in the DataRow member inherited from PointObject,
' and Load, UpdateRow, Delete and Save all act on it. Each method catches its own exceptions and
' shows them in a message box instead of passing them to the caller. Option Compare Text makes the
' file's string comparisons case-insensitive.
Option Compare Text
Imports UtilitiesBase.Capital
Imports MetaDataUtilities2
Imports DBUtilities
Imports Utilities.Strings
Imports Utilities.DataSource
Imports Utilities.Shapefile

Partial Public Class CPTAcceptanceCriterion
    Inherits PointObject
    ''' <summary>
    ''' The backing fields are public and the properties below add no checks, so setting either one
    ''' has the same effect. In both cases the DataRow stays unchanged until UpdateRow copies the
    ''' values back.
    ''' </summary>
    Public _ProjectId As Guid
    Public _CriteriaId As Guid
    Public _Interpretation As String
    Public _LayerNo As Integer
    Public _LayerName As String
    Public _Package As String
    Public _Description As String
    Public _Remark As String
    Public _AlignmentId As Guid
    Public _Station1 As Double
    Public _Station2 As Double
    Public _AreaId As Guid
    Public _qcStart As Single
    Public _qcMin As Single
    Public _qtMin As Single
    Public _qcMovAMin As Single
    Public _qcMovAInterval As Single
    Public _FirstOccurrence As Boolean
    Public _Color As Long
    Public _Active As Boolean
    Public _DataSourceId As Guid
    ''' <summary>
    ''' The owning project. The constructors use it to reach
    ''' PointDataSet.CPTAcceptanceCriteriaDataTab, and a new criterion takes its ProjectId from it.
    ''' </summary>
    Public Project As Project
    Property ProjectId As Guid
        Get
            ProjectId = _ProjectId
        End Get
        Set(value As Guid)
            _ProjectId = value
        End Set
    End Property
    Property CriteriaId As Guid
        Get
            CriteriaId = _CriteriaId
        End Get
        Set(value As Guid)
            _CriteriaId = value
        End Set
    End Property
    Property Interpretation As String
        Get
            Interpretation = _Interpretation
        End Get
        Set(value As String)
            _Interpretation = value
        End Set
    End Property
    Property LayerNo As Integer
        Get
            LayerNo = _LayerNo
        End Get
        Set(value As Integer)
            _LayerNo = value
        End Set
    End Property
    Property LayerName As String
        Get
            LayerName = _LayerName
        End Get
        Set(value As String)
            _LayerName = value
        End Set
    End Property
    Property Package As String
        Get
            Package = _Package
        End Get
        Set(value As String)
            _Package = value
        End Set
    End Property
    Property Description As String
        Get
            Description = _Description
        End Get
        Set(value As String)
            _Description = value
        End Set
    End Property
    Property Remark As String
        Get
            Remark = _Remark
        End Get
        Set(value As String)
            _Remark = value
        End Set
    End Property
    Property AlignmentId As Guid
        Get
            AlignmentId = _AlignmentId
        End Get
        Set(value As Guid)
            _AlignmentId = value
        End Set
    End Property
    Property Station1 As Double
        Get
            Station1 = _Station1
        End Get
        Set(value As Double)
            _Station1 = value
        End Set
    End Property
    Property Station2 As Double
        Get
            Station2 = _Station2
        End Get
        Set(value As Double)
            _Station2 = value
        End Set
    End Property
    Property AreaId As Guid
        Get
            AreaId = _AreaId
        End Get
        Set(value As Guid)
            _AreaId = value
        End Set
    End Property
    Property qcStart As Single
        Get
            qcStart = _qcStart
        End Get
        Set(value As Single)
            _qcStart = value
        End Set
    End Property
    Property qcMin As Single
        Get
            qcMin = _qcMin
        End Get
        Set(value As Single)
            _qcMin = value
        End Set
    End Property
    Property qtMin As Single
        Get
            qtMin = _qtMin
        End Get
        Set(value As Single)
            _qtMin = value
        End Set
    End Property
    Property qcMovAMin As Single
        Get
            qcMovAMin = _qcMovAMin
        End Get
        Set(value As Single)
            _qcMovAMin = value
        End Set
    End Property
    Property qcMovAInterval As Single
        Get
            qcMovAInterval = _qcMovAInterval
        End Get
        Set(value As Single)
            _qcMovAInterval = value
        End Set
    End Property
    Property FirstOccurrence As Boolean
        Get
            FirstOccurrence = _FirstOccurrence
        End Get
        Set(value As Boolean)
            _FirstOccurrence = value
        End Set
    End Property
    Property Color As Long
        Get
            Color = _Color
        End Get
        Set(value As Long)
            _Color = value
        End Set
    End Property
    Property Active As Boolean
        Get
            Active = _Active
        End Get
        Set(value As Boolean)
            _Active = value
        End Set
    End Property
    Property DataSourceId As Guid
        Get
            DataSourceId = _DataSourceId
        End Get
        Set(value As Guid)
            _DataSourceId = value
        End Set
    End Property
    ''' <summary>
    ''' Wraps an existing row without adding it to any table. The fields show the row as it was when
    ''' the object was built, and later changes to the row reach them only if Load runs again, which
    ''' only Copy does.
    ''' </summary>
    Sub New(ByVal Project As Project, ByVal DataRow As DataRow)
        Try
            Me.Project = Project
            Me.DataRow = DataRow

            Load(DataRow)
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub
    ''' <summary>
    ''' Builds a new criterion. It takes a fresh row from the project's criteria table and loads it,
    ''' so every field starts from the column defaults or the nz fallbacks. It then sets ProjectId
    ''' and a new CriteriaId and writes them with UpdateRow. Only after that is the row added to the
    ''' table, so the row enters the table with its key columns already filled.
    ''' </summary>
    Sub New(ByVal Project As Project)
        Try
            Me.Project = Project

            DataRow = Me.Project.PointDataSet.CPTAcceptanceCriteriaDataTab.NewRow
            Load(DataRow)

            ProjectId = Project.ProjectId

            CriteriaId = Guid.NewGuid
            UpdateRow()
            Me.Project.PointDataSet.CPTAcceptanceCriteriaDataTab.Rows.Add(DataRow)
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub
    ''' <summary>
    ''' Reads each column by name in a fixed order. If a column is missing or its value can't be
    ''' converted, the exception stops the sequence: fields before that point get new values and
    ''' later fields keep their old ones. Integer, Double, Single and Long fields all use -999 as
    ''' the fallback, so a null Station1, for example, loads as -999.0.
    ''' </summary>
    Private Sub Load(ByVal DataRow As DataRow)
        Dim Msg As String = ""

        Try
            ProjectId = Utilities.Strings.nz(DataRow.Item("ProjectId"), Guid.Empty)
            CriteriaId = Utilities.Strings.nz(DataRow.Item("CriteriaId"), Guid.Empty)
            Interpretation = Utilities.Strings.nz(DataRow.Item("Interpretation"), "")
            LayerNo = Utilities.Strings.nz(DataRow.Item("LayerNo"), -999)
            LayerName = Utilities.Strings.nz(DataRow.Item("LayerName"), "")
            Package = Utilities.Strings.nz(DataRow.Item("Package"), "")
            Description = Utilities.Strings.nz(DataRow.Item("Description"), "")
            Remark = Utilities.Strings.nz(DataRow.Item("Remark"), "")
            AlignmentId = Utilities.Strings.nz(DataRow.Item("AlignmentId"), Guid.Empty)
            Station1 = Utilities.Strings.nz(DataRow.Item("Station1"), -999)
            Station2 = Utilities.Strings.nz(DataRow.Item("Station2"), -999)
            AreaId = Utilities.Strings.nz(DataRow.Item("AreaId"), Guid.Empty)
            qcStart = Utilities.Strings.nz(DataRow.Item("qcStart"), -999)
            qcMin = Utilities.Strings.nz(DataRow.Item("qcMin"), -999)
            qtMin = Utilities.Strings.nz(DataRow.Item("qtMin"), -999)
            qcMovAMin = Utilities.Strings.nz(DataRow.Item("qcMovAMin"), -999)
            qcMovAInterval = Utilities.Strings.nz(DataRow.Item("qcMovAInterval"), -999)
            FirstOccurrence = Utilities.Strings.nz(DataRow.Item("FirstOccurrence"), False)
            Color = Utilities.Strings.nz(DataRow.Item("Color"), -999)
            Active = Utilities.Strings.nz(DataRow.Item("Active"), False)
            DataSourceId = Utilities.Strings.nz(DataRow.Item("DataSourceId"), Guid.Empty)

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub
    ''' <summary>
    ''' Writes the fields back using the same fallbacks Load uses, so a round trip through Load and
    ''' UpdateRow keeps -999 and Guid.Empty values as they are. FirstOccurrence and Active are
    ''' written directly. DataSourceId is not written here; SetDataSource is the method that sets
    ''' that column.
    ''' </summary>
    Sub UpdateRow()
        Dim Msg As String = ""

        Try
            DataRow.Item("ProjectId") = nulv(ProjectId, Guid.Empty)
            DataRow.Item("CriteriaId") = nulv(CriteriaId, Guid.Empty)
            DataRow.Item("Interpretation") = nulv(Interpretation, "")
            DataRow.Item("LayerNo") = nulv(LayerNo, -999)
            DataRow.Item("LayerName") = nulv(LayerName, "")
            DataRow.Item("Package") = nulv(Package, "")
            DataRow.Item("Description") = nulv(Description, "")
            DataRow.Item("Remark") = nulv(Remark, "")
            DataRow.Item("AlignmentId") = nulv(AlignmentId, Guid.Empty)
            DataRow.Item("Station1") = nulv(Station1, -999)
            DataRow.Item("Station2") = nulv(Station2, -999)
            DataRow.Item("AreaId") = nulv(AreaId, Guid.Empty)
            DataRow.Item("qcStart") = nulv(qcStart, -999)
            DataRow.Item("qcMin") = nulv(qcMin, -999)
            DataRow.Item("qtMin") = nulv(qtMin, -999)
            DataRow.Item("qcMovAMin") = nulv(qcMovAMin, -999)
            DataRow.Item("qcMovAInterval") = nulv(qcMovAInterval, -999)
            DataRow.Item("FirstOccurrence") = FirstOccurrence
            DataRow.Item("Color") = nulv(Color, -999)
            DataRow.Item("Active") = Active
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub
    ''' <summary>
    ''' Writes only the two identifying columns. Callers use it after changing ProjectId or
    ''' CriteriaId when every other column in the row should stay as it is.
    ''' </summary>
    Sub UpdateRowKeys()
        Try
            DataRow.Item("ProjectId") = nulv(ProjectId, Guid.Empty)
            DataRow.Item("CriteriaId") = nulv(CriteriaId, Guid.Empty)

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub
    ''' <summary>
    ''' Copies column values from the other criterion's DataRow into this one through
    ''' dbMisc.CopyDataRow, passing OverwriteIfNull along, and then reloads the fields from the row.
    ''' Because the copy is row to row, any source field changed without a later UpdateRow does not
    ''' carry over.
    ''' </summary>
    Sub Copy(ByVal CPTAcceptanceCriterion As CPTAcceptanceCriterion,
             Optional OverwriteIfNull As Boolean = False)
        Try
            dbMisc.CopyDataRow(CPTAcceptanceCriterion.DataRow, DataRow, OverwriteIfNull)
            Load(DataRow)
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub
    ''' <summary>
    ''' Marks the row as deleted in its table, while this object keeps its field values. Under
    ''' ADO.NET rules, a row added since the last AcceptChanges is removed from the table outright
    ''' instead of being marked.
    ''' </summary>
    Sub Delete()
        Try
            DataRow.Delete()
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub
    ''' <summary>
    ''' Sets the property and the DataSourceId column together, because UpdateRow never writes that
    ''' column.
    ''' </summary>
    Sub SetDataSource(ByVal DataSourceId As Guid)
        Try
            Me.DataSourceId = DataSourceId
            DataRow.Item("DataSourceId") = DataSourceId
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub
    ''' <summary>
    ''' Returns a predicate that matches on CriteriaId equality, with the argument captured by the
    ''' lambda. For example, list.Find(CPTAcceptanceCriterion.FindByCriteriaId(id)) returns the
    ''' first criterion with that id, or Nothing if none matches.
    ''' </summary>
    Shared Function FindByCriteriaId(ByVal CriteriaId As Guid) As Predicate(Of CPTAcceptanceCriterion)
        Return Function(CPTAcceptanceCriterion2 As CPTAcceptanceCriterion) CPTAcceptanceCriterion2.CriteriaId = CriteriaId
    End Function
End Class

Partial Public Class Database
    Inherits PointObject

    ''' <summary>
    ''' The connection string. Only the connection-string constructor sets it; the DataRow
    ''' constructor leaves both this field and DTable unset.
    ''' </summary>
    Public ConnectData As String ' Connection to database
    Public Path As String
    ''' <summary>
    ''' The dbTable that runs the TOP 1 query. Save goes through it, so Save needs an instance built
    ''' from a connection string.
    ''' </summary>
    Dim DTable As dbTable
    ''' <summary>
    ''' The table that owns DataRow. Load and UpdateRow check its Columns before touching each
    ''' column, which lets this class work with DB tables that lack some of the columns.
    ''' </summary>
    Dim DTab As DataTable

    ''' <summary>
    ''' These fields start at the Visual Basic defaults (Nothing, Guid.Empty, 0, False, #1/1/0001#).
    ''' They keep those values whenever Load skips a column that the table lacks.
    ''' </summary>
    Public _DatabaseId As Guid
    Public _Description As String
    Public _DBVersion As String
    Public _Projection As Long
    Public _ReOrder As Boolean
    Public _UpdateUTM32EUREF89 As Boolean
    Public _UpdateLatLon As Boolean
    Public _UpdateWKT As Boolean
    Public _CoordinatesUpdateDate As Date
    Public _ACodes As String
    Public _CreatedByUserId As Guid
    Public _CreatedDate As Date
    Public _UpdateByUserId As Guid
    Public _UpdateDate As Date
    Property DatabaseId As Guid
        Get
            DatabaseId = _DatabaseId
        End Get
        Set(value As Guid)
            _DatabaseId = value
        End Set
    End Property
    Property Description As String
        Get
            Description = _Description
        End Get
        Set(value As String)
            _Description = value
        End Set
    End Property
    Property DBVersion As String
        Get
            DBVersion = _DBVersion
        End Get
        Set(value As String)
            _DBVersion = value
        End Set
    End Property
    Property Projection As Long
        Get
            Projection = _Projection
        End Get
        Set(value As Long)
            _Projection = value
        End Set
    End Property
    Property ReOrder As Boolean
        Get
            ReOrder = _ReOrder
        End Get
        Set(value As Boolean)
            _ReOrder = value
        End Set
    End Property
    Property UpdateUTM32EUREF89 As Boolean
        Get
            UpdateUTM32EUREF89 = _UpdateUTM32EUREF89
        End Get
        Set(value As Boolean)
            _UpdateUTM32EUREF89 = value
        End Set
    End Property
    Property UpdateLatLon As Boolean
        Get
            UpdateLatLon = _UpdateLatLon
        End Get
        Set(value As Boolean)
            _UpdateLatLon = value
        End Set
    End Property
    Property UpdateWKT As Boolean
        Get
            UpdateWKT = _UpdateWKT
        End Get
        Set(value As Boolean)
            _UpdateWKT = value
        End Set
    End Property
    Property CoordinatesUpdateDate As Date
        Get
            CoordinatesUpdateDate = _CoordinatesUpdateDate
        End Get
        Set(value As Date)
            _CoordinatesUpdateDate = value
        End Set
    End Property
    Property ACodes As String
        Get
            ACodes = _ACodes
        End Get
        Set(value As String)
            _ACodes = value
        End Set
    End Property
    Property CreatedByUserId As Guid
        Get
            CreatedByUserId = _CreatedByUserId
        End Get
        Set(value As Guid)
            _CreatedByUserId = value
        End Set
    End Property
    Property CreatedDate As Date
        Get
            CreatedDate = _CreatedDate
        End Get
        Set(value As Date)
            _CreatedDate = value
        End Set
    End Property
    Property UpdateByUserId As Guid
        Get
            UpdateByUserId = _UpdateByUserId
        End Get
        Set(value As Guid)
            _UpdateByUserId = value
        End Set
    End Property
    Property UpdateDate As Date
        Get
            UpdateDate = _UpdateDate
        End Get
        Set(value As Date)
            _UpdateDate = value
        End Set
    End Property

    ''' <summary>
    ''' Wraps a DB row that is already in memory and takes the column set from the row's own table.
    ''' This constructor creates no dbTable, so it does not set up Save.
    ''' </summary>
    Sub New(ByVal DataRow As DataRow)
        Try

            Me.DataRow = DataRow
            DTab = DataRow.Table
            Load()

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub
    ''' <summary>
    ''' Reads at most one row from DB through a dbTable opened with the given connection string. The
    ''' fourth and fifth arguments to dbTable are passed as True and False, and Nothing is passed as
    ''' the last.
    ''' </summary>
    Sub New(ByVal ConnectData As String)
        Dim Msg As String = ""
        Try
            Me.ConnectData = ConnectData

            DTable = New dbTable(ConnectData, "SELECT TOP 1 DB.* FROM DB", "DB", True, False, Msg, Nothing)
            DTab = DTable.DataTable

            ' dbTable reports failure through Msg instead of throwing. On failure the constructor
            ' returns before DataRow is set and before Load runs, so every property keeps its type
            ' default.
            If Msg <> "" Then
                MsgBox(Msg)
                Exit Sub
            End If

            ' When the query returns no rows, a new row is made from DTab with a fresh DatabaseId
            ' and DTable.Save is called. If Save reports an error through Msg, the constructor
            ' returns before Load.
            If DTable.RowCount = 0 Then
                DataRow = DTab.NewRow
                DataRow.Item("DatabaseId") = Guid.NewGuid
                DTable.Save(Msg)
                If Msg <> "" Then
                    MsgBox(Msg)
                    Exit Sub
                End If
            Else
                ' Otherwise the constructor uses the single row returned by the TOP 1 query. The
                ' query has no ORDER BY, so which row that is depends on the database when the
                ' table holds several rows.
                DataRow = DTab.Rows(0)
            End If

            Load()

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub
    ''' <summary>
    ''' Reads each column only if DTab contains it. Against an older DB table, absent columns leave
    ''' their properties at the type defaults instead of raising. Date columns that are present but
    ''' null fall back to 1/1/1900, which is different from the #1/1/0001# default of a skipped
    ''' column.
    ''' </summary>
    Private Sub Load()
        Dim Msg As String = ""
        Try
            If DTab.Columns.Contains("DatabaseId") Then DatabaseId = Utilities.Strings.nz(DataRow.Item("DatabaseId"), Guid.Empty)
            If DTab.Columns.Contains("Description") Then Description = Utilities.Strings.nz(DataRow.Item("Description"), "")
            If DTab.Columns.Contains("DBVersion") Then DBVersion = Utilities.Strings.nz(DataRow.Item("DBVersion"), "")
            If DTab.Columns.Contains("Projection") Then Projection = Utilities.Strings.nz(DataRow.Item("Projection"), -999)
            If DTab.Columns.Contains("ReOrder") Then ReOrder = Utilities.Strings.nz(DataRow.Item("ReOrder"), False)
            If DTab.Columns.Contains("UpdateUTM32EUREF89") Then UpdateUTM32EUREF89 = Utilities.Strings.nz(DataRow.Item("UpdateUTM32EUREF89"), False)
            If DTab.Columns.Contains("UpdateLatLon") Then UpdateLatLon = Utilities.Strings.nz(DataRow.Item("UpdateLatLon"), False)
            If DTab.Columns.Contains("UpdateWKT") Then UpdateWKT = Utilities.Strings.nz(DataRow.Item("UpdateWKT"), False)
            If DTab.Columns.Contains("CoordinatesUpdateDate") Then CoordinatesUpdateDate = Utilities.Strings.nz(DataRow.Item("CoordinatesUpdateDate"), #1/1/1900#)
            If DTab.Columns.Contains("ACodes") Then ACodes = Utilities.Strings.nz(DataRow.Item("ACodes"), "")
            If DTab.Columns.Contains("CreatedByUserId") Then CreatedByUserId = Utilities.Strings.nz(DataRow.Item("CreatedByUserId"), Guid.Empty)
            If DTab.Columns.Contains("CreatedDate") Then CreatedDate = Utilities.Strings.nz(DataRow.Item("CreatedDate"), #1/1/1900#)
            If DTab.Columns.Contains("UpdateByUserId") Then UpdateByUserId = Utilities.Strings.nz(DataRow.Item("UpdateByUserId"), Guid.Empty)
            If DTab.Columns.Contains("UpdateDate") Then UpdateDate = Utilities.Strings.nz(DataRow.Item("UpdateDate"), #1/1/1900#)

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub
    ''' <summary>
    ''' Mirrors Load, using the same column checks and fallbacks. Projection is also written to a
    ''' Projection2 column when the table has one, so both columns hold the same value after each
    ''' call, although Load never reads Projection2.
    ''' </summary>
    Sub UpdateRow()
        Dim Msg As String = ""
        Try
            If DTab.Columns.Contains("DatabaseId") Then DataRow.Item("DatabaseId") = nulv(DatabaseId, Guid.Empty)
            If DTab.Columns.Contains("Description") Then DataRow.Item("Description") = nulv(Description, "")
            If DTab.Columns.Contains("DBVersion") Then DataRow.Item("DBVersion") = nulv(DBVersion, "")
            If DTab.Columns.Contains("Projection") Then DataRow.Item("Projection") = nulv(Projection, -999)
            If DTab.Columns.Contains("Projection2") Then DataRow.Item("Projection2") = nulv(Projection, -999)
            If DTab.Columns.Contains("ReOrder") Then DataRow.Item("ReOrder") = ReOrder
            If DTab.Columns.Contains("UpdateUTM32EUREF89") Then DataRow.Item("UpdateUTM32EUREF89") = UpdateUTM32EUREF89
            If DTab.Columns.Contains("UpdateLatLon") Then DataRow.Item("UpdateLatLon") = UpdateLatLon
            If DTab.Columns.Contains("UpdateWKT") Then DataRow.Item("UpdateWKT") = UpdateWKT
            If DTab.Columns.Contains("CoordinatesUpdateDate") Then DataRow.Item("CoordinatesUpdateDate") = nulv(CoordinatesUpdateDate, #1/1/1900#)
            If DTab.Columns.Contains("ACodes") Then DataRow.Item("ACodes") = nulv(ACodes, "")
            If DTab.Columns.Contains("CreatedByUserId") Then DataRow.Item("CreatedByUserId") = nulv(CreatedByUserId, Guid.Empty)
            If DTab.Columns.Contains("CreatedDate") Then DataRow.Item("CreatedDate") = nulv(CreatedDate, #1/1/1900#)
            If DTab.Columns.Contains("UpdateByUserId") Then DataRow.Item("UpdateByUserId") = nulv(UpdateByUserId, Guid.Empty)
            If DTab.Columns.Contains("UpdateDate") Then DataRow.Item("UpdateDate") = nulv(UpdateDate, #1/1/1900#)

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub
    ''' <summary>
    ''' Copies the properties into the row with UpdateRow and then saves through DTable. UpdateRow
    ''' has to run first, or property changes would not reach the row before the save.
    ''' </summary>
    Sub Save()
        Dim Msg As String = ""
        UpdateRow()
        DTable.Save(Msg)
    End Sub
End Class
