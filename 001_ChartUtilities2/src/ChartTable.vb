''' <summary>
''' Wraps one chart table definition and keeps it in step with a row of the chart's ChartTables data
''' table, while reference columns such as TableId, ChartTableId and Active come from the base class
''' and its ChartTableReferences row. A constructor either reads an existing row through Load or
''' builds fresh rows for a block. After that, UpdateRow and UpdateReferenceRow write the properties
''' back into the rows. Save writes both rows, hides series bound to an inactive table, then saves
''' the whole chart data set. Copy and Delete work on the same DataRow, and each method shows any
''' exception in a message box rather than passing it on.
''' </summary>
Public Class ChartTable

    Inherits ChartUtilities2.ChartTableReference

#Region "Properties"
    ''' <summary>
    ''' These backing fields are public, so code can change them without going through the
    ''' properties below. Only UpdateRow moves their values into DataRow.
    ''' </summary>
    Public _BlockId As Guid
    Public _Table As String
    Public _Sequence As Integer
    Public _Description As String
    Public _DBId As Guid
    Public _Connect As String
    Public _SQL As String
    Public DB As MetaDataUtilities2.DB
    Public ConnectData As String
    Public SQLParsed As String
    ''' <summary>
    ''' This is the ChartTables row that Load reads and UpdateRow writes. The constructor that takes
    ''' only a table name never sets it.
    ''' </summary>
    Public DataRow As System.Data.DataRow

    Public ChartBlock As ChartUtilities2.ChartBlock
    Public Property BlockId As Guid
        Get
            Return _BlockId
        End Get
        Set(ByVal value As Guid)
            _BlockId = value
        End Set
    End Property
    Public Property Table As String
        Get
            Return _Table
        End Get
        Set(ByVal value As String)
            _Table = value
        End Set
    End Property
    Public Property Sequence As Integer
        Get
            Return _Sequence
        End Get
        Set(ByVal value As Integer)
            _Sequence = value
        End Set
    End Property
    Public Property Description As String
        Get
            Return _Description
        End Get
        Set(ByVal value As String)
            _Description = value
        End Set
    End Property
    Public Property DBId As Guid
        Get
            Return _DBId
        End Get
        Set(ByVal value As Guid)
            _DBId = value
        End Set
    End Property
    Public Property Connect As String
        Get
            Return _Connect
        End Get
        Set(ByVal value As String)
            _Connect = value
        End Set
    End Property
    Public Property SQL As String
        Get
            Return _SQL
        End Get
        Set(ByVal value As String)
            _SQL = value
        End Set
    End Property
#End Region

#Region "NewEdit"
    ''' <summary>
    ''' Sets only the block, chart and table name. It creates and loads no row.
    ''' </summary>
    Public Sub New(ChartBlock As ChartBlock, Table As String)
        Try
            Me.ChartBlock = ChartBlock
            Chart = ChartBlock.Chart
            Me.Table = Table
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub
#End Region

#Region "New"
    Public Sub New(ChartBlock As ChartBlock, DataRow As DataRow)
        Try
            Me.ChartBlock = ChartBlock
            Chart = ChartBlock.Chart
            Me.DataRow = DataRow
            ' Load reads the row's columns into the properties. The loop below then hands each row
            ' related through ChartTableReferences to LoadReference.
            Load(DataRow)
            Dim RRows() As DataRow
            RRows = DataRow.GetChildRows("ChartTableReferences")
            Dim RRow As DataRow
            For Each RRow In RRows
                LoadReference(RRow)
            Next
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub
#End Region

#Region "NewBlock"
    Public Sub New(ChartBlock As ChartBlock)
        Try
            Me.ChartBlock = ChartBlock
            Chart = ChartBlock.Chart
            ' Both new rows are detached at this point. Load reads their blank columns, so the
            ' properties start at the defaults passed to nz.
            DataRow = Chart.ChartDataSet.ChartTablesDataTab.NewRow
            RRow = Chart.ChartDataSet.ChartTableReferencesDataTab.NewRow
            Load(DataRow)
            LoadReference(RRow)

            ' Fresh ChartTableId and TableId Guids keep the new table from matching any existing
            ' series or reference.
            BlockId = ChartBlock.BlockId
            ChartId = Chart.ChartId
            ChartTableId = System.Guid.NewGuid
            TableId = System.Guid.NewGuid
            Table = "New Table"
            Active = True

            ' The values are written into the rows before the rows are added, so each row enters
            ' its table already filled.
            UpdateRow()
            UpdateReferenceRow()
            Chart.ChartDataSet.ChartTablesDataTab.Rows.Add(DataRow)
            Chart.ChartDataSet.ChartTableReferencesDataTab.Rows.Add(RRow)
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub
#End Region

