' mBlock mirrors one row of MBlocksTab, plus a reference row in MBuilderBlocksTab, as properties
' and as lists of child features, tables, materials and files. Load reads the row and builds the
' child objects from related child rows. UpdateRow writes the properties back, and Save then hands
' the dataset to its own Save. LoadData and Add walk the active children in Sequence order, report
' progress to an optional main form and stop when that form signals Abort. Most methods catch
' their errors and show them in a message box instead of throwing.
Imports DBUtilities
Imports devDept.Eyeshot
Imports devDept.Eyeshot.Entities
Imports devDept.Eyeshot.Translators
Imports devDept.Geometry
Imports LogUtilities
Imports MapUtilities2
Imports SystemUtilities2
Imports Utilities

Public Class mBlock
    Inherits MBuilderBlock

    ''' <summary>
    ''' The backing fields are public and the properties add no logic, so writing a field is the
    ''' same as setting its property. Neither change reaches DataRow until UpdateRow runs.
    ''' </summary>
    Public _Sequence As Integer
    Public _BlockName As String
    Public _Description As String
    Public _DBId As Guid
    Public _Connect As String
    Public _FeaturesActive As Boolean
    Public _TablesActive As Boolean
    Public _MaterialsActive As Boolean
    Public _FilesActive As Boolean

    ''' <summary>
    ''' This is the MBlocksTab row the object mirrors. The four child lists start empty and are
    ''' filled only by Load.
    ''' </summary>
    Public DataRow As DataRow
    Public MFeatures As New List(Of mFeature)
    Public MTables As New List(Of mTable)
    Public MMaterials As New List(Of mMaterial)
    Public MFiles As New List(Of mFile)

    Public Property Sequence As Integer
        Get
            Return _Sequence
        End Get
        Set(value As Integer)
            _Sequence = value
        End Set
    End Property

    Public Property BlockName As String
        Get
            Return _BlockName
        End Get
        Set(value As String)
            _BlockName = value
        End Set
    End Property

    Public Property Description As String
        Get
            Return _Description
        End Get
        Set(value As String)
            _Description = value
        End Set
    End Property

    Public Property DBId As Guid
        Get
            Return _DBId
        End Get
        Set(value As Guid)
            _DBId = value
        End Set
    End Property

    Public Property Connect As String
        Get
            Return _Connect
        End Get
        Set(value As String)
            _Connect = value
        End Set
    End Property

    Public Property FeaturesActive As Boolean
        Get
            Return _FeaturesActive
        End Get
        Set(value As Boolean)
            _FeaturesActive = value
        End Set
    End Property

    Public Property TablesActive As Boolean
        Get
            Return _TablesActive
        End Get
        Set(value As Boolean)
            _TablesActive = value
        End Set
    End Property

    Public Property MaterialsActive As Boolean
        Get
            Return _MaterialsActive
        End Get
        Set(value As Boolean)
            _MaterialsActive = value
        End Set
    End Property

    Public Property FilesActive As Boolean
        Get
            Return _FilesActive
        End Get
        Set(value As Boolean)
            _FilesActive = value
        End Set
    End Property

    Public Sub New()

    End Sub

    ''' <summary>
    ''' Both new rows are filled and written with UpdateRow before Rows.Add, so they enter their
    ''' tables already holding a fresh BlockId, Sequence 0 and the name "New Block".
    ''' </summary>
    Public Sub New(ByRef MBuilder As mBuilder)

        Try
            Me.MBuilder = MBuilder
            DataRow = Me.MBuilder.MBuilderDataSet.MBlocksTab.NewRow
            RRow = Me.MBuilder.MBuilderDataSet.MBuilderBlocksTab.NewRow
            ' On a fresh row, any column holding DBNull loads through nz as its fallback value,
            ' for example Sequence as -999, before the constructor overwrites the key fields.
            Load(DataRow)
            LoadReference(RRow)
            BlockId = Guid.NewGuid
            Sequence = 0
            BlockName = "New Block"
            UpdateRow()
            Me.MBuilder.MBuilderDataSet.MBlocksTab.Rows.Add(DataRow)
            Me.MBuilder.MBuilderDataSet.MBuilderBlocksTab.Rows.Add(RRow)
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try

    End Sub

    ''' <summary>
    ''' This overload wraps a row the dataset already holds and adds nothing to any table.
    ''' </summary>
    Public Sub New(MBuilder As mBuilder, DataRow As DataRow)

        Try
            Me.MBuilder = MBuilder
            Load(DataRow)
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try

    End Sub

    Public Sub Load(DataRow As DataRow)

        Try
            Me.DataRow = DataRow
            ' nz turns missing values into Guid.Empty, -999, "" or False. UpdateRow writes the
            ' same fallbacks back, so a DBNull Sequence round-trips as -999.
            BlockId = nz(DataRow.Item("BlockId"), System.Guid.Empty)
            Sequence = nz(DataRow.Item("Sequence"), -999)
            BlockName = nz(DataRow.Item("BlockName"), "")
            Description = nz(DataRow.Item("Description"), "")
            DBId = nz(DataRow.Item("DBId"), System.Guid.Empty)
            Connect = nz(DataRow.Item("Connect"), "")
            FeaturesActive = nz(DataRow.Item("FeaturesActive"), False)
            TablesActive = nz(DataRow.Item("TablesActive"), False)
            MaterialsActive = nz(DataRow.Item("MaterialsActive"), False)
            FilesActive = nz(DataRow.Item("FilesActive"), False)

            ' Reference Table
            Dim DataRows() As DataRow
            ' Every child row found through the MBuilderBlocks relation is passed to LoadReference
            ' in turn.
            DataRows = DataRow.GetChildRows("MBuilderBlocks")
            For Each RRow As DataRow In DataRows
                LoadReference(RRow)
            Next

            ' Child MBuilder Block Features
            Dim CDataRows() As DataRow
            ' The lists are appended to, not cleared, so each call of Load adds one more object
            ' per child row.
            CDataRows = DataRow.GetChildRows("BlockFeatures")
            For Each CDataRow In CDataRows
                MFeatures.Add(New mFeature(Me, CDataRow))
            Next

            ' Child MBuilder Tables
            CDataRows = DataRow.GetChildRows("BlockTables")
            For Each CDataRow In CDataRows
                MTables.Add(New mTable(Me, CDataRow))
            Next

            ' Child MBuilder Materials
            CDataRows = DataRow.GetChildRows("BlockMaterials")
            For Each CDataRow In CDataRows
                MMaterials.Add(New mMaterial(Me, CDataRow))
            Next

            ' Child MBuilder Files
            CDataRows = DataRow.GetChildRows("BlockFiles")
            For Each CDataRow In CDataRows
                MFiles.Add(New mFile(Me, CDataRow))
            Next
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try

    End Sub

    ''' <summary>
    ''' UpdateRow must run before Save for property changes to reach the dataset. The four flags are
    ''' written directly, without a null fallback.
    ''' </summary>
    Public Sub UpdateRow()

        Try
            DataRow.Item("BlockId") = nulv(BlockId, System.Guid.Empty)
            DataRow.Item("Sequence") = nulv(Sequence, -999)
            DataRow.Item("BlockName") = nulv(BlockName, "")
            DataRow.Item("Description") = nulv(Description, "")
            DataRow.Item("DBId") = nulv(DBId, Guid.Empty)
            DataRow.Item("Connect") = nulv(Connect, "")
            DataRow.Item("FeaturesActive") = FeaturesActive
            DataRow.Item("TablesActive") = TablesActive
            DataRow.Item("MaterialsActive") = MaterialsActive
            DataRow.Item("FilesActive") = FilesActive
            UpdateReferenceRow()
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try

    End Sub

    ''' <summary>
    ''' The new block gets its own fresh rows from the constructor. Assigning ItemArray then copies
    ''' every column of this row, BlockId included, over the new row. The BlockId and name set
    ''' afterwards exist only on the object until UpdateRow runs. Child features, tables, materials
    ''' and files are not copied. On failure, Copy returns Nothing.
    ''' </summary>
    Public Function Copy() As mBlock

        Dim NewMBlock As mBlock
        Dim CurMethod As String = ""

        Try
            NewMBlock = New mBlock(MBuilder)
            NewMBlock.DataRow.ItemArray = DataRow.ItemArray
            NewMBlock.BlockId = Guid.NewGuid
            NewMBlock.BlockName += " Copy"
            Return NewMBlock
        Catch ex As Exception
            MsgBox(ex.ToString)
            Return Nothing
        End Try

    End Function

    ''' <summary>
    ''' Only the block row is marked deleted; the reference row and the child objects are left as
    ''' they are. If the row was added and never saved, Delete removes it outright.
    ''' </summary>
    Public Sub Delete()

        Try
            DataRow.Delete()
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try

    End Sub

    ''' <summary>
    ''' Save has no Try block, so an exception from the dataset's Save reaches the caller, while
    ''' UpdateRow still handles its own errors.
    ''' </summary>
    Public Sub Save()

        UpdateRow()
        MBuilder.MBuilderDataSet.Save()

    End Sub

    ''' <summary>
    ''' The first pass only counts active tables and features to size the progress bar. For example,
    ''' two active tables and three active features give MaxCnt 5, one increment per item. FormMain
    ''' is typed Object, so its members are bound late. The Finally block closes the progress
    ''' display even after an error or an abort.
    ''' </summary>
    Public Sub LoadData(Reload As Boolean, Optional FormMain As Object = Nothing)

        Dim MaxCnt As Integer = 0

        Try
            For Each MTable In MTables.Where(Function(x) x.Active).OrderBy(Function(x) x.Sequence)
                MaxCnt += 1
            Next
            For Each MFeature In MFeatures.Where(Function(x) x.Active).OrderBy(Function(x) x.Sequence)
                MaxCnt += 1
            Next

            If Not IsNothing(FormMain) Then
                FormMain.ProgressBegin("Loading Data", 0, MaxCnt)
            End If

            For Each MTable In MTables.Where(Function(x) x.Active).OrderBy(Function(x) x.Sequence)
                If Not IsNothing(FormMain) Then
                    FormMain.ProgressIncrement("Reading: " & MTable.Table)
                    ' Exit For leaves only the tables loop. The features loop then increments once
                    ' more and exits at its first item if Abort is still set.
                    If FormMain.Abort Then Exit For
                End If
                MTable.LoadData(Reload)
            Next

            For Each MFeature In MFeatures.Where(Function(x) x.Active).OrderBy(Function(x) x.Sequence)
                If Not IsNothing(FormMain) Then
                    FormMain.ProgressIncrement("Reading: " & MFeature.DataTable)
                    If FormMain.Abort Then Exit For
                End If
                MFeature.LoadData(Reload)
            Next
        Catch ex As Exception
            MsgBox(ex.ToString)
        Finally
            If Not IsNothing(FormMain) Then
                FormMain.Msg.Text = "Finished ..."
                FormMain.ProgressEnd()
            End If
        End Try

    End Sub

    ''' <summary>
    ''' Files are added before features. Each feature first runs LoadData(False) and then adds
    ''' itself to the Model. Progress goes to MBuilder.FormMain here, not to a parameter.
    ''' </summary>
    Public Sub Add(Model As devDept.Eyeshot.Model)

        Dim MCnt As Integer = 0

        Try
            For Each MFile In MFiles.Where(Function(x) x.Active).OrderBy(Function(x) x.Sequence)
                If Not IsNothing(MBuilder.FormMain) Then
                    MBuilder.FormMain.ProgressIncrement("Adding: " & MFile.File)
                    ' Exit Sub on abort also skips ZoomFit and Invalidate, so items added before
                    ' the abort are not redrawn here.
                    If MBuilder.FormMain.Abort Then Exit Sub
                End If
                MFile.Add(Model)
            Next

            For Each MFeature In MFeatures.Where(Function(x) x.Active).OrderBy(Function(x) x.Sequence)
                If Not IsNothing(MBuilder.FormMain) Then
                    MBuilder.FormMain.ProgressIncrement("Adding: " & MFeature.Feature)
                    If MBuilder.FormMain.Abort Then Exit Sub
                End If
                MFeature.LoadData(False)
                MFeature.Add(Model)
                MCnt += 1
            Next

            ' MCnt counts only features, so a block that adds files alone gets no ZoomFit, only
            ' Invalidate.
            If MCnt > 0 Then Model.ZoomFit()
            Model.Invalidate()
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try

    End Sub

End Class
