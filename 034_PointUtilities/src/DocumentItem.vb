' Wraps one row of the project dataset's document-items table as an object linked to a document,
' its point and that point's project. Data moves between fields and the DataRow in both
' directions: Load reads columns into properties, and UpdateRow or UpdateRowKeys writes them back,
' so changed properties reach the row only after one of those runs. Save writes the row and then
' calls the dataset's Save. The shared functions build predicates for searching lists of items.
Option Compare Text

Imports Utilities
Imports DBUtilities

Public Class DocumentItem
    Inherits PointObject
#Region "Properties"
    'Atributes
    Public _DocumentId As System.Guid
    Public Property DocumentId() As System.Guid
        Get
            Return _DocumentId
        End Get
        Set(ByVal Value As System.Guid)
            _DocumentId = Value
        End Set
    End Property

    Public _ItemId As System.Guid
    Public Property ItemId() As System.Guid
        Get
            Return _ItemId
        End Get
        Set(ByVal Value As System.Guid)
            _ItemId = Value
        End Set
    End Property

    Public _SampleId As System.Guid
    Public Property SampleId() As System.Guid
        Get
            Return _SampleId
        End Get
        Set(ByVal Value As System.Guid)
            _SampleId = Value
        End Set
    End Property

    Public _Depth As Single
    Public Property Depth() As Single
        Get
            Return _Depth
        End Get
        Set(ByVal Value As Single)
            _Depth = Value
        End Set
    End Property

    Public _Depth1 As Single
    Public Property Depth1() As Single
        Get
            Return _Depth1
        End Get
        Set(ByVal Value As Single)
            _Depth1 = Value
        End Set
    End Property

    Public _Depth2 As Single
    Public Property Depth2() As Single
        Get
            Return _Depth2
        End Get
        Set(ByVal Value As Single)
            _Depth2 = Value
        End Set
    End Property

    Public _SampleNo As String
    Public Property SampleNo() As String
        Get
            Return _SampleNo
        End Get
        Set(ByVal Value As String)
            _SampleNo = Value
        End Set
    End Property

    ''' <summary>
    ''' Shows the sample number if one is set; otherwise shows a depth range, with -999 or below
    ''' treated as absent. For example, Depth1 2.1 and Depth2 3.25 give "2.10 - 3.25", and with only
    ''' Depth2 set the text starts with " - ". A Nothing SampleNo compares equal to "", so it also
    ''' takes the depth branch.
    ''' </summary>
    Public ReadOnly Property Display() As String
        Get
            Dim sDisplay As String = ""
            If _SampleNo = "" Then
                If _Depth1 > -999 Then sDisplay &= Format(_Depth1, "0.00#")
                If _Depth2 > -999 Then sDisplay &= " - " & Format(_Depth2, "0.00#")
            Else
                sDisplay = SampleNo
            End If
            Display = sDisplay
        End Get
    End Property

    'Links
    Public Project As Project
    Public Point As Point
    Public Document As Document

#End Region

