' Wraps one row of PointDataSet.InterpretationsDataTab as editable properties and keeps the row
' and the properties in step by hand. Load copies row values into the properties, and UpdateRow
' writes them back. Save calls UpdateRow before asking the data set to save, so property edits
' reach storage only in that order. Most methods show errors in a message box instead of raising
' them.
Imports DBUtilities
Imports Utilities

Partial Public Class Interpretation
    Inherits PointObject

    Public _Interpretation As String
    Public Property InterpretationText As String
        Get
            InterpretationText = _Interpretation
        End Get
        Set(value As String)
            _Interpretation = value
        End Set
    End Property
    Public _Description As String
    Public Property Description As String
        Get
            Description = _Description
        End Get
        Set(value As String)
            _Description = value
        End Set
    End Property
    Public _SymbolNo As Integer
    Public Property SymbolNo As Integer
        Get
            SymbolNo = _SymbolNo
        End Get
        Set(value As Integer)
            _SymbolNo = value
        End Set
    End Property
    Public _Active As Boolean
    Public Property Active As Boolean
        Get
            Active = _Active
        End Get
        Set(value As Boolean)
            _Active = value
        End Set
    End Property

    Public PointDataSet As PointDataSet

    ''' <summary>
    ''' Wraps an existing row: the row stays the backing store, and its values are read into the
    ''' properties at once.
    ''' </summary>
    Public Sub New(
            ByVal PointDataSet As PointDataSet,
            ByVal DataRow As DataRow)
        Try
            Me.PointDataSet = PointDataSet
            Me.DataRow = DataRow
            Load(DataRow)
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Creates a fresh row. UpdateRow fills it from the still-default properties (unset strings,
    ''' SymbolNo 0, Active False) before Rows.Add, so the row already has values when it joins the
    ''' table.
    ''' </summary>
    Public Sub New(
            ByVal PointDataSet As PointDataSet)
        Try
            Me.PointDataSet = PointDataSet

            DataRow = Me.PointDataSet.InterpretationsDataTab.NewRow
            UpdateRow()
            Me.PointDataSet.InterpretationsDataTab.Rows.Add(DataRow)
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    Public Sub Copy(
            ByVal Interpretation As Interpretation,
            Optional OverwriteIfNull As Boolean = False)
        Try
            ' Copies the other interpretation's column values into this row, passing
            ' OverwriteIfNull through. It then reloads, because the properties are refreshed only
            ' by Load.
            dbMisc.CopyDataRow(Interpretation.DataRow, DataRow, OverwriteIfNull)
            Load(DataRow)
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    Public Sub Load(
            ByVal DataRow As DataRow)
        Try
            Me.InterpretationText = nz(DataRow.Item("Interpretation"), "")
            Me.Description = nz(DataRow.Item("Description"), "")
            ' A null SymbolNo becomes -999, which keeps an unset symbol apart from symbol 0.
            Me.SymbolNo = nz(DataRow.Item("SymbolNo"), -999)
            Me.Active = nz(DataRow.Item("Active"), False)
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    Public Sub UpdateRow()
        Try
            DataRow.Item("Interpretation") = nulv(InterpretationText, "")
            DataRow.Item("Description") = nulv(Description, "")
            DataRow.Item("SymbolNo") = nulv(SymbolNo, -999)
            DataRow.Item("Active") = nulv(Active, "")
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    Public Sub Save()
        ' UpdateRow must run first. Without it, property edits made since the last Load or
        ' UpdateRow would not be in the row that gets saved.
        UpdateRow()
        Call PointDataSet.Save(Nothing, Nothing)
    End Sub

    Public Sub Delete()
        Try
            ' ADO.NET marks the row Deleted, or detaches it at once if it was added and never
            ' accepted. The properties keep their values either way.
            Me.DataRow.Delete()
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub
End Class
