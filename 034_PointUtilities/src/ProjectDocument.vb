' Keeps one project document as typed properties mirrored from a DataRow of the owning project's
' ProjectDocumentsDataTab, and can fill a BBoring locality document structure from them. Load
' copies row columns into the properties, and UpdateRow (or UpdateRowKeys for the key columns
' only) writes them back. Edits to properties therefore reach the row only after one of those
' calls; Save runs UpdateRow and then the dataset save. Option Compare Text makes every string
' comparison in the file case-insensitive, including the Document match in FindByDocument and the
' empty check on DocumentFile.
Option Compare Text

Imports DBUtilities
Imports JupiterUtilities3
Imports System.Data.SqlClient
Imports Utilities

Public Class ProjectDocument
    Inherits PointObject

#Region "Properties"
    ''' <summary>
    ''' Each value is kept in a public backing field plus a property that only reads and writes it.
    ''' Neither touches DataRow, so a change stays in memory until UpdateRow, UpdateRowKeys or
    ''' SetDataSource copies it into the row.
    ''' </summary>
    Public _ProjectId As Guid
    Public Property ProjectId As Guid
        Get
            Return _ProjectId
        End Get
        Set(value As Guid)
            _ProjectId = value

        End Set
    End Property

    Public _DocumentId As Guid
    Public Property DocumentId As Guid
        Get
            Return _DocumentId
        End Get
        Set(value As Guid)
            _DocumentId = value

        End Set
    End Property

    Public _DocumentType As String
    Public Property DocumentType As String
        Get
            Return _DocumentType
        End Get
        Set(value As String)
            _DocumentType = value

        End Set
    End Property

    Public _Document As String
    Public Property Document As String
        Get
            Return _Document
        End Get
        Set(value As String)
            _Document = value

        End Set
    End Property

    Public _Client As String
    Public Property Client As String
        Get
            Return _Client
        End Get
        Set(value As String)
            _Client = value

        End Set
    End Property

    Public _Description As String
    Public Property Description As String
        Get
            Return _Description
        End Get
        Set(value As String)
            _Description = value

        End Set
    End Property

    Public _Archive As String
    Public Property Archive As String
        Get
            Return _Archive
        End Get
        Set(value As String)
            _Archive = value

        End Set
    End Property

    Public _DocumentFile As String
    Public Property DocumentFile As String
        Get
            Return _DocumentFile
        End Get
        Set(value As String)
            _DocumentFile = value

        End Set
    End Property

    Public _Page As Integer
    Public Property Page As Integer
        Get
            Return _Page
        End Get
        Set(value As Integer)
            _Page = value

        End Set
    End Property

    Public _Pages As Integer
    Public Property Pages As Integer
        Get
            Return _Pages
        End Get
        Set(value As Integer)
            _Pages = value

        End Set
    End Property

    Public _Image As String
    Public Property Image As String
        Get
            Return _Image
        End Get
        Set(value As String)
            _Image = value

        End Set
    End Property

    Public _Memo As String
    Public Property Memo As String
        Get
            Return _Memo
        End Get
        Set(value As String)
            _Memo = value

        End Set
    End Property

    Public _ExecutedBy As String
    Public Property ExecutedBy As String
        Get
            Return _ExecutedBy
        End Get
        Set(value As String)
            _ExecutedBy = value

        End Set
    End Property

    Public _ExecutedDate As Date
    Public Property ExecutedDate As Date
        Get
            Return _ExecutedDate
        End Get
        Set(value As Date)
            _ExecutedDate = value

        End Set
    End Property

    Public _CheckedBy As String
    Public Property CheckedBy As String
        Get
            Return _CheckedBy
        End Get
        Set(value As String)
            _CheckedBy = value

        End Set
    End Property

    Public _CheckedDate As Date
    Public Property CheckedDate As Date
        Get
            Return _CheckedDate
        End Get
        Set(value As Date)
            _CheckedDate = value

        End Set
    End Property

    Public _ApprovedBy As String
    Public Property ApprovedBy As String
        Get
            Return _ApprovedBy
        End Get
        Set(value As String)
            _ApprovedBy = value

        End Set
    End Property

    Public _ApprovedDate As Date
    Public Property ApprovedDate As Date
        Get
            Return _ApprovedDate
        End Get
        Set(value As Date)
            _ApprovedDate = value

        End Set
    End Property

    Public _DocumentActive As Boolean
    Public Property DocumentActive As Boolean
        Get
            Return _DocumentActive
        End Get
        Set(value As Boolean)
            _DocumentActive = value

        End Set
    End Property

    Public _JupiterId As Long
    Public Property JupiterId As Long
        Get
            Return _JupiterId
        End Get
        Set(value As Long)
            _JupiterId = value

        End Set
    End Property

    Public _JupiterGuid As Guid
    Public Property JupiterGuid As Guid
        Get
            Return _JupiterGuid
        End Get
        Set(value As Guid)
            _JupiterGuid = value

        End Set
    End Property

    Public _FRef As Integer
    Public Property FRef As Integer
        Get
            Return _FRef
        End Get
        Set(value As Integer)
            _FRef = value

        End Set
    End Property

    Public _FRefCom As String
    Public Property FRefCom As String
        Get
            Return _FRefCom
        End Get
        Set(value As String)
            _FRefCom = value

        End Set
    End Property

    Public _FRefJob As String
    Public Property FRefJob As String
        Get
            Return _FRefJob
        End Get
        Set(value As String)
            _FRefJob = value

        End Set
    End Property

    Public _DataSourceId As Guid
    Public Property DataSourceId As Guid
        Get
            Return _DataSourceId
        End Get
        Set(value As Guid)
            _DataSourceId = value

        End Set
    End Property

    ''' <summary>
    ''' The owning project supplies the ProjectId and the data table for new documents, and the
    ''' PointDataSet that Save persists through.
    ''' </summary>
    Public Project As Project

#End Region

#Region "Constructor"

    ''' <summary>
    ''' Wraps a row that already exists and fills the properties from it; the row itself is not
    ''' changed here.
    ''' </summary>
    Public Sub New(Project As Project, DataRow As DataRow)
        MyBase.new()

        Try

            Me.Project = Project
            Me.DataRow = DataRow
            Load(DataRow)
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    Public Sub New(Project As Project)
        MyBase.new()
        Try
            Me.Project = Project
            ' The new row comes from the project's table, so it has that table's columns. Load
            ' then sets the properties to its fallbacks, such as -999 for Page and 1/1/1900 for
            ' the dates, before the keys are assigned.
            DataRow = Me.Project.PointDataSet.ProjectDocumentsDataTab.NewRow
            Load(DataRow)
            ProjectId = Me.Project.ProjectId
            DocumentId = System.Guid.NewGuid
            ' UpdateRow runs before Rows.Add, so the row already carries the project's ProjectId
            ' and the fresh DocumentId, along with the fallback values, when it joins the table.
            UpdateRow()
            Me.Project.PointDataSet.ProjectDocumentsDataTab.Rows.Add(DataRow)
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Unlike the other constructors, this one neither reads nor writes a DataRow. It only sets a
    ''' new DocumentId, Document and DocumentFile in memory, which is what SaveToJupiter reads.
    ''' </summary>
    Public Sub New(Project As Project, Document As String, DocumentFile As String)
        MyBase.new()
        Try
            Me.Project = Project
            DocumentId = System.Guid.NewGuid
            Me.Document = Document

            Me.DocumentFile = DocumentFile


        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

#End Region

#Region "Funcitons"


    Public Sub Copy(ProjectDocument As ProjectDocument, Optional OverwriteIfNull As Boolean = False, Optional KeepKey As Boolean = False)
        Try
            ' The current keys are captured before the copy, because the copy and the reload
            ' overwrite them with the source document's ProjectId and DocumentId.
            Dim ProjectId As Guid = Me.ProjectId
            Dim DocumentId As Guid = Me.DocumentId
            ' Values flow row to row, from the source's DataRow into this DataRow, so unsaved
            ' property edits on the source are not copied. OverwriteIfNull is handed through to
            ' dbMisc.CopyDataRow.
            dbMisc.CopyDataRow(ProjectDocument.DataRow, DataRow, OverwriteIfNull)
            Load(DataRow)
            ' With KeepKey, the saved ProjectId and DocumentId go back into the properties and the
            ' row. UpdateRowKeys also writes JupiterId and JupiterGuid, which now hold the
            ' source's values from the reload. Without KeepKey, this document ends up with the
            ' source's DocumentId.
            If KeepKey Then
                Me.ProjectId = ProjectId
                Me.DocumentId = DocumentId
                UpdateRowKeys()
            End If
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub


    Public Sub SetDataSource(DataSourceId As Guid)

        Try
            ' Sets the property and the row column together, so a later UpdateRow writes the same
            ' value. Nothing is persisted until Save.
            Me.DataSourceId = DataSourceId
            Me.DataRow.Item("DataSourceId") = DataSourceId
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    Public Sub Load(DataRow As DataRow)
        Try
            ' Each column is read through Strings.nz with a fallback matched to its type:
            ' Guid.Empty for ids, an empty string for text, -999 for numbers, 1/1/1900 for dates
            ' and False for DocumentActive. The result is converted implicitly on assignment. A
            ' missing column throws; the error is shown in a message box, and the properties
            ' already assigned keep their new values.
            ProjectId = CType(Strings.nz(DataRow.Item("ProjectId"), System.Guid.Empty), Guid)
            DocumentId = CType(Strings.nz(DataRow.Item("DocumentId"), System.Guid.Empty), Guid)
            DocumentType = Strings.nz(DataRow.Item("DocumentType"), "")
            Document = Strings.nz(DataRow.Item("Document"), "")
            Client = Strings.nz(DataRow.Item("Client"), "")
            Description = Strings.nz(DataRow.Item("Description"), "")
            Archive = Strings.nz(DataRow.Item("Archive"), "")
            DocumentFile = Strings.nz(DataRow.Item("DocumentFile"), "")
            Page = Strings.nz(DataRow.Item("Page"), -999)
            Pages = Strings.nz(DataRow.Item("Pages"), -999)
            Image = Strings.nz(DataRow.Item("Image"), "")
            Memo = Strings.nz(DataRow.Item("Memo"), "")
            ExecutedBy = Strings.nz(DataRow.Item("ExecutedBy"), "")
            ExecutedDate = Strings.nz(DataRow.Item("ExecutedDate"), #1/1/1900#)
            CheckedBy = Strings.nz(DataRow.Item("CheckedBy"), "")
            CheckedDate = Strings.nz(DataRow.Item("CheckedDate"), #1/1/1900#)
            ApprovedBy = Strings.nz(DataRow.Item("ApprovedBy"), "")
            ApprovedDate = Strings.nz(DataRow.Item("ApprovedDate"), #1/1/1900#)
            DocumentActive = Strings.nz(DataRow.Item("DocumentActive"), False)
            JupiterId = Strings.nz(DataRow.Item("JupiterId"), -999)
            JupiterGuid = CType(Strings.nz(DataRow.Item("JupiterGuid"), System.Guid.Empty), Guid)
            FRef = Strings.nz(DataRow.Item("FRef"), -999)
            FRefCom = Strings.nz(DataRow.Item("FRefCom"), "")
            FRefJob = Strings.nz(DataRow.Item("FRefJob"), "")
            DataSourceId = CType(Strings.nz(DataRow.Item("DataSourceId"), System.Guid.Empty), Guid)
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try

    End Sub


    ''' <summary>
    ''' Writes only ProjectId, DocumentId, JupiterId and JupiterGuid, leaving every other column as
    ''' it is. Copy relies on this to restore the keys without undoing the copied values.
    ''' </summary>
    Public Sub UpdateRowKeys()
        Try
            DataRow.Item("ProjectId") = Strings.nulv(ProjectId, System.Guid.Empty)
            DataRow.Item("DocumentId") = Strings.nulv(DocumentId, System.Guid.Empty)
            DataRow.Item("JupiterId") = Strings.nulv(JupiterId, -999)
            DataRow.Item("JupiterGuid") = Strings.nulv(JupiterGuid, System.Guid.Empty)
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub
    ''' <summary>
    ''' Mirrors Load column for column, so the properties round-trip through the row. DocumentActive
    ''' is the one column written directly rather than through Strings.nulv.
    ''' </summary>
    Public Sub UpdateRow()
        Try
            DataRow.Item("ProjectId") = Strings.nulv(ProjectId, System.Guid.Empty)
            DataRow.Item("DocumentId") = Strings.nulv(DocumentId, System.Guid.Empty)
            DataRow.Item("DocumentType") = Strings.nulv(DocumentType, "")
            DataRow.Item("Document") = Strings.nulv(Document, "")
            DataRow.Item("Client") = Strings.nulv(Client, "")
            DataRow.Item("Description") = Strings.nulv(Description, "")
            DataRow.Item("Archive") = Strings.nulv(Archive, "")
            DataRow.Item("DocumentFile") = Strings.nulv(DocumentFile, "")
            DataRow.Item("Page") = Strings.nulv(Page, -999)
            DataRow.Item("Pages") = Strings.nulv(Pages, -999)
            DataRow.Item("Image") = Strings.nulv(Image, "")
            DataRow.Item("Memo") = Strings.nulv(Memo, "")
            DataRow.Item("ExecutedBy") = Strings.nulv(ExecutedBy, "")
            DataRow.Item("ExecutedDate") = Strings.nulv(ExecutedDate, #1/1/1900#)
            DataRow.Item("CheckedBy") = Strings.nulv(CheckedBy, "")
            DataRow.Item("CheckedDate") = Strings.nulv(CheckedDate, #1/1/1900#)
            DataRow.Item("ApprovedBy") = Strings.nulv(ApprovedBy, "")
            DataRow.Item("ApprovedDate") = Strings.nulv(ApprovedDate, #1/1/1900#)
            DataRow.Item("DocumentActive") = DocumentActive
            DataRow.Item("JupiterId") = Strings.nulv(JupiterId, -999)
            DataRow.Item("JupiterGuid") = Strings.nulv(JupiterGuid, System.Guid.Empty)
            DataRow.Item("FRef") = Strings.nulv(FRef, -999)
            DataRow.Item("FRefCom") = Strings.nulv(FRefCom, "")
            DataRow.Item("FRefJob") = Strings.nulv(FRefJob, "")
            DataRow.Item("DataSourceId") = Strings.nulv(DataSourceId, System.Guid.Empty)
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Has no Try block, unlike the other routines, so a failure in the dataset save reaches the
    ''' caller instead of a message box.
    ''' </summary>
    Public Sub Save()
        UpdateRow()
        Project.PointDataSet.Save(Nothing, Nothing)
    End Sub

    Public Sub Delete()

        Try
            ' In ADO.NET this marks the row Deleted, or removes it outright if it was added and
            ' never accepted. The database sees the deletion only when the dataset is saved later.
            DataRow.Delete()
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    Public Function EqualJupiter(LocalityDocument As LocalityBorhole) As Boolean
        Try
            EqualJupiter = False

        Catch ex As Exception
            MsgBox(ex.ToString)
            Return False

        End Try

    End Function


    ''' <summary>
    ''' Returns a predicate for List(Of ProjectDocument).Find and similar calls. It compares by Guid
    ''' value, so FindByDocumentId(someId) matches the document whose DocumentId equals someId.
    ''' </summary>
    Shared Function FindByDocumentId(DocumentId As System.Guid) As Predicate(Of ProjectDocument)
        Return Function(ProjectDocument2 As ProjectDocument) DocumentId = ProjectDocument2.DocumentId
    End Function
    ''' <summary>
    ''' Because of Option Compare Text, the match ignores case: FindByDocument("Report.pdf") also
    ''' matches a document named "REPORT.PDF".
    ''' </summary>
    Shared Function FindByDocument(Document As String) As Predicate(Of ProjectDocument)
        Return Function(ProjectDocument2 As ProjectDocument) Document = ProjectDocument2.Document
    End Function

#End Region

    ''' <summary>
    ''' The document, with the content of its file when the file is there, for a locality of the
    ''' BBoring web service. A positive JupiterId is the document's id there.
    ''' </summary>
    Public Sub SaveToJupiter(ByVal LocalityDoc As JupiterUtilities2.BBoringTest20.localityGeotechDocStruktur, ByVal JupiterId As Integer)
        Try
            ' Only a positive id is sent, and documentIdSpecified is set alongside it. Zero or a
            ' negative value such as -999 leaves both fields untouched on LocalityDoc.
            If JupiterId > 0 Then
                LocalityDoc.documentId = JupiterId
                LocalityDoc.documentIdSpecified = True
            End If
            ' Strings.nz picks between Document and the bare file name of DocumentFile. For a
            ' DocumentFile of C:\docs\r1.pdf, the fallback offered is r1.pdf.
            LocalityDoc.documentName = Utilities.Strings.nz(Document, IO.Path.GetFileName(DocumentFile))
            LocalityDoc.documentType = DocumentType
            LocalityDoc.comment = Utilities.Strings.FlatString(Description)
            ' The file is read only when a path is set and the file exists; otherwise the document
            ' field keeps whatever it held. If the read fails, the fields set above stay set and
            ' the error goes to a message box.
            If DocumentFile <> "" AndAlso IO.File.Exists(DocumentFile) Then LocalityDoc.document = IO.File.ReadAllBytes(DocumentFile)
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

End Class