#Region "Constructors"
    Public Sub New(Document As Document, DataRow As DataRow)
        Try
            Me.Document = Document
            Point = Document.Point
            Project = Point.Project
            Me.DataRow = DataRow
            Load(DataRow)

        Catch ex As Exception
            ' Here and elsewhere, errors are shown in a message box and swallowed, so the caller
            ' may get a partly loaded item.
            MsgBox(ex.ToString)
        End Try
    End Sub
    Public Sub New(Document As Document)
        Try
            Me.Document = Document
            Point = Document.Point
            Project = Point.Project
            ' Loading the new detached row fills the fallback values (empty Guids, -999 depths)
            ' before the keys are assigned.
            DataRow = Project.PointDataSet.DocumentItemsDataTab.NewRow
            Call Load(DataRow)
            DocumentId = Document.DocumentId
            ItemId = System.Guid.NewGuid
            ' The row is filled before Rows.Add, so it already holds both ids when it joins the
            ' table.
            Call UpdateRow()
            Project.PointDataSet.DocumentItemsDataTab.Rows.Add(DataRow)
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub
    ''' <summary>
    ''' Overwrites this row from the other item's row, passing OverwriteIfNull to
    ''' dbMisc.CopyDataRow, then reloads the fields. Without KeepKey this item takes over the
    ''' source's ids; with KeepKey the saved ids are restored to the fields and the row.
    ''' </summary>
    Public Sub Copy(DocumentItem As DocumentItem, Optional OverwriteIfNull As Boolean = False, Optional KeepKey As Boolean = False)
        Try
            Dim savedDocumentId As Guid = Me.DocumentId
            Dim savedItemId As Guid = Me.ItemId
            dbMisc.CopyDataRow(DocumentItem.DataRow, Me.DataRow, OverwriteIfNull)
            Call Me.Load(Me.DataRow)
            If KeepKey Then
                Me.DocumentId = savedDocumentId
                Me.ItemId = savedItemId
                ' This also rewrites SampleId and the depths, but those were just loaded from the
                ' copied row, so only the ids change.
                Call Me.UpdateRowKeys()
            End If
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub
    Public Sub Load(DataRow As DataRow)
        Try
            DocumentId = Nz(DataRow("DocumentId"), System.Guid.Empty)
            ItemId = Nz(DataRow("ItemId"), System.Guid.Empty)
            SampleId = Nz(DataRow("SampleId"), System.Guid.Empty)
            Depth = Nz(DataRow("Depth"), -999)
            Depth1 = Nz(DataRow("Depth1"), -999)
            Depth2 = Nz(DataRow("Depth2"), -999)
            ' If the table lacks the column, the field keeps its previous value, which is Nothing
            ' on a new item.
            If DataRow.Table.Columns.Contains("SampleNo") Then
                SampleNo = Nz(DataRow("SampleNo"), "")
            End If
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    Public Sub UpdateRowKeys()
        Try
            DataRow("DocumentId") = Nulv(DocumentId, System.Guid.Empty)
            DataRow("ItemId") = Nulv(ItemId, System.Guid.Empty)
            DataRow("SampleId") = Nulv(SampleId, System.Guid.Empty)
            DataRow("Depth") = Nulv(Depth, -999)
            DataRow("Depth1") = Nulv(Depth1, -999)
            DataRow("Depth2") = Nulv(Depth2, -999)
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    Public Sub UpdateRow()
        Try
            DataRow("DocumentId") = Nulv(DocumentId, System.Guid.Empty)
            DataRow("ItemId") = Nulv(ItemId, System.Guid.Empty)
            DataRow("SampleId") = Nulv(SampleId, System.Guid.Empty)
            DataRow("Depth") = Nulv(Depth, -999)
            DataRow("Depth1") = Nulv(Depth1, -999)
            DataRow("Depth2") = Nulv(Depth2, -999)
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub
    Public Sub Save()
        Call UpdateRow()
        Project.PointDataSet.Save(Nothing, Nothing)
    End Sub
    Public Sub Delete()
        Try
            ' ADO.NET removes an Added row at once; an existing row only becomes Deleted until the
            ' dataset is saved.
            DataRow.Delete()
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub
#End Region

#Region "Shared"
    ''' <summary>
    ''' Option Compare Text makes the match ignore case, so "s1" finds "S1".
    ''' </summary>
    Public Shared Function FindBySampleNo(SampleNo As String) As Predicate(Of DocumentItem)
        Return Function(DocumentItem1 As DocumentItem) SampleNo = DocumentItem1.SampleNo
    End Function
    Public Shared Function FindBySampleId(SampleId As System.Guid) As Predicate(Of DocumentItem)
        Return Function(DocumentItem1 As DocumentItem) SampleId = DocumentItem1.SampleId
    End Function
    Public Shared Function FindByDepth1(Depth1 As Single) As Predicate(Of DocumentItem)
        ' The tolerance is 0.01, so 1.0 finds an item at 1.005 but not one at 1.02.
        Return Function(DocumentItem1 As DocumentItem) Math.Abs(Depth1 - DocumentItem1.Depth1) < 0.01
    End Function
#End Region

End Class
