' Wraps one row of the document-revisions table: the revision label, its description, and who
' executed, checked and approved it and when. Load copies columns into properties, using empty
' strings or a fixed fallback date for nulls. UpdateRow writes all of them back, while
' UpdateRowKeys writes only the two ids. A caller that changes properties must run one of these,
' or Save, before the row reflects the change. Errors in each member are shown in a message box
' and not rethrown.
Option Compare Text

Imports Utilities
Imports DBUtilities

Public Class DocumentRevision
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

    Public _RevisionId As System.Guid
    Public Property RevisionId() As System.Guid
        Get
            Return _RevisionId
        End Get
        Set(ByVal Value As System.Guid)
            _RevisionId = Value
        End Set
    End Property

    Public _Revision As String
    Public Property Revision() As String
        Get
            Return _Revision
        End Get
        Set(ByVal Value As String)
            _Revision = Value
        End Set
    End Property

    Public _Description As String
    Public Property Description() As String
        Get
            Return _Description
        End Get
        Set(ByVal Value As String)
            _Description = Value
        End Set
    End Property

    Public _ExecutedBy As String
    Public Property ExecutedBy() As String
        Get
            Return _ExecutedBy
        End Get
        Set(ByVal Value As String)
            _ExecutedBy = Value
        End Set
    End Property

    Public _ExecutedDate As Date
    Public Property ExecutedDate() As Date
        Get
            Return _ExecutedDate
        End Get
        Set(ByVal Value As Date)
            _ExecutedDate = Value
        End Set
    End Property

    Public _CheckedBy As String
    Public Property CheckedBy() As String
        Get
            Return _CheckedBy
        End Get
        Set(ByVal Value As String)
            _CheckedBy = Value
        End Set
    End Property

    Public _CheckedDate As Date
    Public Property CheckedDate() As Date
        Get
            Return _CheckedDate
        End Get
        Set(ByVal Value As Date)
            _CheckedDate = Value
        End Set
    End Property

    Public _ApprovedBy As String
    Public Property ApprovedBy() As String
        Get
            Return _ApprovedBy
        End Get
        Set(ByVal Value As String)
            _ApprovedBy = Value
        End Set
    End Property

    Public _ApprovedDate As Date
    Public Property ApprovedDate() As Date
        Get
            Return _ApprovedDate
        End Get
        Set(ByVal Value As Date)
            _ApprovedDate = Value
        End Set
    End Property

    'Links
    Public Project As Project
    Public Point As Point
    Public Document As Document

#End Region

#Region "Constructors"
    ''' <summary>
    ''' Wraps an existing row. The links come from the document's chain, so a document without a
    ''' point fails inside the Try and leaves Project unset.
    ''' </summary>
    Public Sub New(Document As Document, DataRow As DataRow)
        Try
            Me.Document = Document
            Point = Document.Point
            Project = Point.Project
            Me.DataRow = DataRow
            Load(DataRow)

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub
    Public Sub New(Document As Document)
        Try
            Me.Document = Document
            Point = Document.Point
            Project = Point.Project
            ' The row is created detached and loaded first, so every field starts at its fallback
            ' before the document id and a new revision id are set.
            DataRow = Project.PointDataSet.DocumentRevisionsDataTab.NewRow
            Call Load(DataRow)
            DocumentId = Document.DocumentId
            RevisionId = System.Guid.NewGuid
            ' Writing fields before Rows.Add means the row enters the table already holding its
            ' keys.
            Call UpdateRow()
            Project.PointDataSet.DocumentRevisionsDataTab.Rows.Add(DataRow)
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub
    ''' <summary>
    ''' Replaces this row's values with the other revision's row, then reloads the fields. Without
    ''' KeepKey this object ends up with the source's DocumentId and RevisionId. With KeepKey the
    ''' ids saved before the copy are restored, and only those two columns are rewritten.
    ''' </summary>
    Public Sub Copy(DocumentRevision As DocumentRevision, Optional OverwriteIfNull As Boolean = False, Optional KeepKey As Boolean = False)
        Try
            Dim savedDocumentId As Guid = Me.DocumentId
            Dim savedRevisionId As Guid = Me.RevisionId
            dbMisc.CopyDataRow(DocumentRevision.DataRow, Me.DataRow, OverwriteIfNull)
            Call Me.Load(Me.DataRow)
            If KeepKey Then
                Me.DocumentId = savedDocumentId
                Me.RevisionId = savedRevisionId
                Call Me.UpdateRowKeys()
            End If
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub
    Public Sub Load(DataRow As DataRow)
        Try
            DocumentId = Nz(DataRow("DocumentId"), System.Guid.Empty)
            RevisionId = Nz(DataRow("RevisionId"), System.Guid.Empty)
            Revision = Nz(DataRow("Revision"), "")
            Description = Nz(DataRow("Description"), "")
            ExecutedBy = Nz(DataRow("ExecutedBy"), "")
            ' A null date column loads as the fixed fallback date, and UpdateRow writes that same
            ' date back, so an unset date stays distinguishable after a round trip.
            ExecutedDate = Nz(DataRow("ExecutedDate"), #1/1/1900#)
            CheckedBy = Nz(DataRow("CheckedBy"), "")
            CheckedDate = Nz(DataRow("CheckedDate"), #1/1/1900#)
            ApprovedBy = Nz(DataRow("ApprovedBy"), "")
            ApprovedDate = Nz(DataRow("ApprovedDate"), #1/1/1900#)
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    Public Sub UpdateRowKeys()
        Try
            DataRow("DocumentId") = Nulv(DocumentId, System.Guid.Empty)
            ' Only the ids are written here, so a Copy with KeepKey leaves the copied text and
            ' date columns untouched.
            DataRow("RevisionId") = Nulv(RevisionId, System.Guid.Empty)
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    Public Sub UpdateRow()
        Try
            DataRow("DocumentId") = Nulv(DocumentId, System.Guid.Empty)
            DataRow("RevisionId") = Nulv(RevisionId, System.Guid.Empty)
            DataRow("Revision") = Nulv(Revision, "")
            DataRow("Description") = Nulv(Description, "")
            DataRow("ExecutedBy") = Nulv(ExecutedBy, "")
            DataRow("ExecutedDate") = Nulv(ExecutedDate, #1/1/1900#)
            DataRow("CheckedBy") = Nulv(CheckedBy, "")
            DataRow("CheckedDate") = Nulv(CheckedDate, #1/1/1900#)
            DataRow("ApprovedBy") = Nulv(ApprovedBy, "")
            DataRow("ApprovedDate") = Nulv(ApprovedDate, #1/1/1900#)
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub
    ''' <summary>
    ''' UpdateRow runs first so the dataset's Save sees the current field values.
    ''' </summary>
    Public Sub Save()
        Call UpdateRow()
        Project.PointDataSet.Save(Nothing, Nothing)
    End Sub
    Public Sub Delete()
        Try
            ' The row is only marked for deletion; it leaves storage when the dataset is saved.
            DataRow.Delete()
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub
#End Region

#Region "Shared"
    ''' <summary>
    ''' Builds a predicate for List(Of DocumentRevision).Find. Under Option Compare Text, "rev a"
    ''' matches "REV A".
    ''' </summary>
    Public Shared Function FindByRevision(Revision As String) As Predicate(Of DocumentRevision)
        Return Function(DocumentRevision1 As DocumentRevision) Revision = DocumentRevision1.Revision
    End Function
#End Region

End Class
