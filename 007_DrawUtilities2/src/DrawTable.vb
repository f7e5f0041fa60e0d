' Represents one drTables row owned by a DrawBlock, with its name, sequence, SQL text,
' master/child link columns and a DrawValues set. Instances are built either from an existing row
' or by inserting a fresh one. Copy, Delete and Save each re-query drTables by TableId over
' Draw.ConnectDraw, edit the rows returned and pass them to dbTable.Save. Option Compare Text
' makes the MasterTable test in LoadNew case-insensitive.
Option Compare Text

Imports MetaDataUtilities2
Imports SystemUtilities2
Imports Utilities
Imports DBUtilities
Imports LogUtilities
Imports devDept.Geometry
Imports devDept.Graphics

Public Class DrawTable
    Public Draw As Draw
    Public DrawBlock As DrawBlock
    Public Property BlockId As Guid
    Public Property TableId As Guid
    Public Property Table As String
    Public Property Sequence As Integer
    Public Property Description As String
    Public Property SQL As String
    Public Property Values As DrawValues
    Public Property MasterTable As String
    Public Property MasterColumn As String
    Public Property ChildColumn As String
    Public Property Active As Boolean

    Public Sub New(DrawBlock As DrawBlock, TRow As DataRow)
        Me.DrawBlock = DrawBlock
        Me.Draw = Me.DrawBlock.Draw
        LoadNew(TRow)
    End Sub

    ''' <summary>
    ''' BlockId and TableId are assigned without nz, so a null in either throws, shows the message
    ''' box and leaves every later property unset. The other columns fall back to an empty string, 0
    ''' or False.
    ''' </summary>
    Public Sub LoadNew(TRow As DataRow)
        Try
            BlockId = TRow("BlockId")
            TableId = TRow("TableId")
            Table = nz(TRow("Table"), "")
            Sequence = nz(TRow("Sequence"), 0)
            Description = nz(TRow("Description"), "")
            SQL = nz(TRow("SQL"), "")
            Values = New DrawValues(TRow, "")
            MasterTable = nz(TRow("MasterTable"), "")
            MasterColumn = nz(TRow("MasterColumn"), "")
            ChildColumn = nz(TRow("ChildColumn"), "")
            Active = nz(TRow("Active"), False)
            ' Any table with a MasterTable switches the whole Draw off its table list. Nothing in
            ' this class sets it back to True.
            If MasterTable <> "" Then
                Draw.UseTableList = False
            End If
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' This constructor inserts a new drTables row under the block's BlockId and then loads from
    ''' it. The query is used only to get a DataTable whose NewRow has the drTables columns.
    ''' </summary>
    Public Sub New(DrawBlock As DrawBlock)
        Dim DBT As dbTable
        Dim DT As DataTable
        Dim DR As DataRow
        Dim ErrorMessage As String = ""
        Try
            Me.DrawBlock = DrawBlock
            Me.Draw = Me.DrawBlock.Draw
            DBT = New dbTable(Draw.ConnectDraw, "Select * from drTables where TableId = {" & TableId.ToString & "}", "drTables", True, False, ErrorMessage, Nothing)
            DT = DBT.DataTable
            DR = DT.NewRow
            DR("BlockId") = Me.DrawBlock.BlockId
            DR("TableId") = Guid.NewGuid
            ' Sequence, SQL, MasterTable, MasterColumn, ChildColumn and Active are left unset
            ' here. LoadNew then reads them with its nz defaults, for example Sequence 0 and
            ' Active False.
            DR("Table") = "New Table"
            DR("Description") = "New Table"
            DT.Rows.Add(DR)
            DBT.Save(ErrorMessage)
            ' Loading after Save makes this object reflect exactly the row that was written,
            ' including its new TableId.
            LoadNew(DR)
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' The copy is taken from the stored row, not from this object's properties, so unsaved edits
    ''' are not carried over. ItemArray copies every column, including BlockId. Only TableId is
    ''' replaced, and the name gets a suffix, so "Orders" becomes "Orders Copy". The result is
    ''' Nothing when no row matches or an exception occurs.
    ''' </summary>
    Public Function Copy() As DrawTable
        Dim DBT As dbTable
        Dim DT As DataTable
        Dim DR As DataRow
        Dim DRC As DataRow
        Dim ErrorMessage As String = ""
        Try
            DBT = New dbTable(Draw.ConnectDraw, "Select * from drTables where TableId = {" & TableId.ToString & "}", "drTables", True, False, ErrorMessage, Nothing)
            DT = DBT.DataTable
            If DT.Rows.Count > 0 Then
                DR = DT.Rows(0)
                DRC = DT.NewRow
                DRC.ItemArray = DR.ItemArray
                DRC("TableId") = Guid.NewGuid
                DRC("Table") += " Copy"
                DT.Rows.Add(DRC)
                DBT.Save(ErrorMessage)
                Copy = New DrawTable(Me.DrawBlock, DRC)
            Else
                Copy = Nothing
            End If
        Catch ex As Exception
            MsgBox(ex.ToString)
            Copy = Nothing
        End Try
    End Function

    ''' <summary>
    ''' Every row matching TableId is marked deleted and then saved. The DrawTable object itself
    ''' stays in memory.
    ''' </summary>
    Public Sub Delete()
        Dim DBT As dbTable
        Dim DT As DataTable
        Dim DR As DataRow
        Dim ErrorMessage As String = ""
        Try
            DBT = New dbTable(Draw.ConnectDraw, "Select * from drTables where TableId = {" & TableId.ToString & "}", "drTables", True, False, ErrorMessage, Nothing)
            DT = DBT.DataTable
            For Each DR In DT.Rows
                DR.Delete()
            Next
            DBT.Save(ErrorMessage)
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub


    ''' <summary>
    ''' Only existing rows are updated; if none match TableId, nothing is written. BlockId is taken
    ''' from the current DrawBlock rather than the BlockId property. Values.Save writes its own
    ''' columns into the same row before the single save.
    ''' </summary>
    Public Sub Save()
        Dim DBT As dbTable
        Dim DT As DataTable
        Dim DR As DataRow
        Dim ErrorMessage As String = ""
        Try
            DBT = New dbTable(Draw.ConnectDraw, "Select * from drTables where TableId = {" & TableId.ToString & "}", "drTables", True, False, ErrorMessage, Nothing)
            DT = DBT.DataTable
            For Each DR In DT.Rows
                DR("BlockId") = DrawBlock.BlockId
                DR("TableId") = TableId
                DR("Table") = nulv(Table, "")
                DR("Sequence") = Sequence
                DR("Description") = nulv(Description, "")
                DR("SQL") = nulv(SQL, "")
                DR("MasterTable") = nulv(MasterTable, "")
                DR("MasterColumn") = nulv(MasterColumn, "")
                DR("ChildColumn") = nulv(ChildColumn, "")
                Values.Save(DR)
                DR("Active") = Active
            Next
            DBT.Save(ErrorMessage)
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub
End Class
