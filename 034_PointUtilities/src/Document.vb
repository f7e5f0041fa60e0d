' Keeps one row of the project's documents table in sync with typed properties and with child item
' and revision objects. Load copies each column into a property, using a per-type default value
' for each: -999 for numbers, an empty string, Guid.Empty or 1/1/1900. It then builds DocumentItem
' and DocumentRevision objects from the row's related child rows. UpdateRow writes the properties
' back using the same defaults, and Save calls it before saving the whole PointDataSet. Option
' Compare Text makes every string comparison here case-insensitive, including the predicates.
Option Compare Text

Imports System.Data
Imports DBUtilities.dbMisc
Imports Utilities.Strings

Partial Public Class Document
    Inherits PointObject


    Public Property PointId As Guid
    Public Property DocumentId As Guid
    Public Property DocumentType As String
    Public Property Document As String
    Public Property Client As String
    Public Property Description As String
    Public Property Archive As String
    Public Property DocumentFile As String
    Public Property Page As Integer
    Public Property Pages As Integer
    Public Property Image As String
    Public Property Memo As String
    Public Property ExecutedBy As String
    Public Property ExecutedDate As Date
    Public Property CheckedBy As String
    Public Property CheckedDate As Date
    Public Property ApprovedBy As String
    Public Property ApprovedDate As Date
    Public Property Projection As Long
    Public Property X As Double
    Public Property Y As Double
    Public Property Latitude As Double
    Public Property Longitude As Double
    Public Property DocumentActive As Boolean
    Public Property JupiterId As Long
    Public Property JupiterGuid As Guid
    Public Property FRef As Integer
    Public Property FRefCom As String
    Public Property FRefJob As String
    Public Property FRefBor As String
    Public Property DataSourceId As Guid
    ''' <summary>
    ''' Used as a readable label; a type "Report" and document "A1" give "Report - A1".
    ''' </summary>
    Public ReadOnly Property Display As String
        Get
            Return DocumentType & " - " & Document
        End Get
    End Property

    ''' <summary>
    ''' Both are set by the constructors before Load runs, because Load reads child tables through
    ''' Point.PointDataSet.
    ''' </summary>
    Public Project As Project
    Public Point As Point
    ''' <summary>
    ''' Load appends to these lists without clearing them, so each Load call adds the row's child
    ''' objects again.
    ''' </summary>
    Public DocumentItems As New List(Of DocumentItem)
    Public DocumentRevisions As New List(Of DocumentRevision)

#Region "New Object"


    ''' <summary>
    ''' Wraps an existing row; any exception is only shown in a message box, which can leave the
    ''' object partly filled.
    ''' </summary>
    Public Sub New(Point As Point, DataRow As DataRow)
        Try
            Me.Point = Point
            Project = Me.Point.Project
            Me.DataRow = DataRow
            Load(DataRow)

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Creates a new document for the point: Load first fills the properties from the blank row,
    ''' then the keys are set, UpdateRow writes every property, and only then is the row added to
    ''' the table, so it enters the table already carrying its PointId and a fresh DocumentId.
    ''' </summary>
    Public Sub New(Point As Point)
        Try
            Me.Point = Point
            Me.Project = Me.Point.Project
            DataRow = Project.PointDataSet.DocumentsDataTab.NewRow
            Load(DataRow)
            Me.PointId = Me.Point.PointId
            Me.DocumentId = Guid.NewGuid

            UpdateRow()

            Project.PointDataSet.DocumentsDataTab.Rows.Add(DataRow)
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

#End Region

#Region "Copy"

    ''' <summary>
    ''' The current keys are saved first because CopyDataRow followed by Load replaces every
    ''' property, including PointId and DocumentId, with the source's values. With KeepKey, only the
    ''' saved keys are restored and written back. JupiterId and JupiterGuid keep the copied source
    ''' values, and UpdateRowKeys writes those into the row too.
    ''' </summary>
    Public Sub Copy(Document As Document, Optional ByVal OverwriteIfNull As Boolean = False, Optional ByVal KeepKey As Boolean = False)
        Try
            Dim PointId As Guid = Me.PointId
            Dim DocumentId As Guid = Me.DocumentId

            Call CopyDataRow(Document.DataRow, DataRow, OverwriteIfNull)
            Call Load(DataRow)

            If KeepKey Then
                Me.PointId = PointId
                Me.DocumentId = DocumentId

                UpdateRowKeys()
            End If

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub
#End Region

