' Wraps one sample site held by a remote boring web service: it loads the site by id, creates or
' updates it, and switches between a production and a test endpoint according to UseTestServices.
' The constructor puts the credentials into shared DMP state. Load and Save create the matching
' DMP service client on first use and reuse it afterwards. Content is always held in the
' production types, and on the test path two reflection-based converters copy it to and from the
' test types by property name. Failures are reported by a False return, usually with text in
' ErrMessage. Option Compare Text makes the converters' name comparisons and Select Case
' case-insensitive.
Option Compare Text

Imports System.Xml.XPath
Imports System.Xml.Serialization
Imports System.Reflection

Public Class SampleSite

    Public SampleSiteId As Integer
    ''' <summary>
    ''' Starts as an empty production structure; Load replaces it and Save sends it.
    ''' </summary>
    Public SampleSiteContent As New BBoringProd20.sampleSiteContentStruktur()
    ''' <summary>
    ''' Set True only after a successful Load. Load sets it False on its failure paths, but not when
    ''' the id is invalid or the client cannot be created.
    ''' </summary>
    Public Exist As Boolean
    Public UseTestServices As Boolean
    Public SoilSamples As New List(Of SoilSample)
    Public WaterSamples As New List(Of WaterSample)
    Public AirSamples As New List(Of AirSample)
    ''' <summary>
    ''' Set True by Load when the service reports a nonzero result code or the test conversion
    ''' fails; nothing in this class sets it back to False.
    ''' </summary>
    Public HasError As Boolean = False

    Public Sub New()
    End Sub

    ''' <summary>
    ''' Stores the credentials in shared DMP fields, so they apply to every SampleSite and to any
    ''' client DMP creates later. A client that was already cached is not rebuilt here.
    ''' </summary>
    Public Sub New(SampleSiteId As Integer, Username As String, Password As String, UseTest As Boolean)
        Try
            Dim ErrMessage As String = ""
            DMP.Username = Username
            DMP.Password = Password
            Me.SampleSiteId = SampleSiteId
            UseTestServices = UseTest
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Reads the site with SampleSiteId from the selected service into SampleSiteContent. An id of
    ''' zero or below returns False at once and leaves ErrMessage untouched.
    ''' </summary>
    Public Function Load(ByRef ErrMessage As String) As Boolean
        Try
            If SampleSiteId <= 0 Then Return False
            If UseTestServices = True Then
                ' The client is built once and cached in DMP. If creation fails, ErrMessage holds
                ' whatever DMP reported.
                If DMP.BBServiceTest Is Nothing Then
                    DMP.BBServiceTest = DMP.GetBBoringServiceTest20(DMP.Username, DMP.Password, ErrMessage)
                    If DMP.BBServiceTest Is Nothing Then Return False
                End If
                Dim Request As New BBoringTest20.sampleSiteReadStruktur
                Request.sampleSiteId = SampleSiteId
                Dim Response1 As New BBoringTest20.SampleSiteReadResponse1
                Response1 = DMP.BBServiceTest.SampleSiteRead(New BBoringTest20.SampleSiteReadRequest(Request))
                ' A resultCode of 0 is the only success value; any other code copies resultDetail
                ' into ErrMessage.
                If Response1.[return].receiptStruktur.resultCode <> 0 Then
                    ErrMessage = Response1.[return].receiptStruktur.resultDetail
                    HasError = True
                    Exist = False
                    Return False
                End If
                ' The test response is converted to the production type so that SampleSiteContent
                ' keeps one type whichever endpoint is used.
                If ConvertSampleSiteContentTestToProd(Response1.[return].sampleSiteContentStruktur, SampleSiteContent, ErrMessage) = False Then
                    HasError = True
                    Exist = False
                    Return False
                End If
            Else
                If DMP.BBServiceProd Is Nothing Then
                    DMP.BBServiceProd = DMP.GetBBoringServiceProd20(DMP.Username, DMP.Password, ErrMessage)
                    If DMP.BBServiceProd Is Nothing Then Return False
                End If
                Dim Request As New BBoringProd20.sampleSiteReadStruktur
                Request.sampleSiteId = SampleSiteId
                Dim Response1 As New BBoringProd20.SampleSiteReadResponse1
                Response1 = DMP.BBServiceProd.SampleSiteRead(New BBoringProd20.SampleSiteReadRequest(Request))
                ' Unlike the test branch, the content is taken before the result code is checked,
                ' so after a failed read SampleSiteContent holds whatever the response carried.
                SampleSiteContent = Response1.[return].sampleSiteContentStruktur
                If Response1.[return].receiptStruktur.resultCode <> 0 Then
                    ErrMessage = Response1.[return].receiptStruktur.resultDetail
                    HasError = True
                    Exist = False
                    Return False
                End If
            End If
            Exist = True
            Return True
        Catch ex As Exception
            ' ex.ToString includes the stack trace; the converters report only ex.Message.
            ErrMessage = ex.ToString
            Exist = False
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Creates the site when SampleSiteId is 0 and updates it otherwise, so a negative id also
    ''' takes the update path. On create, the id issued by the service is written back to
    ''' SampleSiteId and to the content along with its Specified flag, so a later Save updates
    ''' instead of creating again.
    ''' </summary>
    Public Function Save(ByRef ErrMessage As String) As Boolean
        Try
            If UseTestServices = True Then
                If DMP.BBServiceTest Is Nothing Then
                    DMP.BBServiceTest = DMP.GetBBoringServiceTest20(DMP.Username, DMP.Password, ErrMessage)
                    If DMP.BBServiceTest Is Nothing Then Return False
                End If
                ' The test path sends a converted copy, so the new id from a create is recorded on
                ' SampleSiteContent, not on the copy.
                Dim SampleSiteContentTest As BBoringTest20.sampleSiteContentStruktur = Nothing
                ' If the conversion fails, nothing is sent and ErrMessage already holds the
                ' converter's message.
                If ConvertSampleSiteContentProdToTest(SampleSiteContent, SampleSiteContentTest, ErrMessage) = False Then Return False

                If SampleSiteId = 0 Then
                    Dim Request As New BBoringTest20.sampleSiteCreateStruktur
                    Request.sampleSiteContentStruktur = SampleSiteContentTest
                    Dim Response1 As BBoringTest20.SampleSiteCreateResponse1 = DMP.BBServiceTest.SampleSiteCreate(New BBoringTest20.SampleSiteCreateRequest(Request))
                    If Response1.[return].receiptStruktur.resultCode = 0 Then
                        SampleSiteId = Response1.[return].sampleSiteReadStruktur.sampleSiteId
                        SampleSiteContent.sampleSiteId = SampleSiteId
                        SampleSiteContent.sampleSiteIdSpecified = True
                    Else
                        ErrMessage = Response1.[return].receiptStruktur.resultDetail
                        Return False
                    End If

                Else
                    Dim Request As New BBoringTest20.sampleSiteUpdateStruktur
                    Request.sampleSiteContentStruktur = SampleSiteContentTest
                    ' Localities are left out of every update request, on both endpoints.
                    Request.sampleSiteContentStruktur.localities = Nothing
                    Dim Response1 As BBoringTest20.SampleSiteUpdateResponse1 = DMP.BBServiceTest.SampleSiteUpdate(New BBoringTest20.SampleSiteUpdateRequest(Request))
                    If Response1.[return].receiptStruktur.resultCode <> 0 Then
                        ErrMessage = Response1.[return].receiptStruktur.resultDetail
                        Return False
                    End If
                End If

            Else
                If DMP.BBServiceProd Is Nothing Then
                    DMP.BBServiceProd = DMP.GetBBoringServiceProd20(DMP.Username, DMP.Password, ErrMessage)
                    If DMP.BBServiceProd Is Nothing Then Return False
                End If
                If SampleSiteId = 0 Then
                    Dim Request As New BBoringProd20.sampleSiteCreateStruktur
                    Request.sampleSiteContentStruktur = SampleSiteContent
                    Dim Response1 As BBoringProd20.SampleSiteCreateResponse1 = DMP.BBServiceProd.SampleSiteCreate(New BBoringProd20.SampleSiteCreateRequest(Request))
                    If Response1.[return].receiptStruktur.resultCode = 0 Then
                        SampleSiteId = Response1.[return].sampleSiteReadStruktur.sampleSiteId
                        SampleSiteContent.sampleSiteId = SampleSiteId
                        SampleSiteContent.sampleSiteIdSpecified = True
                    Else
                        ErrMessage = Response1.[return].receiptStruktur.resultDetail
                        Return False
                    End If

                Else
                    Dim Request As New BBoringProd20.sampleSiteUpdateStruktur
                    Request.sampleSiteContentStruktur = SampleSiteContent
                    Request.sampleSiteContentStruktur.localities = Nothing
                    Dim Response1 As BBoringProd20.SampleSiteUpdateResponse1 = DMP.BBServiceProd.SampleSiteUpdate(New BBoringProd20.SampleSiteUpdateRequest(Request))
                    If Response1.[return].receiptStruktur.resultCode = 0 Then
                        Return True
                    Else
                        ErrMessage = Response1.[return].receiptStruktur.resultDetail
                        Return False
                    End If
                End If
            End If
            ' Reached after a successful test create or update, or a successful production create.
            Return True
        Catch ex As Exception
            ErrMessage = ex.ToString
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Creates a fixed site on the test service with hard-coded owner, datum, municipality and UTM
    ''' coordinates, and keeps only the new id; SampleSiteContent is left unchanged. When
    ''' UseTestServices is False it does nothing and returns True.
    ''' </summary>
    Public Function CreateTESTSampleSite(ByRef ErrMessage As String) As Boolean
        Try
            If UseTestServices = True Then
                If DMP.BBServiceTest Is Nothing Then
                    DMP.BBServiceTest = DMP.GetBBoringServiceTest20(DMP.Username, DMP.Password, ErrMessage)
                    If DMP.BBServiceTest Is Nothing Then Return False
                End If
                Dim RequestSampleSite As New BBoringTest20.sampleSiteContentStruktur
                RequestSampleSite.dataOwner = "KO"
                RequestSampleSite.datum = "EUREF89"
                RequestSampleSite.municipalityNo2007 = 791
                RequestSampleSite.utmZone = 32
                RequestSampleSite.XUtm = 522458
                RequestSampleSite.YUtm = 6260502
                Dim Request As New BBoringTest20.sampleSiteCreateStruktur
                Request.sampleSiteContentStruktur = RequestSampleSite
                Dim Response1 As BBoringTest20.SampleSiteCreateResponse1 = DMP.BBServiceTest.SampleSiteCreate(New BBoringTest20.SampleSiteCreateRequest(Request))
                If Response1.[return].receiptStruktur.resultCode = 0 Then
                    SampleSiteId = Response1.[return].sampleSiteReadStruktur.sampleSiteId
                    Return True
                Else
                    ErrMessage = Response1.[return].receiptStruktur.resultDetail
                    Return False
                End If
            End If
            Return True
        Catch ex As Exception
            ' Uses ex.Message, unlike Load and Save.
            ErrMessage = ex.Message
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Builds a new production structure and copies into it each source property whose name matches
    ''' a writable target property, skipping source values that are Nothing. Non-nullable value-type
    ''' properties box to a non-Nothing object, so numbers and their Specified flags are always
    ''' copied, including zeros and False.
    ''' </summary>
    Public Function ConvertSampleSiteContentTestToProd(ByVal FromStructure As BBoringTest20.sampleSiteContentStruktur, ByRef ToStructure As BBoringProd20.sampleSiteContentStruktur, ByRef ErrMessage As String) As Boolean
        Try
            Dim RequestSampleSiteContent As New BBoringProd20.sampleSiteContentStruktur
            Dim newProp As Type = RequestSampleSiteContent.GetType()
            Dim newArrayProp() As PropertyInfo = newProp.GetProperties()
            Dim oldProp As Type = FromStructure.GetType()
            Dim oldArrayProp() As PropertyInfo = oldProp.GetProperties()

            ' For each target property the loop scans all source properties; with 40 on each side
            ' that is up to 40 × 40 = 1600 name checks.
            For Each newStructPropClass As PropertyInfo In newArrayProp
                For Each oldStructPropClass As PropertyInfo In oldArrayProp
                    ' Because of Option Compare Text, two names that differ only in case still
                    ' pair up.
                    If newStructPropClass.Name = oldStructPropClass.Name AndAlso oldStructPropClass.GetValue(FromStructure, Nothing) IsNot Nothing AndAlso newStructPropClass.CanWrite Then
                        ' Only the array named localities is copied, and it is passed as the same
                        ' array object. Any other array that is not Nothing aborts the whole
                        ' conversion and puts its name in ErrMessage.
                        If oldStructPropClass.PropertyType.IsArray Then
                            Select Case oldStructPropClass.Name
                                Case "localities"
                                    newStructPropClass.SetValue(RequestSampleSiteContent, oldStructPropClass.GetValue(FromStructure, Nothing), Nothing)
                                Case Else
                                    ErrMessage = "Ugyldigt array i sampleSiteContentStruktur: " & newStructPropClass.Name
                                    Return False
                            End Select
                        Else
                            ' SetValue throws if the source value cannot be assigned to the target
                            ' property's type, and the Catch turns that into a False return.
                            newStructPropClass.SetValue(RequestSampleSiteContent, oldStructPropClass.GetValue(FromStructure, Nothing), Nothing)
                        End If
                        ' Stops at the first source property that matches.
                        Exit For
                    End If
                Next
            Next
            ' ToStructure is assigned only on success, so after a failure the caller's variable,
            ' such as SampleSiteContent in Load, keeps its previous value.
            ToStructure = RequestSampleSiteContent
            Return True
        Catch ex As Exception
            ErrMessage = ex.Message
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Mirror of ConvertSampleSiteContentTestToProd with the types swapped; a change to the copy
    ''' rules has to be made in both.
    ''' </summary>
    Public Function ConvertSampleSiteContentProdToTest(ByVal FromStructure As BBoringProd20.sampleSiteContentStruktur, ByRef ToStructure As BBoringTest20.sampleSiteContentStruktur, ByRef ErrMessage As String) As Boolean
        Try
            Dim RequestSampleSiteContent As New BBoringTest20.sampleSiteContentStruktur
            Dim newProp As Type = RequestSampleSiteContent.GetType()
            Dim newArrayProp() As PropertyInfo = newProp.GetProperties()
            Dim oldProp As Type = FromStructure.GetType()
            Dim oldArrayProp() As PropertyInfo = oldProp.GetProperties()

            For Each newStructPropClass As PropertyInfo In newArrayProp
                For Each oldStructPropClass As PropertyInfo In oldArrayProp
                    If newStructPropClass.Name = oldStructPropClass.Name AndAlso oldStructPropClass.GetValue(FromStructure, Nothing) IsNot Nothing AndAlso newStructPropClass.CanWrite Then
                        If oldStructPropClass.PropertyType.IsArray Then
                            Select Case oldStructPropClass.Name
                                Case "localities"
                                    newStructPropClass.SetValue(RequestSampleSiteContent, oldStructPropClass.GetValue(FromStructure, Nothing), Nothing)
                                Case Else
                                    ErrMessage = "Ugyldigt array i sampleSiteContentStruktur: " & newStructPropClass.Name
                                    Return False
                            End Select
                        Else
                            newStructPropClass.SetValue(RequestSampleSiteContent, oldStructPropClass.GetValue(FromStructure, Nothing), Nothing)
                        End If
                        Exit For
                    End If
                Next
            Next
            ' The caller receives a new test structure; FromStructure itself is not replaced.
            ToStructure = RequestSampleSiteContent
            Return True
        Catch ex As Exception
            ErrMessage = ex.Message
            Return False
        End Try
    End Function

End Class