#Region "Load"
    ''' <summary>
    ''' Each column is passed through nz with a default: Guid.Empty for ids, -999 for Sequence and
    ''' an empty string for text.
    ''' </summary>
    Private Sub Load(DataRow As DataRow)
        Try
            BlockId = Utilities.Strings.nz(DataRow("BlockId"), System.Guid.Empty)
            TableId = Utilities.Strings.nz(DataRow("TableId"), System.Guid.Empty)
            Sequence = Utilities.Strings.nz(DataRow("Sequence"), -999)
            Table = Utilities.Strings.nz(DataRow("Table"), "")
            Description = Utilities.Strings.nz(DataRow("Description"), "")
            DBId = Utilities.Strings.nz(DataRow("DBId"), System.Guid.Empty)
            Connect = Utilities.Strings.nz(DataRow("Connect"), "")
            SQL = Utilities.Strings.nz(DataRow("SQL"), "")
            Dim RRows() As DataRow
            RRows = DataRow.GetChildRows("ChartTableReferences")
            Dim RRow As DataRow
            For Each RRow In RRows
                LoadReference(RRow)
            Next
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub
#End Region

#Region "UpdateRow"
    ''' <summary>
    ''' Uses the same defaults as Load through nulv, so a value read in and written straight back
    ''' keeps its column unchanged.
    ''' </summary>
    Public Sub UpdateRow()
        Try
            DataRow("BlockId") = Utilities.Strings.nulv(BlockId, System.Guid.Empty)
            DataRow("TableId") = Utilities.Strings.nulv(TableId, System.Guid.Empty)
            DataRow("Sequence") = Utilities.Strings.nulv(Sequence, -999)
            DataRow("Table") = Utilities.Strings.nulv(Table, "")
            DataRow("Description") = Utilities.Strings.nulv(Description, "")
            DataRow("DBId") = Utilities.Strings.nulv(DBId, System.Guid.Empty)
            DataRow("Connect") = Utilities.Strings.nulv(Connect, "")
            DataRow("SQL") = Utilities.Strings.nulv(SQL, "")
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub
#End Region

#Region "Copy"
    ''' <summary>
    ''' The NewBlock constructor has already added a new row pair with new ids. Copying ItemArray
    ''' then overwrites that ChartTables row with this table's values. For example, a table named
    ''' Sales gives a copy named Sales Copy with a new TableId. On failure the method returns
    ''' Nothing.
    ''' </summary>
    Public Function Copy() As ChartTable
        Dim msg As String = ""
        Try
            Copy = New ChartTable(ChartBlock)
            Copy.DataRow.ItemArray = DataRow.ItemArray
            Copy.Load(Copy.DataRow)
            Copy.TableId = System.Guid.NewGuid
            Copy.Table = Table & " Copy"
            Copy.UpdateRow()
            Copy.UpdateReferenceRow()
            Return Copy
        Catch ex As Exception
            MsgBox(ex.ToString)
            Return Nothing
        End Try
    End Function
#End Region

#Region "Delete"
    Public Sub Delete()
        Try
            ' Under ADO.NET, a row still in the Added state is removed at once. Any other row is
            ' only marked Deleted until the data set saves or accepts changes.
            DataRow.Delete()
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub
#End Region

#Region "Save"
    Public Sub Save()
        Try
            UpdateRow()
            UpdateReferenceRow()
            ' When the table is inactive, every series in every chart area whose TableId matches
            ' is made invisible, and its row is updated before the single data set save.
            If Active = False Then
                For Each ChartArea As ChartArea In Chart.ChartAreas
                    For Each ChartSeries As ChartSeries In ChartArea.ChartSeries
                        If ChartSeries.TableId = TableId Then
                            ChartSeries.Visible = False
                            ChartSeries.UpdateRow()
                        End If
                    Next
                Next
            End If

            Chart.ChartDataSet.Save(Nothing)
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub
#End Region

    ''' <summary>
    ''' Returns a predicate that captures the given TableId, for use with methods such as List.Find.
    ''' For example, Tables.Find(FindByTableId(id)) gives the first ChartTable whose TableId equals
    ''' id.
    ''' </summary>
    Public Shared Function FindByTableId(ByVal TableId As Guid) As Predicate(Of ChartTable)
        Return Function(ByVal ChartTable2 As ChartTable) TableId = ChartTable2.TableId
    End Function

End Class
