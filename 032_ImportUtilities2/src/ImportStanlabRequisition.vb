' Queries a GraphQL requisition service with a bearer token and turns the reply into two linked
' DataTables in DSet. All the work runs in the constructor, in this order: it builds the query
' text, posts it, deserializes the JSON into the nested classes at the end of the class, flattens
' each requisition into a "Requisition" row with its packages as "Packages" rows, and then drops
' duplicate rows that share a laboratory test reference. Callers construct the object, then read
' DSet and check ErrMessage. Option Compare Text makes the string comparisons with = and <> in
' this file ignore case.
Option Compare Text

Imports Utilities
Imports SystemUtilities2
Imports MetadataUtilities2
Imports LogUtilities
Imports DBUtilities
Imports SQLUtilities
Imports System.Text
Imports System.Net
Imports System.Environment
Imports System.ServiceModel
Imports System.Web.Services
Imports System.Xml.Serialization
Imports System.CodeDom.Compiler
Imports System.ComponentModel
Imports System.Net.Http
Imports Newtonsoft.Json
Imports Microsoft.VisualBasic.FileIO


Public Class ImportStanlabRequisition

    ''' <summary>
    ''' Holds the result: a "Requisition" table and a child "Packages" table joined on
    ''' RequisitionId. It stays an empty DataSet with no tables if the constructor leaves before the
    ''' response is parsed.
    ''' </summary>
    Public DSet As DataSet
    Public Filename As String

    ''' <summary>
    ''' Set once from the constructor argument and sent as the bearer token.
    ''' </summary>
    Public MPAccessToken As String

    ''' <summary>
    ''' LastDate must be text that CDate can parse in the current culture, because it is parsed for
    ''' each requisition that has a lab test. SampleIds, when given, is pasted verbatim between the
    ''' brackets of a GraphQL list argument, so it must already hold quoted, comma-separated id
    ''' literals. Endpoint is likewise pasted inside quotes.
    ''' </summary>
    Public Sub New(MPAccessToken As String, LastDate As String, Optional SampleIds As String = "", Optional Endpoint As String = "geogis-rh", Optional ByRef ErrMessage As String = "")
        DSet = New DataSet
        Me.MPAccessToken = MPAccessToken
        Dim S As String = ""
        Try

            ' With no token the constructor ends before any request, leaving DSet with no tables
            ' and setting ErrMessage.
            If MPAccessToken = "" Then
                ErrMessage = "No login found"
                Exit Sub
            End If

            Dim HttpClient = New HttpClient()
            HttpClient.DefaultRequestHeaders.Authorization = New Headers.AuthenticationHeaderValue("Bearer", MPAccessToken)

            Dim Query As String = ""

            ' Both branches request the same fields and differ only in the arguments line. A
            ' change to the selection must be made in both, and in the receiving classes below.
            If SampleIds = "" Then
                ' The from argument is always three months before the current moment, cut to
                ' midnight with a fixed T00:00:00 suffix. LastDate does not enter the query.
                ' DateAdd clamps the day, so running on the 31st when the month three back has 30
                ' days gives the 30th.
                Query = Query & "query" & vbCrLf
                Query = Query & "{" & vbCrLf
                'Dates are e.g. 2023-01-01T12:40:15
                Query = Query & "  requisitions(from:""" & DateAdd(DateInterval.Month, -3, Now).ToString("yyyy-MM-dd") & "T00:00:00"", reportingEndpoint:""" & Endpoint & """)" & vbCrLf

                Query = Query & "  {" & vbCrLf
                Query = Query & "    reportingEndpoint {endpoint}," & vbCrLf
                Query = Query & "    requisitionId," & vbCrLf
                Query = Query & "		sample {sampleId}," & vbCrLf
                Query = Query & "		laboratoryTestReference," & vbCrLf
                Query = Query & "    billingAccount {description, name, reference}," & vbCrLf
                Query = Query & "    alternativeDeliveryTerm {reference, description}," & vbCrLf
                Query = Query & "		ordered," & vbCrLf
                Query = Query & "		orderLineReference," & vbCrLf
                Query = Query & "		orderReference," & vbCrLf
                Query = Query & "    confirmed," & vbCrLf
                Query = Query & "		sampleRegistered," & vbCrLf
                Query = Query & "    deleted {time, user {company, id, name}}," & vbCrLf
                Query = Query & "    contact {email, name, phone}," & vbCrLf
                Query = Query & "    remarks," & vbCrLf
                Query = Query & "		packages {name, reference, analysesCount}," & vbCrLf
                Query = Query & "    laboratoryTest {finished, remarks, reported}," & vbCrLf
                Query = Query & "  }" & vbCrLf
                Query = Query & "}" & vbCrLf
            Else

                Query = Query & "query" & vbCrLf
                Query = Query & "{" & vbCrLf
                ' The id list replaces the date window. No from argument is sent, so the LastDate
                ' check below is the only date restriction on this path.
                Query = Query & "  requisitions(reportingEndpoint:""" & Endpoint & """, sampleIds:[" & SampleIds & "])" & vbCrLf

                Query = Query & "  {" & vbCrLf
                Query = Query & "    reportingEndpoint {endpoint}," & vbCrLf
                Query = Query & "    requisitionId," & vbCrLf
                Query = Query & "		sample {sampleId}," & vbCrLf
                Query = Query & "		laboratoryTestReference," & vbCrLf
                Query = Query & "    billingAccount {description, name, reference}," & vbCrLf
                Query = Query & "    alternativeDeliveryTerm {reference, description}," & vbCrLf
                Query = Query & "		ordered," & vbCrLf
                Query = Query & "		orderLineReference," & vbCrLf
                Query = Query & "		orderReference," & vbCrLf
                Query = Query & "    confirmed," & vbCrLf
                Query = Query & "		sampleRegistered," & vbCrLf
                Query = Query & "    deleted {time, user {company, id, name}}," & vbCrLf
                Query = Query & "    contact {email, name, phone}," & vbCrLf
                Query = Query & "    remarks," & vbCrLf
                Query = Query & "		packages {name, reference, analysesCount}," & vbCrLf
                Query = Query & "    laboratoryTest {finished, remarks, reported}," & vbCrLf
                Query = Query & "  }" & vbCrLf
                Query = Query & "}" & vbCrLf
            End If

            ' The query text is sent as the raw body with the GraphQL media type, not wrapped in a
            ' JSON object.
            Dim content = New StringContent(Query, Encoding.UTF8, "application/graphql")

            ' Clearing CharSet drops the charset parameter that StringContent adds, so the
            ' Content-Type header carries only the media type.
            content.Headers.ContentType.CharSet = ""

            Dim URL = "https://stanlab-api.miljoeportal.dk/v2/graphql"
            Dim method = New HttpMethod("POST")

            ' send a request asynchronously continue when complete
            Dim request = New HttpRequestMessage(method, URL) With {
                  .Content = content
                }
            ' .Result blocks the calling thread until the reply arrives.
            Dim Response = HttpClient.SendAsync(request).Result

            ' A non-success status shows a message box and leaves the constructor with DSet still
            ' holding no tables; ErrMessage is not set on this path.
            If Not Response.IsSuccessStatusCode Then
                MsgBox("Http Request ended with error: " & Response.StatusCode.ToString)
                MPAccessToken = ""
                Exit Sub
            End If

            S = Response.Content.ReadAsStringAsync().Result

            ' Newtonsoft matches JSON members to the nested classes by name, ignoring case. The
            ' expected shape is an object whose data member holds the requisitions array.
            Dim StanlabData = JsonConvert.DeserializeObject(Of StanlabData)(S)

            ' One row per kept requisition. Optional values get a Boolean flag plus a Date column
            ' where the source has a date, and absent values stay DBNull.
            Dim DTRequisition As New DataTable("Requisition")

            DTRequisition.Columns.Add("SampleId", GetType(System.Guid))
            DTRequisition.Columns.Add("RequisitionId", GetType(System.Guid))
            DTRequisition.Columns.Add("LaboratoryTestReference", GetType(String))
            DTRequisition.Columns.Add("BillingDescription", GetType(String))
            DTRequisition.Columns.Add("BillingName", GetType(String))
            DTRequisition.Columns.Add("BillingReference", GetType(String))
            DTRequisition.Columns.Add("AlternativeDeliveryReference", GetType(String))
            DTRequisition.Columns.Add("AlternativeDeliveryDescription", GetType(String))
            DTRequisition.Columns.Add("Ordered", GetType(Boolean))
            DTRequisition.Columns.Add("OrderedDate", GetType(Date))
            DTRequisition.Columns.Add("OrderLineReference", GetType(String))
            DTRequisition.Columns.Add("OrderReference", GetType(String))
            DTRequisition.Columns.Add("Packages", GetType(String))
            DTRequisition.Columns.Add("Confirmed", GetType(Boolean))
            DTRequisition.Columns.Add("ConfirmedDate", GetType(Date))
            DTRequisition.Columns.Add("Registered", GetType(Boolean))
            DTRequisition.Columns.Add("RegisteredDate", GetType(Date))
            DTRequisition.Columns.Add("Finished", GetType(Boolean))
            DTRequisition.Columns.Add("FinishedDate", GetType(Date))
            DTRequisition.Columns.Add("Reported", GetType(Boolean))
            DTRequisition.Columns.Add("ReportedDate", GetType(Date))

            DTRequisition.Columns.Add("Deleted", GetType(Boolean))
            DTRequisition.Columns.Add("DeletedDate", GetType(Date))
            DTRequisition.Columns.Add("DeletedCompany", GetType(String))
            DTRequisition.Columns.Add("DeletedName", GetType(String))
            DTRequisition.Columns.Add("DeletedUserId", GetType(String))

            DTRequisition.Columns.Add("ContactName", GetType(String))
            DTRequisition.Columns.Add("ContactEMail", GetType(String))
            DTRequisition.Columns.Add("ContactPhone", GetType(String))

            DTRequisition.Columns.Add("LabRemarks", GetType(String))
            DTRequisition.Columns.Add("Remarks", GetType(String))
            ' The column is named InValid here, but the code below reads and writes it as
            ' "Invalid". Column lookup by name ignores case when only one column matches, so both
            ' names reach this column.
            DTRequisition.Columns.Add("InValid", GetType(Boolean))

            ' One row per package, repeating the requisition's sample id and lab reference so the
            ' rows can be read without following the relation.
            Dim DTPackages As New DataTable("Packages")
            DTPackages.Columns.Add("SampleId", GetType(System.Guid))
            DTPackages.Columns.Add("RequisitionId", GetType(System.Guid))
            DTPackages.Columns.Add("LaboratoryTestReference", GetType(String))
            DTPackages.Columns.Add("Reference", GetType(String))
            DTPackages.Columns.Add("Name", GetType(String))
            DTPackages.Columns.Add("AnalysisCount", GetType(Integer))

            DSet.Tables.Add(DTRequisition)
            DSet.Tables.Add(DTPackages)
            ' Adding the relation with its default constraints makes RequisitionId unique in the
            ' requisition table and requires each package row's RequisitionId to exist there. A
            ' repeated requisition id therefore raises an exception that lands in the catch block.
            ' Removing a requisition row also cascades to its package rows.
            DSet.Relations.Add(New DataRelation("Packages", DTRequisition.Columns("RequisitionId"), DTPackages.Columns("RequisitionId")))

            ' An exception anywhere in this loop stops processing, and the rows added so far stay
            ' in DSet.
            For Each Requisition As Requisition In StanlabData.data.requisitions
                ' Requisitions whose lab test was reported before LastDate are skipped;
                ' requisitions with no lab test object are kept. For example, with LastDate at
                ' midnight on some day, a test reported the evening before is dropped and one
                ' reported that midnight is kept.
                If Not IsNothing(Requisition.laboratoryTest) Then
                    If Requisition.laboratoryTest.reported < CDate(LastDate) Then
                        Continue For
                    End If
                End If

                Dim DRRequisition As DataRow = DTRequisition.NewRow

                DRRequisition("SampleId") = Requisition.sample.sampleId
                DRRequisition("RequisitionId") = Requisition.requisitionId
                DRRequisition("LaboratoryTestReference") = Requisition.laboratoryTestReference

                If Not IsNothing(Requisition.ordered) Then
                    DRRequisition("Ordered") = True
                    DRRequisition("OrderedDate") = Requisition.ordered
                Else
                    DRRequisition("Ordered") = False
                End If

                If Not IsNothing(Requisition.orderLineReference) Then
                    DRRequisition("OrderLineReference") = Requisition.orderLineReference
                End If

                If Not IsNothing(Requisition.orderReference) Then
                    DRRequisition("OrderReference") = Requisition.orderReference
                End If

                ' confirmed and sampleRegistered are nullable dates, so a missing value gives a
                ' False flag and leaves the date column DBNull.
                If Not IsNothing(Requisition.confirmed) Then
                    DRRequisition("Confirmed") = True
                    DRRequisition("ConfirmedDate") = Requisition.confirmed
                Else
                    DRRequisition("Confirmed") = False
                End If

                If Not IsNothing(Requisition.sampleRegistered) Then
                    DRRequisition("Registered") = True
                    DRRequisition("RegisteredDate") = Requisition.sampleRegistered
                Else
                    DRRequisition("Registered") = False
                End If

                If Not IsNothing(Requisition.billingAccount) Then
                    If Not IsNothing(Requisition.billingAccount.description) Then
                        DRRequisition("BillingDescription") = Requisition.billingAccount.description
                    End If

                    If Not IsNothing(Requisition.billingAccount.name) Then
                        DRRequisition("BillingName") = Requisition.billingAccount.name
                    End If

                    If Not IsNothing(Requisition.billingAccount.reference) Then
                        DRRequisition("BillingReference") = Requisition.billingAccount.reference

                    End If
                End If

                If Not IsNothing(Requisition.alternativeDeliveryTerm) Then
                    If Not IsNothing(Requisition.alternativeDeliveryTerm.description) Then
                        DRRequisition("AlternativeDeliveryDescription") = Requisition.alternativeDeliveryTerm.description
                    End If

                    If Not IsNothing(Requisition.alternativeDeliveryTerm.reference) Then
                        DRRequisition("AlternativeDeliveryReference") = Requisition.alternativeDeliveryTerm.reference

                    End If
                End If

                ' Without a lab test, Finished and Reported are both False and their date columns
                ' stay DBNull. The duplicate check below reads that as neither finished nor
                ' reported.
                If Not IsNothing(Requisition.laboratoryTest) Then
                    If Not IsNothing(Requisition.laboratoryTest.finished) Then
                        DRRequisition("Finished") = True
                        DRRequisition("FinishedDate") = Requisition.laboratoryTest.finished
                    Else
                        DRRequisition("Finished") = False
                    End If

                    If Not IsNothing(Requisition.laboratoryTest.reported) Then
                        DRRequisition("Reported") = True
                        DRRequisition("ReportedDate") = Requisition.laboratoryTest.reported
                    Else
                        DRRequisition("Reported") = False
                    End If

                    If Not IsNothing(Requisition.laboratoryTest.remarks) Then
                        DRRequisition("Remarks") = Requisition.laboratoryTest.remarks

                    End If
                Else
                    DRRequisition("Finished") = False
                    DRRequisition("Reported") = False

                End If

                ' The Deleted column is written only when the deleted object is present; otherwise
                ' it stays DBNull rather than False.
                If Not IsNothing(Requisition.deleted) Then
                    If Not IsNothing(Requisition.deleted.time) Then
                        DRRequisition("Deleted") = True
                        DRRequisition("DeletedDate") = Requisition.deleted.time
                    Else
                        DRRequisition("Deleted") = False
                    End If
                    If Not IsNothing(Requisition.deleted.user) Then
                        If Not IsNothing(Requisition.deleted.user.company) Then
                            DRRequisition("DeletedCompany") = Requisition.deleted.user.company
                        End If
                        If Not IsNothing(Requisition.deleted.user.name) Then
                            DRRequisition("DeletedName") = Requisition.deleted.user.name
                        End If
                        If Not IsNothing(Requisition.deleted.user.id) Then
                            DRRequisition("DeletedUserId") = Requisition.deleted.user.id
                        End If
                    End If

                End If

                If Not IsNothing(Requisition.contact) Then
                    If Not IsNothing(Requisition.contact.name) Then
                        DRRequisition("ContactName") = Requisition.contact.name
                    End If
                    If Not IsNothing(Requisition.contact.email) Then
                        DRRequisition("ContactEMail") = Requisition.contact.email
                    End If
                    If Not IsNothing(Requisition.contact.phone) Then
                        DRRequisition("ContactPhone") = Requisition.contact.phone
                    End If
                End If

                ' The requisition's own remarks go to LabRemarks, while the lab test's remarks
                ' above go to Remarks.
                If Not IsNothing(Requisition.remarks) Then
                    DRRequisition("LabRemarks") = Requisition.remarks
                End If

                ' The row is added before its packages so that the foreign key on RequisitionId
                ' finds a parent when each package row is added.
                DTRequisition.Rows.Add(DRRequisition)

                ' Packages builds a comma-separated list of package references. The row's Packages
                ' column is rewritten on every pass, so it ends up holding the full list, e.g. "A,
                ' B" for references A then B. With no packages, the list stays empty and the
                ' column stays DBNull.
                Dim Packages As String = ""
                For Each Package As Package In Requisition.packages

                    Dim DRPackage As DataRow = DTPackages.NewRow

                    DRPackage("SampleId") = Requisition.sample.sampleId
                    DRPackage("RequisitionId") = Requisition.requisitionId
                    DRPackage("LaboratoryTestReference") = Requisition.laboratoryTestReference
                    DRPackage("Reference") = Package.reference
                    DRPackage("Name") = Package.name
                    DRPackage("AnalysisCount") = Package.analysesCount

                    If Packages = "" Then
                        Packages = Package.reference
                    Else
                        Packages = Packages & ", " & Package.reference
                    End If

                    DRRequisition("Packages") = Packages

                    ' A package row is skipped only while the running list is exactly "11.90". For
                    ' example, references "11.90" then "X" skip the first package row and add the
                    ' second. The requisition is kept because the list becomes "11.90, X".
                    If Packages <> "11.90" Then
                        DTPackages.Rows.Add(DRPackage)
                    End If
                Next

                ' A requisition whose only package reference is "11.90" is removed again after its
                ' row was added.
                If Packages = "11.90" Then
                    DTRequisition.Rows.Remove(DRRequisition)
                End If

            Next

            ' This pass marks duplicates that share a LaboratoryTestReference. In sorted order
            ' each row is compared with the row before it. The one lacking a FinishedDate that the
            ' other has is marked invalid, and ReportedDate decides only when both agree on
            ' FinishedDate. Example: A unfinished and B finished marks A; both finished, with A
            ' reported and B not, marks B. Rows that match on both dates stay unmarked.
            Dim LastDR As DataRow = Nothing
            Dim DR As DataRow = Nothing

            ' Select returns a sorted snapshot array, so setting flags does not disturb the
            ' iteration. A row's flag is reset only when it becomes the current row, so a mark
            ' later set on LastDR is not cleared. Only neighbours are compared: three rows with
            ' one reference are judged first against second, then second against third.
            For Each DR In DTRequisition.Select("", "LaboratoryTestReference")
                DR("Invalid") = False
                If Not IsNothing(LastDR) Then
                    If LastDR("LaboratoryTestReference") = DR("LaboratoryTestReference") Then
                        If IsDBNull(LastDR("FinishedDate")) AndAlso Not IsDBNull(DR("FinishedDate")) Then
                            LastDR("Invalid") = True
                        ElseIf Not IsDBNull(LastDR("FinishedDate")) AndAlso IsDBNull(DR("FinishedDate")) Then
                            DR("Invalid") = True
                        ElseIf IsDBNull(LastDR("ReportedDate")) AndAlso Not IsDBNull(DR("ReportedDate")) Then
                            LastDR("Invalid") = True
                        ElseIf Not IsDBNull(LastDR("ReportedDate")) AndAlso IsDBNull(DR("ReportedDate")) Then
                            DR("Invalid") = True
                        End If
                    End If
                End If
                LastDR = DR
            Next

' Removing a row from Rows while enumerating it breaks the enumerator, so the scan restarts from
' the first row after each removal. It ends once a full pass finds no Invalid row. Every row's
' flag was set in the pass above, so CBool never sees DBNull.
Try_Again:
            For Each DR In DTRequisition.Rows
                If CBool(DR("Invalid")) Then
                    DTRequisition.Rows.Remove(DR)
                    GoTo Try_Again
                End If

            Next


        Catch ex As Exception
            ' Any failure, including an unparsable LastDate or an unexpected response shape, ends
            ' here with the full exception text in ErrMessage. Tables and rows created before the
            ' failure remain in DSet.
            ErrMessage = ex.ToString
        End Try

    End Sub

    ''' <summary>
    ''' The classes below are deserialization targets whose property names match the fields the
    ''' query requests. reportingEndpoint is received but not copied into either table.
    ''' </summary>
    Public Class ReportingEndpoint
        Public Property endpoint As String
    End Class

    Public Class Sample
        Public Property sampleId As String
    End Class

    Public Class Contact
        Public Property name As String
        Public Property email As String
        Public Property phone As String
    End Class

    Public Class User
        Public Property company As String
        Public Property id As String
        Public Property name As String
    End Class

    Public Class Deleted
        Public Property time As Date
        Public Property user As User
    End Class

    ''' <summary>
    ''' analysesCount is copied into the AnalysisCount column of the package table.
    ''' </summary>
    Public Class Package
        Public Property name As String
        Public Property reference As String
        Public Property analysesCount As Integer
    End Class

    Public Class LaboratoryTest
        Public Property finished As Date
        Public Property remarks As String
        Public Property reported As Date
    End Class

    Public Class BillingAccount
        Public Property description As String
        Public Property name As String
        Public Property reference As String
    End Class

    Public Class AlternativeDeliveryTerm
        Public Property description As String
        Public Property reference As String
    End Class

    ''' <summary>
    ''' One element of the requisitions array. Only confirmed and sampleRegistered are declared
    ''' nullable, so only they deserialize to Nothing when the reply leaves them empty.
    ''' </summary>
    Public Class Requisition
        Public Property reportingEndpoint As ReportingEndpoint
        Public Property requisitionId As String
        Public Property sample As Sample
        Public Property laboratoryTestReference As String
        Public Property billingAccount As BillingAccount
        Public Property alternativeDeliveryTerm As AlternativeDeliveryTerm
        Public Property ordered As Date
        Public Property orderLineReference As String
        Public Property orderReference As String
        Public Property confirmed As Date?
        Public Property sampleRegistered As Date?
        Public Property deleted As Deleted
        Public Property contact As Contact
        Public Property remarks As String
        Public Property packages As Package()
        Public Property laboratoryTest As LaboratoryTest
    End Class

    ''' <summary>
    ''' Mirrors the data member of the GraphQL reply; a null requisitions array makes the
    ''' constructor's loop throw into the catch block.
    ''' </summary>
    Public Class Data
        Public Property requisitions As Requisition()
    End Class

    ''' <summary>
    ''' The root of the reply, holding the top-level data member.
    ''' </summary>
    Public Class StanlabData
        Public Property data As Data
    End Class
End Class