#Region "SetDataSource"
    ''' <summary>
    ''' Sets both the property and the row column at once, so no UpdateRow call is needed for this
    ''' value.
    ''' </summary>
    Public Sub SetDataSource(DataSourceId As Guid)
        Try
            Me.DataSourceId = DataSourceId
            DataRow("DataSourceId") = DataSourceId
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub
#End Region

#Region "Load Object"


    ''' <summary>
    ''' Point must already be set, because the child-table checks below go through
    ''' Me.Point.PointDataSet.
    ''' </summary>
    Public Sub Load(DataRow As DataRow)
        Try
            Me.PointId = nz(DataRow("PointId"), Guid.Empty)
            Me.DocumentId = nz(DataRow("DocumentId"), Guid.Empty)
            Me.DocumentType = nz(DataRow("DocumentType"), "")
            Me.Document = nz(DataRow("Document"), "")
            Me.Client = nz(DataRow("Client"), "")
            Me.Description = nz(DataRow("Description"), "")
            Me.Archive = nz(DataRow("Archive"), "")
            Me.DocumentFile = nz(DataRow("DocumentFile"), "")
            ' Numeric columns read as -999 when they have no value, so a test such as Page > 0
            ' also skips documents without a page.
            Me.Page = nz(DataRow("Page"), -999)
            Me.Pages = nz(DataRow("Pages"), -999)
            Me.Image = nz(DataRow("Image"), "")
            Me.Memo = nz(DataRow("Memo"), "")
            Me.ExecutedBy = nz(DataRow("ExecutedBy"), "")
            ' Dates without a value become 1/1/1900 rather than Date.MinValue.
            Me.ExecutedDate = nz(DataRow("ExecutedDate"), #1/1/1900#)
            Me.CheckedBy = nz(DataRow("CheckedBy"), "")
            Me.CheckedDate = nz(DataRow("CheckedDate"), #1/1/1900#)
            Me.ApprovedBy = nz(DataRow("ApprovedBy"), "")
            Me.ApprovedDate = nz(DataRow("ApprovedDate"), #1/1/1900#)
            Me.Projection = nz(DataRow("Projection"), -999)
            Me.X = nz(DataRow("X"), -999)
            Me.Y = nz(DataRow("Y"), -999)
            Me.Latitude = nz(DataRow("Latitude"), -999)
            Me.Longitude = nz(DataRow("Longitude"), -999)
            Me.DocumentActive = nz(DataRow("DocumentActive"), False)
            Me.JupiterId = nz(DataRow("JupiterId"), -999)
            Me.JupiterGuid = nz(DataRow("JupiterGuid"), Guid.Empty)
            Me.FRef = nz(DataRow("FRef"), -999)
            Me.FRefCom = nz(DataRow("FRefCom"), "")
            Me.FRefJob = nz(DataRow("FRefJob"), "")
            Me.FRefBor = nz(DataRow("FRefBor"), "")
            Me.DataSourceId = nz(DataRow("DataSourceId"), Guid.Empty)

            ' Child rows are reached through the relations named "DocumentItems" and
            ' "DocumentRevisions"; each is skipped when its table is absent from the point's
            ' dataset.
            If Not IsNothing(Me.Point.PointDataSet.DocumentItemsDataTab) Then
                For Each dr As DataRow In DataRow.GetChildRows("DocumentItems")
                    Me.DocumentItems.Add(New DocumentItem(Me, dr))
                Next
            End If

            If Not IsNothing(Me.Point.PointDataSet.DocumentRevisionsDataTab) Then
                For Each dr As DataRow In DataRow.GetChildRows("DocumentRevisions")
                    Me.DocumentRevisions.Add(New DocumentRevision(Me, dr))
                Next
            End If

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub
#End Region

#Region "Update"
    ''' <summary>
    ''' Writes only the identity columns, PointId and DocumentId, plus the JupiterId and JupiterGuid
    ''' links, leaving all other columns as they are.
    ''' </summary>
    Public Sub UpdateRowKeys()
        Try
            DataRow("PointId") = nulv(PointId, Guid.Empty)
            DataRow("DocumentId") = nulv(DocumentId, Guid.Empty)

            DataRow("JupiterId") = nulv(JupiterId, -999)
            DataRow("JupiterGuid") = nulv(JupiterGuid, Guid.Empty)

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Mirrors Load column for column with the same default values; DocumentActive is written
    ''' directly because a Boolean property always holds a value.
    ''' </summary>
    Public Sub UpdateRow()
        Try
            DataRow("PointId") = nulv(PointId, Guid.Empty)
            DataRow("DocumentId") = nulv(DocumentId, Guid.Empty)
            DataRow("DocumentType") = nulv(DocumentType, "")
            DataRow("Document") = nulv(Document, "")
            DataRow("Client") = nulv(Client, "")
            DataRow("Description") = nulv(Description, "")
            DataRow("Archive") = nulv(Archive, "")
            DataRow("DocumentFile") = nulv(DocumentFile, "")
            DataRow("Page") = nulv(Page, -999)
            DataRow("Pages") = nulv(Pages, -999)
            DataRow("Image") = nulv(Image, "")
            DataRow("Memo") = nulv(Memo, "")
            DataRow("ExecutedBy") = nulv(ExecutedBy, "")
            DataRow("ExecutedDate") = nulv(ExecutedDate, #1/1/1900#)
            DataRow("CheckedBy") = nulv(CheckedBy, "")
            DataRow("CheckedDate") = nulv(CheckedDate, #1/1/1900#)
            DataRow("ApprovedBy") = nulv(ApprovedBy, "")
            DataRow("ApprovedDate") = nulv(ApprovedDate, #1/1/1900#)
            DataRow("Projection") = nulv(Projection, -999)
            DataRow("X") = nulv(X, -999)
            DataRow("Y") = nulv(Y, -999)
            DataRow("Latitude") = nulv(Latitude, -999)
            DataRow("Longitude") = nulv(Longitude, -999)
            DataRow("DocumentActive") = DocumentActive
            DataRow("JupiterId") = nulv(JupiterId, -999)
            DataRow("JupiterGuid") = nulv(JupiterGuid, Guid.Empty)
            DataRow("FRef") = nulv(FRef, -999)
            DataRow("FRefCom") = nulv(FRefCom, "")
            DataRow("FRefJob") = nulv(FRefJob, "")
            DataRow("FRefBor") = nulv(FRefBor, "")
            DataRow("DataSourceId") = nulv(DataSourceId, Guid.Empty)
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub


    ''' <summary>
    ''' Has no Try block, unlike the other methods, so errors from UpdateRow's caught failures are
    ''' shown but errors from the dataset save reach the caller. It saves the entire PointDataSet,
    ''' not only this row.
    ''' </summary>
    Public Sub Save()
        UpdateRow()
        Project.PointDataSet.Save(Nothing, Nothing)
    End Sub


    ''' <summary>
    ''' ADO.NET removes a newly added row at once and marks an existing row as deleted until the
    ''' dataset is saved; the DocumentItems and DocumentRevisions lists are left untouched.
    ''' </summary>
    Public Sub Delete()
        Try
            DataRow.Delete()
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub
#End Region

#Region "Predicates"

    ''' <summary>
    ''' Because of Option Compare Text, ("report", "a1") matches a document with type "Report" and
    ''' document "A1". And evaluates both comparisons even when the first fails.
    ''' </summary>
    Public Shared Function FindByDocument(DocumentType As String, Document As String) As Predicate(Of Document)
        Return Function(Document2 As Document) DocumentType = Document2.DocumentType And Document = Document2.Document
    End Function


    ''' <summary>
    ''' Also requires DocumentFile to match, compared without regard to case, so two entries for the
    ''' same document with different files can be told apart.
    ''' </summary>
    Public Shared Function FindByDocument(DocumentType As String, Document As String, DocumentFile As String) As Predicate(Of Document)
        Return Function(Document2 As Document) DocumentType = Document2.DocumentType And Document = Document2.Document _
                                               And DocumentFile = Document2.DocumentFile
    End Function

#End Region

    ''' <summary>
    ''' The borehole report and its file (the document file's content, when it is there) for the
    ''' BBoring web service. A positive JupiterId is the report's file id there.
    ''' </summary>
    Public Sub SaveToJupiter(ByVal Report As JupiterUtilities2.BBoringProd20.boreholeGeotechReportStruktur,
                             ByVal ReportFile As JupiterUtilities2.BBoringProd20.boreholeGeotechReportCreateStruktur, ByVal JupiterId As Integer)
        ' The JupiterId parameter shadows the property of the same name. A value of 0 or less,
        ' such as the -999 default, leaves fileId and fileIdSpecified unchanged.
        Try
            Report.dguNr = Point.PublicNo
            If JupiterId > 0 Then
                Report.fileId = JupiterId
                Report.fileIdSpecified = True
            End If
            ReportFile.dgunr = Point.PublicNo
            ' The file is read only when a path is set and exists on disk; otherwise the report
            ' bytes keep whatever ReportFile already held.
            If DocumentFile <> "" AndAlso IO.File.Exists(DocumentFile) Then ReportFile.report = IO.File.ReadAllBytes(DocumentFile)
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

End Class
