' Holds one analysis request for a sample as typed fields mirrored from a row of the point data
' set's AnalysisRequestsDataTab. A request is built either around an existing row, which Load
' copies into the fields, or around a new row that the second constructor fills with fresh ids,
' writes back through UpdateRow and then adds to the table. Property setters change only the
' fields, so edits reach the row only when UpdateRow is called afterwards. Delete acts on the row
' itself, and FindByGroupId supplies a predicate for picking the requests of one group out of a
' list. Every method catches its own exceptions and shows them in a message box instead of passing
' them to the caller.
Imports System.Data.SqlClient
Imports PointUtilities.ReportUtilities
Imports Samples
Imports Utilities
Imports ReportSupport
Imports PointUtilities.PointObjects.WorldParameters
Imports ReportUtilities
Imports Dictionaries
Imports Primavera
Imports Samples.PlanningObjects
Imports DBUtilities
Imports SystemUtilities
Imports System.Drawing
Imports System.Security.Cryptography
Imports PointUtilities.PointObjects

Public Class AnalysisRequest
    Inherits PointObject

    ''' <summary>
    ''' Backing fields are public as well as wrapped by the properties below, so code may write them
    ''' directly; either way the underlying DataRow stays unchanged until UpdateRow copies them into
    ''' it.
    ''' </summary>
    Public _SampleId As Guid
    Public _RequestId As Guid
    Public _Laboratory As String
    Public _LaboratoryPerson As String
    Public _GroupId As Guid
    Public _GroupReference As String
    Public _PlannedId As Guid
    Public _RequestDate As Date
    Public _Request As String
    Public _RequestUserId As Guid
    Public _RequestPerson As String
    Public _Reference As String
    Public _ContactName As String
    Public _ContactEMail As String
    Public _ContactPhone As String
    Public _BillingName As String
    Public _BillingEAN As String
    Public _BillingDescription As String
    ''' <summary>
    ''' Load sets this to -999 when its column is null, and UpdateRow passes -999 as its fallback
    ''' too.
    ''' </summary>
    Public _AlternativeDeliveryReference As Integer
    Public _AlternativeDeliveryDescription As String
    ''' <summary>
    ''' Each status flag is paired with a date; Load gives null dates 1/1/1900, and the flags are
    ''' written back to the row as plain Booleans with no fallback.
    ''' </summary>
    Public _Registered As Boolean
    Public _RegisteredDate As Date
    Public _Finished As Boolean
    Public _FinishedDate As Date
    Public _Reported As Boolean
    Public _ReportedDate As Date
    Public _Deleted As Boolean
    Public _DeleteUserId As Guid
    Public _DeletedDate As Date
    Public _Approved As Boolean
    Public _ApprovedUserId As Guid
    Public _ApprovedDate As Date
    Public _Company As String
    Public _Initials As String
    Public _Appendix As String
    Public _LabRemarks As String
    Public _Remarks As String
    ''' <summary>
    ''' Loaded as 0 when the column is null, but UpdateRow passes -999 as its fallback when writing
    ''' it.
    ''' </summary>
    Public _Status As Integer

    ''' <summary>
    ''' Owning sample; the second constructor goes through its Point.PointDataSet to reach the
    ''' requests table and takes SampleId from it. AnalysisGroup is assigned only by the second
    ''' constructor, not by the one that wraps an existing row.
    ''' </summary>
    Public AnalysisSample As AnalysisSample
    Public AnalysisGroup As AnalysisGroup

    ''' <summary>
    ''' The properties are plain pass-throughs to the public fields above, with no validation and no
    ''' change notification.
    ''' </summary>
    Public Property SampleId As Guid
        Get
            Return _SampleId
        End Get
        Set(value As Guid)
            _SampleId = value
        End Set
    End Property

    Public Property RequestId As Guid
        Get
            Return _RequestId
        End Get
        Set(value As Guid)
            _RequestId = value
        End Set
    End Property

    Public Property Laboratory As String
        Get
            Return _Laboratory
        End Get
        Set(value As String)
            _Laboratory = value
        End Set
    End Property

    Public Property LaboratoryPerson As String
        Get
            Return _LaboratoryPerson
        End Get
        Set(value As String)
            _LaboratoryPerson = value
        End Set
    End Property

    Public Property GroupId As Guid
        Get
            Return _GroupId
        End Get
        Set(value As Guid)
            _GroupId = value
        End Set
    End Property

    Public Property GroupReference As String
        Get
            Return _GroupReference
        End Get
        Set(value As String)
            _GroupReference = value
        End Set
    End Property

    Public Property PlannedId As Guid
        Get
            Return _PlannedId
        End Get
        Set(value As Guid)
            _PlannedId = value
        End Set
    End Property

    Public Property RequestDate As Date
        Get
            Return _RequestDate
        End Get
        Set(value As Date)
            _RequestDate = value
        End Set
    End Property

    Public Property Request As String
        Get
            Return _Request
        End Get
        Set(value As String)
            _Request = value
        End Set
    End Property

    Public Property RequestUserId As Guid
        Get
            Return _RequestUserId
        End Get
        Set(value As Guid)
            _RequestUserId = value
        End Set
    End Property

    Public Property RequestPerson As String
        Get
            Return _RequestPerson
        End Get
        Set(value As String)
            _RequestPerson = value
        End Set
    End Property

    Public Property Reference As String
        Get
            Return _Reference
        End Get
        Set(value As String)
            _Reference = value
        End Set
    End Property

    Public Property ContactName As String
        Get
            Return _ContactName
        End Get
        Set(value As String)
            _ContactName = value
        End Set
    End Property

    Public Property ContactEMail As String
        Get
            Return _ContactEMail
        End Get
        Set(value As String)
            _ContactEMail = value
        End Set
    End Property

    Public Property ContactPhone As String
        Get
            Return _ContactPhone
        End Get
        Set(value As String)
            _ContactPhone = value
        End Set
    End Property

    Public Property BillingName As String
        Get
            Return _BillingName
        End Get
        Set(value As String)
            _BillingName = value
        End Set
    End Property

    Public Property BillingEAN As String
        Get
            Return _BillingEAN
        End Get
        Set(value As String)
            _BillingEAN = value
        End Set
    End Property

    Public Property BillingDescription As String
        Get
            Return _BillingDescription
        End Get
        Set(value As String)
            _BillingDescription = value
        End Set
    End Property

    Public Property AlternativeDeliveryReference As Integer
        Get
            Return _AlternativeDeliveryReference
        End Get
        Set(value As Integer)
            _AlternativeDeliveryReference = value
        End Set
    End Property

    Public Property AlternativeDeliveryDescription As String
        Get
            Return _AlternativeDeliveryDescription
        End Get
        Set(value As String)
            _AlternativeDeliveryDescription = value
        End Set
    End Property

    Public Property Registered As Boolean
        Get
            Return _Registered
        End Get
        Set(value As Boolean)
            _Registered = value
        End Set
    End Property

    Public Property RegisteredDate As Date
        Get
            Return _RegisteredDate
        End Get
        Set(value As Date)
            _RegisteredDate = value
        End Set
    End Property

    Public Property Finished As Boolean
        Get
            Return _Finished
        End Get
        Set(value As Boolean)
            _Finished = value
        End Set
    End Property

    Public Property FinishedDate As Date
        Get
            Return _FinishedDate
        End Get
        Set(value As Date)
            _FinishedDate = value
        End Set
    End Property

    Public Property Reported As Boolean
        Get
            Return _Reported
        End Get
        Set(value As Boolean)
            _Reported = value
        End Set
    End Property

    Public Property ReportedDate As Date
        Get
            Return _ReportedDate
        End Get
        Set(value As Date)
            _ReportedDate = value
        End Set
    End Property

    Public Property Deleted As Boolean
        Get
            Return _Deleted
        End Get
        Set(value As Boolean)
            _Deleted = value
        End Set
    End Property

    Public Property DeleteUserId As Guid
        Get
            Return _DeleteUserId
        End Get
        Set(value As Guid)
            _DeleteUserId = value
        End Set
    End Property

    Public Property DeletedDate As Date
        Get
            Return _DeletedDate
        End Get
        Set(value As Date)
            _DeletedDate = value
        End Set
    End Property

    Public Property Approved As Boolean
        Get
            Return _Approved
        End Get
        Set(value As Boolean)
            _Approved = value
        End Set
    End Property

    Public Property ApprovedUserId As Guid
        Get
            Return _ApprovedUserId
        End Get
        Set(value As Guid)
            _ApprovedUserId = value
        End Set
    End Property

    Public Property ApprovedDate As Date
        Get
            Return _ApprovedDate
        End Get
        Set(value As Date)
            _ApprovedDate = value
        End Set
    End Property

    Public Property Company As String
        Get
            Return _Company
        End Get
        Set(value As String)
            _Company = value
        End Set
    End Property

    Public Property Initials As String
        Get
            Return _Initials
        End Get
        Set(value As String)
            _Initials = value
        End Set
    End Property

    Public Property Appendix As String
        Get
            Return _Appendix
        End Get
        Set(value As String)
            _Appendix = value
        End Set
    End Property

    Public Property LabRemarks As String
        Get
            Return _LabRemarks
        End Get
        Set(value As String)
            _LabRemarks = value
        End Set
    End Property

    Public Property Remarks As String
        Get
            Return _Remarks
        End Get
        Set(value As String)
            _Remarks = value
        End Set
    End Property

    Public Property Status As Integer
        Get
            Return _Status
        End Get
        Set(value As Integer)
            _Status = value
        End Set
    End Property

    ''' <summary>
    ''' Wraps a row that already exists and copies its columns into the fields; the row itself is
    ''' neither modified nor added to any table here.
    ''' </summary>
    Public Sub New(ByVal AnalysisSample As AnalysisSample, ByVal DataRow As DataRow)
        Try
            Me.AnalysisSample = AnalysisSample
            Me.DataRow = DataRow
            ' Me.DataRow must be set before Load, because Load reads almost every column through
            ' Me.DataRow rather than through its parameter.
            Load(DataRow)
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Creates a new request for the given sample and group: a fresh row from the sample's requests
    ''' table, filled with the sample's SampleId, the group's GroupId and a new RequestId. Both
    ''' arguments must be non-null and reach a loaded data set; otherwise the exception is shown and
    ''' the row is not added.
    ''' </summary>
    Public Sub New(ByVal AnalysisSample As AnalysisSample, ByVal AnalysisGroup As AnalysisGroup)
        Try
            Me.AnalysisSample = AnalysisSample
            Me.AnalysisGroup = AnalysisGroup
            ' NewRow gives a detached row with the table's columns and their default values; it is
            ' not yet part of the table.
            Me.DataRow = Me.AnalysisSample.Point.PointDataSet.AnalysisRequestsDataTab.NewRow
            ' Loading the blank row first sets every field to its fallback, for example Guid.Empty
            ' ids and 1/1/1900 dates for null columns, before the ids are overwritten below.
            Load(DataRow)

            SampleId = Me.AnalysisSample.SampleId
            GroupId = Me.AnalysisGroup.GroupId
            ' A new Guid per request, so two requests for the same sample and group still get
            ' distinct RequestIds.
            RequestId = Guid.NewGuid
            ' The fields are written into the row before Rows.Add, so the row enters the table
            ' already carrying its ids rather than the blank values from NewRow.
            UpdateRow()
            Me.AnalysisSample.Point.PointDataSet.AnalysisRequestsDataTab.Rows.Add(DataRow)
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Calls DataRow.Delete: a row added but not yet accepted is removed from the table at once,
    ''' while a loaded row is only marked as deleted until changes are accepted. It does not set the
    ''' Deleted flag or DeletedDate fields.
    ''' </summary>
    Public Sub Delete()
        Try
            DataRow.Delete()
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Copies each column into its field through Strings.nz, passing a fallback per type:
    ''' Guid.Empty for ids, an empty string for text, 1/1/1900 for dates, False for flags, -999 for
    ''' the delivery reference and 0 for Status. Every column named here must exist in the table;
    ''' the first missing one raises an exception that is shown, leaving that field and all later
    ''' ones as they were.
    ''' </summary>
    Private Sub Load(ByVal DataRow As DataRow)
        Dim Dummy As String = ""
        Try
            SampleId = Strings.nz(Me.DataRow("SampleId"), Guid.Empty)
            RequestId = Strings.nz(Me.DataRow("RequestId"), Guid.Empty)
            Laboratory = Strings.nz(Me.DataRow("Laboratory"), "")
            LaboratoryPerson = Strings.nz(Me.DataRow("LaboratoryPerson"), "")
            GroupId = Strings.nz(Me.DataRow("GroupId"), Guid.Empty)
            GroupReference = Strings.nz(Me.DataRow("GroupReference"), "")
            PlannedId = Strings.nz(Me.DataRow("PlannedId"), Guid.Empty)
            RequestDate = Strings.nz(Me.DataRow("RequestDate"), #1/1/1900#)
            Request = Strings.nz(Me.DataRow("Request"), "")
            RequestUserId = Strings.nz(Me.DataRow("RequestUserId"), Guid.Empty)
            RequestPerson = Strings.nz(Me.DataRow("RequestPerson"), "")
            Reference = Strings.nz(Me.DataRow("Reference"), "")
            ContactName = Strings.nz(Me.DataRow("ContactName"), "")
            ContactEMail = Strings.nz(Me.DataRow("ContactEMail"), "")
            ContactPhone = Strings.nz(Me.DataRow("ContactPhone"), "")
            BillingName = Strings.nz(Me.DataRow("BillingName"), "")
            BillingEAN = Strings.nz(Me.DataRow("BillingEAN"), "")
            BillingDescription = Strings.nz(Me.DataRow("BillingDescription"), "")
            AlternativeDeliveryReference = Strings.nz(Me.DataRow("AlternativeDeliveryReference"), -999)
            AlternativeDeliveryDescription = Strings.nz(Me.DataRow("AlternativeDeliveryDescription"), "")
            Registered = Strings.nz(Me.DataRow("Registered"), False)
            RegisteredDate = Strings.nz(Me.DataRow("RegisteredDate"), #1/1/1900#)
            ' Finished alone reads the parameter rather than Me.DataRow; both constructors pass
            ' the row already stored in Me.DataRow, so the result is the same.
            Finished = Strings.nz(DataRow("Finished"), False)
            FinishedDate = Strings.nz(Me.DataRow("FinishedDate"), #1/1/1900#)
            Reported = Strings.nz(Me.DataRow("Reported"), False)
            ReportedDate = Strings.nz(Me.DataRow("ReportedDate"), #1/1/1900#)
            Deleted = Strings.nz(Me.DataRow("Deleted"), False)
            DeleteUserId = Strings.nz(Me.DataRow("DeleteUserId"), Guid.Empty)
            DeletedDate = Strings.nz(Me.DataRow("DeletedDate"), #1/1/1900#)
            Approved = Strings.nz(Me.DataRow("Approved"), False)
            ApprovedUserId = Strings.nz(Me.DataRow("ApprovedUserId"), Guid.Empty)
            ApprovedDate = Strings.nz(Me.DataRow("ApprovedDate"), #1/1/1900#)
            Me.Company = Strings.nz(Me.DataRow("Company"), "")
            Initials = Strings.nz(Me.DataRow("Initials"), "")
            Appendix = Strings.nz(Me.DataRow("Appendix"), "")
            LabRemarks = Strings.nz(Me.DataRow("LabRemarks"), "")
            Remarks = Strings.nz(Me.DataRow("Remarks"), "")
            Status = Strings.nz(Me.DataRow("Status"), 0)
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Writes every field back into DataRow through Strings.nulv, with the same fallbacks Load uses
    ''' except for Status. Call it after changing properties, since setters never touch the row; the
    ''' column list must stay in step with Load and with the table's schema.
    ''' </summary>
    Public Sub UpdateRow()
        Dim Dummy As String = ""
        Try
            DataRow("SampleId") = Strings.nulv(SampleId, Guid.Empty)
            DataRow("RequestId") = Strings.nulv(RequestId, Guid.Empty)
            DataRow("Laboratory") = Strings.nulv(Laboratory, "")
            DataRow("LaboratoryPerson") = Strings.nulv(LaboratoryPerson, "")
            DataRow("GroupId") = Strings.nulv(GroupId, Guid.Empty)
            DataRow("GroupReference") = Strings.nulv(GroupReference, "")
            DataRow("PlannedId") = Strings.nulv(PlannedId, Guid.Empty)
            DataRow("RequestDate") = Strings.nulv(RequestDate, #1/1/1900#)
            DataRow("Request") = Strings.nulv(Request, "")
            DataRow("RequestUserId") = Strings.nulv(RequestUserId, Guid.Empty)
            DataRow("RequestPerson") = Strings.nulv(RequestPerson, "")
            DataRow("Reference") = Strings.nulv(Reference, "")
            DataRow("ContactName") = Strings.nulv(ContactName, "")
            DataRow("ContactEMail") = Strings.nulv(ContactEMail, "")
            DataRow("ContactPhone") = Strings.nulv(ContactPhone, "")
            DataRow("BillingName") = Strings.nulv(BillingName, "")
            DataRow("BillingEAN") = Strings.nulv(BillingEAN, "")
            DataRow("BillingDescription") = Strings.nulv(BillingDescription, "")
            DataRow("AlternativeDeliveryReference") = Strings.nulv(AlternativeDeliveryReference, -999)
            DataRow("AlternativeDeliveryDescription") = Strings.nulv(AlternativeDeliveryDescription, "")
            ' Boolean flags are assigned directly, with no fallback, since a Boolean field always
            ' holds True or False.
            DataRow("Registered") = Registered
            DataRow("RegisteredDate") = Strings.nulv(RegisteredDate, #1/1/1900#)
            DataRow("Finished") = Finished
            DataRow("FinishedDate") = Strings.nulv(FinishedDate, #1/1/1900#)
            DataRow("Reported") = Reported
            DataRow("ReportedDate") = Strings.nulv(ReportedDate, #1/1/1900#)
            DataRow("Deleted") = Deleted
            DataRow("DeleteUserId") = Strings.nulv(DeleteUserId, Guid.Empty)
            DataRow("DeletedDate") = Strings.nulv(DeletedDate, #1/1/1900#)
            DataRow("Approved") = Approved
            DataRow("ApprovedUserId") = Strings.nulv(ApprovedUserId, Guid.Empty)
            DataRow("ApprovedDate") = Strings.nulv(ApprovedDate, #1/1/1900#)
            DataRow("Company") = Strings.nulv(Company, "")
            DataRow("Initials") = Strings.nulv(Initials, "")
            DataRow("Appendix") = Strings.nulv(Appendix, "")
            DataRow("LabRemarks") = Strings.nulv(LabRemarks, "")
            DataRow("Remarks") = Strings.nulv(Remarks, "")
            ' Status is the one column whose write fallback, -999, differs from its read fallback
            ' of 0.
            DataRow("Status") = Strings.nulv(Status, -999)
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Returns a predicate for List(Of AnalysisRequest).Find or FindAll that matches requests whose
    ''' GroupId equals the given one; for example FindAll(FindByGroupId(g)) keeps every request of
    ''' group g. The GroupId argument is captured by the lambda, so the predicate keeps comparing
    ''' against the value passed in after this call returns.
    ''' </summary>
    Public Shared Function FindByGroupId(ByVal GroupId As Guid) As Predicate(Of AnalysisRequest)
        ' Guid comparison is by value, and a request loaded from a row with a null GroupId holds
        ' Guid.Empty, so FindByGroupId(Guid.Empty) matches those requests.
        Return Function(AnalysisRequest2 As AnalysisRequest) (GroupId = AnalysisRequest2.GroupId)
    End Function
End Class
