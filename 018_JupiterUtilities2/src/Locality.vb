' Wraps one locality record held by a remote SOAP service, which has parallel test and production
' endpoints; UseTestServices picks the endpoint. The credentials and both service clients are
' shared members of DMP. Each method builds the client it needs on first use and then reuses it,
' also across instances. LocalityContent always holds the production contract type, so on the test
' endpoint LoadContent and Save pass it through the reflection-based converters at the end of the
' class. The usual order is constructor, optional IsAlive, then LoadContent or Save, then the
' document and delete calls, which rely on LocalityId already being set. Failures return False and
' put the service's resultDetail or the exception text in ErrMessage. Text comparison mode makes
' every string equality here case-insensitive, including the property-name matching in the
' converters.
Option Compare Text

Imports System.ServiceModel

Public Class Locality
    ''' <summary>
    ''' Numeric id. LoadContent and LoadDocuments use it directly, and the delete and
    ''' document-create calls send it. Save decides create or update from LocalityContent.localityId
    ''' instead, and writes the new id back here after a create.
    ''' </summary>
    Public LocalityId As Integer
    ''' <summary>
    ''' GUID identity, sent as its string form. LoadContent uses it when LocalityId is zero or less,
    ''' and CreateLocality uses it as localityIdSYS.
    ''' </summary>
    Public LocalityIdSYS As Guid
    ''' <summary>
    ''' Always the production type, whichever endpoint is used. LoadContent replaces it on success,
    ''' and Save reads it and, after a create, stores the new id in it.
    ''' </summary>
    Public LocalityContent As New JupiterUtilities2.BBoringProd20.localityContentStruktur
    ''' <summary>
    ''' Test-type document array. LoadDocuments fills it in the order of the listed ids, and
    ''' SaveDocuments walks it when creating documents.
    ''' </summary>
    Public Documents As JupiterUtilities2.BBoringTest20.localityGeotechDocStruktur()
    ''' <summary>
    ''' Used only on Save's update path, where it replaces whatever borholeNos the content carried.
    ''' </summary>
    Public BoreholeNosAdded() As String
    ''' <summary>
    ''' Nullable integers, sent as sampleSiteIds only on Save's update path in place of the
    ''' content's own list.
    ''' </summary>
    Public SampleSiteIdsAdded() As Integer?
    Public PlantIdsAdded() As Integer
    Public Exist As Boolean
    ''' <summary>
    ''' Chooses between the BBServiceTest and BBServiceProd clients in every method, so one instance
    ''' never mixes endpoints.
    ''' </summary>
    Public UseTestServices As Boolean
    ''' <summary>
    ''' Leaves the DMP credentials as they are, so lazy client creation uses whatever credentials
    ''' were set earlier.
    ''' </summary>
    Public Sub New()
    End Sub
    ''' <summary>
    ''' Writes the credentials into shared DMP members, so they apply to every Locality. A client
    ''' that already exists is kept, because the methods build one only when it is Nothing, so new
    ''' credentials do not reach it.
    ''' </summary>
    Public Sub New(ByVal LocalityId As Integer, LocalityIdSYS As Guid, ByVal Username As String, ByVal Password As String, ByVal UseTest As Boolean)
        Try
            Dim ErrMessage As String = ""
            JupiterUtilities2.DMP.Username = Username
            JupiterUtilities2.DMP.Password = Password

            Me.LocalityId = LocalityId
            Me.LocalityIdSYS = Guid.Empty
            Me.LocalityIdSYS = LocalityIdSYS
            UseTestServices = UseTest
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Pings the selected endpoint. Result code 0 means alive; any other code returns False with
    ''' the service's resultDetail.
    ''' </summary>
    Public Function IsAlive(ByRef ErrMessage As String) As Boolean
        Try
            If UseTestServices Then
                ' Client creation is lazy and shared. The first call on this endpoint from any
                ' instance builds the client, and later calls reuse it. If the factory returns
                ' Nothing the method returns False at once, with ErrMessage as the factory left
                ' it, since it is passed by reference.
                If JupiterUtilities2.DMP.BBServiceTest Is Nothing Then
                    JupiterUtilities2.DMP.BBServiceTest = JupiterUtilities2.DMP.GetBBoringServiceTest20(JupiterUtilities2.DMP.Username, JupiterUtilities2.DMP.Password, ErrMessage)
                    If JupiterUtilities2.DMP.BBServiceTest Is Nothing Then
                        Return False
                    End If
                End If
                Dim IsAliveRequest As New JupiterUtilities2.BBoringTest20.isAliveRequest
                Dim IsAliveResponse As New JupiterUtilities2.BBoringTest20.isAliveResponse
                IsAliveResponse = JupiterUtilities2.DMP.BBServiceTest.isAlive(IsAliveRequest)
                ' Zero is the only success code; every service call in this class is checked
                ' against 0.
                If IsAliveResponse.return.resultCode = 0 Then
                    Return True
                Else
                    ErrMessage = IsAliveResponse.return.resultDetail
                    Return False
                End If

            Else
                If JupiterUtilities2.DMP.BBServiceProd Is Nothing Then
                    JupiterUtilities2.DMP.BBServiceProd = JupiterUtilities2.DMP.GetBBoringServiceProd20(JupiterUtilities2.DMP.Username, JupiterUtilities2.DMP.Password, ErrMessage)
                    If JupiterUtilities2.DMP.BBServiceProd Is Nothing Then
                        Return False
                    End If
                End If
                Dim IsAliveRequest As New JupiterUtilities2.BBoringProd20.isAliveRequest
                Dim IsAliveResponse As New JupiterUtilities2.BBoringProd20.isAliveResponse
                IsAliveResponse = JupiterUtilities2.DMP.BBServiceProd.isAlive(IsAliveRequest)
                If IsAliveResponse.return.resultCode = 0 Then
                    Return True
                Else
                    ErrMessage = IsAliveResponse.return.resultDetail
                    Return False
                End If
            End If
        Catch ex As Exception
            ' Only the message text is kept here, unlike the ex.ToString used by the load, save
            ' and delete methods.
            ErrMessage = ex.Message
            Return False
        End Try

    End Function
    ''' <summary>
    ''' Reads one locality from the service into LocalityContent. On any failure LocalityContent
    ''' keeps its previous value, because it is assigned only after a zero result code and a
    ''' successful conversion.
    ''' </summary>
    Public Function LoadContent(ByRef ErrMessage As String) As Boolean
        Try
            If LocalityId <= 0 AndAlso LocalityIdSYS.ToString = "" Then
                Return False
            End If
            If UseTestServices Then
                If JupiterUtilities2.DMP.BBServiceTest Is Nothing Then
                    JupiterUtilities2.DMP.BBServiceTest = JupiterUtilities2.DMP.GetBBoringServiceTest20(JupiterUtilities2.DMP.Username, JupiterUtilities2.DMP.Password, ErrMessage)
                    If JupiterUtilities2.DMP.BBServiceTest Is Nothing Then
                        Return False
                    End If
                End If
                Dim LocalityReadStruktur As New JupiterUtilities2.BBoringTest20.localityReadStruktur
                ' Example: LocalityId 42 sends localityId 42 with localityIdSpecified True. The
                ' Specified flag is what makes the generated XML serializer include the integer at
                ' all. LocalityId 0 sends only localityIdSys, the Guid's string form.
                If LocalityId > 0 Then
                    LocalityReadStruktur.localityId = LocalityId
                    LocalityReadStruktur.localityIdSpecified = True
                Else
                    LocalityReadStruktur.localityIdSys = LocalityIdSYS.ToString
                End If

                Dim LocalityReadRequest As New JupiterUtilities2.BBoringTest20.LocalityReadRequest(LocalityReadStruktur)
                Dim LocalityReadResponse As New JupiterUtilities2.BBoringTest20.LocalityReadResponse1
                LocalityReadResponse = JupiterUtilities2.DMP.BBServiceTest.LocalityRead(LocalityReadRequest)
                ' A nonzero code stops here, before LocalityContent is touched.
                If LocalityReadResponse.return.receiptStruktur.resultCode <> 0 Then
                    ErrMessage = LocalityReadResponse.return.receiptStruktur.resultDetail
                    Return False
                End If

                ' The test response type cannot be assigned to the production field, so it is
                ' copied property by property. The converter assigns LocalityContent only after a
                ' full successful copy.
                If Not ConvertLocalityContentTestToProd(LocalityReadResponse.return.locality, LocalityContent, ErrMessage) Then
                    Return False
                End If

            Else
                If JupiterUtilities2.DMP.BBServiceProd Is Nothing Then
                    JupiterUtilities2.DMP.BBServiceProd = JupiterUtilities2.DMP.GetBBoringServiceProd20(JupiterUtilities2.DMP.Username, JupiterUtilities2.DMP.Password, ErrMessage)
                    If JupiterUtilities2.DMP.BBServiceProd Is Nothing Then
                        Return False
                    End If
                End If
                Dim LocalityReadStruktur As New JupiterUtilities2.BBoringProd20.localityReadStruktur
                If LocalityId > 0 Then
                    LocalityReadStruktur.localityId = LocalityId
                    LocalityReadStruktur.localityIdSpecified = True
                Else
                    LocalityReadStruktur.localityIdSys = LocalityIdSYS.ToString
                End If
                Dim LocalityReadRequest As New JupiterUtilities2.BBoringProd20.LocalityReadRequest(LocalityReadStruktur)
                Dim LocalityReadResponse As New JupiterUtilities2.BBoringProd20.LocalityReadResponse1
                LocalityReadResponse = JupiterUtilities2.DMP.BBServiceProd.LocalityRead(LocalityReadRequest)
                If LocalityReadResponse.return.receiptStruktur.resultCode <> 0 Then
                    ErrMessage = LocalityReadResponse.return.receiptStruktur.resultDetail
                    Return False
                End If
                ' On the production endpoint the response type matches the field, so it is
                ' assigned directly.
                LocalityContent = LocalityReadResponse.return.locality
            End If

            Return True

        Catch ex As Exception
            ' ex.ToString includes the exception type and stack trace, not just the message.
            ErrMessage = ex.ToString
            Return False
        End Try
    End Function
    ''' <summary>
    ''' Fetches the list of document ids for the locality, then reads each document in turn into
    ''' Documents. The lookup is by numeric id only, so with LocalityId zero or less nothing is
    ''' fetched and Documents keeps its value.
    ''' </summary>
    Public Function LoadDocuments(ByRef ErrMessage As String) As Boolean
        Try
            If LocalityId <= 0 AndAlso LocalityIdSYS.ToString = "" Then
                Return False
            End If
            If UseTestServices Then
                If JupiterUtilities2.DMP.BBServiceTest Is Nothing Then
                    JupiterUtilities2.DMP.BBServiceTest = JupiterUtilities2.DMP.GetBBoringServiceTest20(JupiterUtilities2.DMP.Username, JupiterUtilities2.DMP.Password, ErrMessage)
                    If JupiterUtilities2.DMP.BBServiceTest Is Nothing Then
                        Return False
                    End If
                End If
                If LocalityId > 0 Then
                    Dim i As Integer

                    Dim LocalityGeotechDocListStruktur As New JupiterUtilities2.BBoringTest20.localityGeotechDocListStruktur
                    LocalityGeotechDocListStruktur.localityId = LocalityId
                    Dim LocalityGeotechDocListResponse As New JupiterUtilities2.BBoringTest20.LocalityGeotechDocListResponse1
                    LocalityGeotechDocListResponse = JupiterUtilities2.DMP.BBServiceTest.LocalityGeotechDocList(New JupiterUtilities2.BBoringTest20.LocalityGeotechDocListRequest(LocalityGeotechDocListStruktur))
                    If LocalityGeotechDocListResponse.return.receiptStruktur.resultCode <> 0 Then
                        ErrMessage = LocalityGeotechDocListResponse.return.receiptStruktur.resultDetail
                        Return False
                    End If
                    ' A Nothing id list leaves Documents as it was. Otherwise Documents is resized
                    ' to exactly the number of ids, for example three ids give indexes 0 to 2.
                    ' ReDim without Preserve discards any earlier contents.
                    If Not IsNothing(LocalityGeotechDocListResponse.return.documentId) Then
                        ReDim Documents(LocalityGeotechDocListResponse.return.documentId.Length - 1)
                        For i = 0 To LocalityGeotechDocListResponse.return.documentId.Length - 1
                            Dim LocalityGeotechDocReadStruktur As New JupiterUtilities2.BBoringTest20.localityGeotechDocReadStruktur
                            ' The ids are nullable. Value throws on a null entry, and the Catch
                            ' turns that into False with the exception text.
                            LocalityGeotechDocReadStruktur.documentId = LocalityGeotechDocListResponse.return.documentId(i).Value
                            Dim LocalityGeotechDocReadResponse As New JupiterUtilities2.BBoringTest20.LocalityGeotechDocReadResponse1
                            LocalityGeotechDocReadResponse = JupiterUtilities2.DMP.BBServiceTest.LocalityGeotechDocRead(New JupiterUtilities2.BBoringTest20.LocalityGeotechDocReadRequest(LocalityGeotechDocReadStruktur))
                            ' A failed read returns at once. Documents is left with the earlier
                            ' entries filled and the remaining slots Nothing.
                            If LocalityGeotechDocReadResponse.return.receiptStruktur.resultCode <> 0 Then
                                ErrMessage = LocalityGeotechDocReadResponse.return.receiptStruktur.resultDetail
                                Return False
                            End If
                            Documents(i) = LocalityGeotechDocReadResponse.return.boreholeGeotechDocStruktur
                        Next
                    End If
                End If
            Else
                If JupiterUtilities2.DMP.BBServiceProd Is Nothing Then
                    JupiterUtilities2.DMP.BBServiceProd = JupiterUtilities2.DMP.GetBBoringServiceProd20(JupiterUtilities2.DMP.Username, JupiterUtilities2.DMP.Password, ErrMessage)
                    If JupiterUtilities2.DMP.BBServiceProd Is Nothing Then
                        Return False
                    End If
                End If

            End If
            Return True
        Catch ex As Exception
            ErrMessage = ex.ToString
            Return False
        End Try
    End Function
    ''' <summary>
    ''' Creates the locality when LocalityContent.localityId is zero or less, otherwise updates it.
    ''' After a successful create the new id is written to LocalityId and LocalityContent, so a
    ''' second Save on the same instance takes the update path.
    ''' </summary>
    Public Function Save(ByRef ErrMessage As String) As Boolean
        Try
            ' When a numeric id is present, the GUID id is cleared before sending, so an existing
            ' locality is identified by localityId alone. A new locality with id 0 keeps its
            ' localityIdSYS.
            If Not LocalityContent.localityIdSYS Is Nothing Then
                If LocalityContent.localityId > 0 Then
                    LocalityContent.localityIdSYS = Nothing
                End If
            End If
            If UseTestServices Then
                If JupiterUtilities2.DMP.BBServiceTest Is Nothing Then
                    JupiterUtilities2.DMP.BBServiceTest = JupiterUtilities2.DMP.GetBBoringServiceTest20(JupiterUtilities2.DMP.Username, JupiterUtilities2.DMP.Password, ErrMessage)
                    If JupiterUtilities2.DMP.BBServiceTest Is Nothing Then
                        Return False
                    End If
                End If
                Dim LocalityContentTest As JupiterUtilities2.BBoringTest20.localityContentStruktur = Nothing
                ' The converted copy is what gets sent; LocalityContent itself stays in the
                ' production type.
                If Not ConvertLocalityContentProdToTest(LocalityContent, LocalityContentTest, ErrMessage) Then
                    Return False
                End If
                If LocalityContent.localityId <= 0 Then
                    Dim LocalityCreateStruktur As New JupiterUtilities2.BBoringTest20.localityCreateStruktur
                    LocalityCreateStruktur.localityContentStruktur = LocalityContentTest
                    Dim LocalityCreateResponse As JupiterUtilities2.BBoringTest20.LocalityCreateResponse1 = JupiterUtilities2.DMP.BBServiceTest.LocalityCreate(New JupiterUtilities2.BBoringTest20.LocalityCreateRequest(LocalityCreateStruktur))
                    If LocalityCreateResponse.return.receiptStruktur.resultCode = 0 Then
                        ' Example: the create returns id 1234. LocalityId and
                        ' LocalityContent.localityId both become 1234, and localityIdSpecified is
                        ' set so the id is serialized on the next call.
                        LocalityId = LocalityCreateResponse.return.localityReadStruktur.localityId
                        LocalityContent.localityId = LocalityId
                        LocalityContent.localityIdSpecified = True
                        Return True

                    Else
                        ErrMessage = LocalityCreateResponse.return.receiptStruktur.resultDetail
                        Return False

                    End If
                Else

                    Dim LocalityUpdateStruktur As New JupiterUtilities2.BBoringTest20.localityUpdateStruktur
                    LocalityUpdateStruktur.localityContentStruktur = LocalityContentTest
                    ' The update sends the Added arrays in place of the converted borholeNos and
                    ' sampleSiteIds. When an Added array is Nothing, that field is sent as
                    ' Nothing.
                    LocalityUpdateStruktur.localityContentStruktur.borholeNos = BoreholeNosAdded
                    LocalityUpdateStruktur.localityContentStruktur.sampleSiteIds = SampleSiteIdsAdded

                    Dim LocalityUpdateResponse As JupiterUtilities2.BBoringTest20.LocalityUpdateResponse1 = JupiterUtilities2.DMP.BBServiceTest.LocalityUpdate(New JupiterUtilities2.BBoringTest20.LocalityUpdateRequest(LocalityUpdateStruktur))
                    If LocalityUpdateResponse.return.receiptStruktur.resultCode = 0 Then
                        Return True
                    Else
                        ErrMessage = LocalityUpdateResponse.return.receiptStruktur.resultDetail
                        Return False

                    End If

                End If

            Else
                If JupiterUtilities2.DMP.BBServiceProd Is Nothing Then
                    JupiterUtilities2.DMP.BBServiceProd = JupiterUtilities2.DMP.GetBBoringServiceProd20(JupiterUtilities2.DMP.Username, JupiterUtilities2.DMP.Password, ErrMessage)
                    If JupiterUtilities2.DMP.BBServiceProd Is Nothing Then
                        Return False
                    End If
                End If
                ' Same create-or-update decision as the test branch, without conversion, because
                ' the content is already the production type.
                If LocalityContent.localityId <= 0 Then
                    Dim LocalityCreateStruktur As New JupiterUtilities2.BBoringProd20.localityCreateStruktur
                    LocalityCreateStruktur.localityContentStruktur = LocalityContent
                    Dim LocalityCreateResponse As JupiterUtilities2.BBoringProd20.LocalityCreateResponse1 = JupiterUtilities2.DMP.BBServiceProd.LocalityCreate(New JupiterUtilities2.BBoringProd20.LocalityCreateRequest(LocalityCreateStruktur))
                    If LocalityCreateResponse.return.receiptStruktur.resultCode = 0 Then
                        LocalityId = LocalityCreateResponse.return.localityReadStruktur.localityId
                        LocalityContent.localityId = LocalityId
                        LocalityContent.localityIdSpecified = True
                        Return True

                    Else
                        ErrMessage = LocalityCreateResponse.return.receiptStruktur.resultDetail
                        Return False

                    End If
                Else

                    Dim LocalityUpdateStruktur As New JupiterUtilities2.BBoringProd20.localityUpdateStruktur
                    LocalityUpdateStruktur.localityContentStruktur = LocalityContent
                    ' As in the test branch, the update carries BoreholeNosAdded and
                    ' SampleSiteIdsAdded, not the lists loaded into LocalityContent.
                    LocalityUpdateStruktur.localityContentStruktur.borholeNos = BoreholeNosAdded
                    LocalityUpdateStruktur.localityContentStruktur.sampleSiteIds = SampleSiteIdsAdded
                    Dim LocalityUpdateResponse As JupiterUtilities2.BBoringProd20.LocalityUpdateResponse1 = JupiterUtilities2.DMP.BBServiceProd.LocalityUpdate(New JupiterUtilities2.BBoringProd20.LocalityUpdateRequest(LocalityUpdateStruktur))
                    If LocalityUpdateResponse.return.receiptStruktur.resultCode = 0 Then
                        Return True
                    Else
                        ErrMessage = LocalityUpdateResponse.return.receiptStruktur.resultDetail
                        Return False

                    End If

                End If

            End If

        Catch ex As Exception
            ErrMessage = ex.ToString
            Return False
        End Try
    End Function
    ''' <summary>
    ''' Creates each entry of Documents on the test service under the current LocalityId. It stops
    ''' at the first failure; documents created before that stay created. A Documents value of
    ''' Nothing makes For Each throw, and the Catch reports it as False.
    ''' </summary>
    Public Function SaveDocuments(ByRef ErrMessage As String) As Boolean
        Try
            If UseTestServices Then
                If JupiterUtilities2.DMP.BBServiceTest Is Nothing Then
                    JupiterUtilities2.DMP.BBServiceTest = JupiterUtilities2.DMP.GetBBoringServiceTest20(JupiterUtilities2.DMP.Username, JupiterUtilities2.DMP.Password, ErrMessage)
                    If JupiterUtilities2.DMP.BBServiceTest Is Nothing Then
                        Return False
                    End If
                End If
                For Each Document As JupiterUtilities2.BBoringTest20.localityGeotechDocStruktur In Documents
                    Dim LocalityGeotechDocCreateStruktur As New JupiterUtilities2.BBoringTest20.localityGeotechDocCreateStruktur
                    ' LocalityId must already hold the locality's id, for example from the
                    ' constructor, LoadContent or Save's create path. Otherwise the documents are
                    ' sent with whatever LocalityId holds.
                    LocalityGeotechDocCreateStruktur.localityId = LocalityId
                    ' Only documentType is normalised, to upper case; comment and document content
                    ' are passed unchanged.
                    LocalityGeotechDocCreateStruktur.documentType = UCase(Document.documentType)
                    LocalityGeotechDocCreateStruktur.comment = Document.comment
                    LocalityGeotechDocCreateStruktur.document = Document.document
                    Dim LocalityGeotechDocCreateResponse As JupiterUtilities2.BBoringTest20.LocalityGeotechDocCreateResponse1 = Nothing
                    LocalityGeotechDocCreateResponse = JupiterUtilities2.DMP.BBServiceTest.LocalityGeotechDocCreate(New JupiterUtilities2.BBoringTest20.LocalityGeotechDocCreateRequest(LocalityGeotechDocCreateStruktur))
                    If LocalityGeotechDocCreateResponse.return.receiptStruktur.resultCode = 0 Then
                        ' The service-assigned id is stored on the document entry after each
                        ' successful create.
                        Document.documentId = LocalityGeotechDocCreateResponse.return.documentId

                    Else
                        ErrMessage = LocalityGeotechDocCreateResponse.return.receiptStruktur.resultDetail
                        Return False

                    End If
                Next
                Return True
            End If
        Catch ex As Exception
            ErrMessage = ex.ToString
            Return False
        End Try
    End Function
    ''' <summary>
    ''' Sends the given borehole number together with this instance's LocalityId in one delete
    ''' request. LocalityId must be set before calling.
    ''' </summary>
    Public Function DeleteBoreholeLocality(ByVal BoreholeNo As String, ErrMessage As String) As Boolean
        Try
            If UseTestServices Then
                If JupiterUtilities2.DMP.BBServiceTest Is Nothing Then
                    JupiterUtilities2.DMP.BBServiceTest = JupiterUtilities2.DMP.GetBBoringServiceTest20(JupiterUtilities2.DMP.Username, JupiterUtilities2.DMP.Password, ErrMessage)
                    If JupiterUtilities2.DMP.BBServiceTest Is Nothing Then
                        Return False
                    End If
                End If
                Dim BorhLocalityDeleteStruktur As New JupiterUtilities2.BBoringTest20.borhLocalityDeleteStruktur
                BorhLocalityDeleteStruktur.boreholeNo = BoreholeNo
                BorhLocalityDeleteStruktur.localityId = LocalityId
                Dim BorhLocalityDeleteResponse As New JupiterUtilities2.BBoringTest20.BorhLocalityDeleteResponse1
                BorhLocalityDeleteResponse = JupiterUtilities2.DMP.BBServiceTest.BorhLocalityDelete(New JupiterUtilities2.BBoringTest20.BorhLocalityDeleteRequest(BorhLocalityDeleteStruktur))
                ' Result code 0 is the only success; anything else puts resultDetail in the
                ' ErrMessage parameter and returns False.
                If BorhLocalityDeleteResponse.return.receiptStruktur.resultCode = 0 Then
                    Return True
                Else
                    ErrMessage = BorhLocalityDeleteResponse.return.receiptStruktur.resultDetail
                    Return False
                End If
            Else
                If JupiterUtilities2.DMP.BBServiceProd Is Nothing Then
                    JupiterUtilities2.DMP.BBServiceProd = JupiterUtilities2.DMP.GetBBoringServiceProd20(JupiterUtilities2.DMP.Username, JupiterUtilities2.DMP.Password, ErrMessage)
                    If JupiterUtilities2.DMP.BBServiceProd Is Nothing Then
                        Return False
                    End If
                End If
                Dim BorhLocalityDeleteStruktur As New JupiterUtilities2.BBoringProd20.borhLocalityDeleteStruktur
                BorhLocalityDeleteStruktur.boreholeNo = BoreholeNo
                BorhLocalityDeleteStruktur.localityId = LocalityId
                Dim BorhLocalityDeleteResponse As New JupiterUtilities2.BBoringProd20.BorhLocalityDeleteResponse1
                BorhLocalityDeleteResponse = JupiterUtilities2.DMP.BBServiceProd.BorhLocalityDelete(New JupiterUtilities2.BBoringProd20.BorhLocalityDeleteRequest(BorhLocalityDeleteStruktur))
                If BorhLocalityDeleteResponse.return.receiptStruktur.resultCode = 0 Then
                    Return True
                Else
                    ErrMessage = BorhLocalityDeleteResponse.return.receiptStruktur.resultDetail
                    Return False
                End If
            End If
        Catch ex As Exception
            ErrMessage = ex.ToString
            Return False
        End Try
    End Function
    ''' <summary>
    ''' Same request shape as DeleteBoreholeLocality, pairing a sample site id with LocalityId.
    ''' </summary>
    Public Function DeleteSampleSiteLocality(ByVal SampleSiteId As Integer, ErrMessage As String) As Boolean
        Try
            If UseTestServices Then
                If JupiterUtilities2.DMP.BBServiceTest Is Nothing Then
                    JupiterUtilities2.DMP.BBServiceTest = JupiterUtilities2.DMP.GetBBoringServiceTest20(JupiterUtilities2.DMP.Username, JupiterUtilities2.DMP.Password, ErrMessage)
                    If JupiterUtilities2.DMP.BBServiceTest Is Nothing Then
                        Return False
                    End If
                End If
                Dim sampleSiteLocalityDeleteStruktur As New JupiterUtilities2.BBoringTest20.sampleSiteLocalityDeleteStruktur
                sampleSiteLocalityDeleteStruktur.sampleSiteId = SampleSiteId
                sampleSiteLocalityDeleteStruktur.localityId = LocalityId
                Dim sampleSiteLocalityDeleteResponse As New JupiterUtilities2.BBoringTest20.SampleSiteLocalityDeleteResponse1
                sampleSiteLocalityDeleteResponse = JupiterUtilities2.DMP.BBServiceTest.SampleSiteLocalityDelete(New JupiterUtilities2.BBoringTest20.SampleSiteLocalityDeleteRequest(sampleSiteLocalityDeleteStruktur))
                ' Result code 0 means the delete was accepted; other codes return False with
                ' resultDetail in the ErrMessage parameter.
                If sampleSiteLocalityDeleteResponse.return.receiptStruktur.resultCode = 0 Then
                    Return True
                Else
                    ErrMessage = sampleSiteLocalityDeleteResponse.return.receiptStruktur.resultDetail
                    Return False
                End If
            Else
                If JupiterUtilities2.DMP.BBServiceProd Is Nothing Then
                    JupiterUtilities2.DMP.BBServiceProd = JupiterUtilities2.DMP.GetBBoringServiceProd20(JupiterUtilities2.DMP.Username, JupiterUtilities2.DMP.Password, ErrMessage)
                    If JupiterUtilities2.DMP.BBServiceProd Is Nothing Then
                        Return False
                    End If
                End If
                Dim sampleSiteLocalityDeleteStruktur As New JupiterUtilities2.BBoringProd20.sampleSiteLocalityDeleteStruktur
                sampleSiteLocalityDeleteStruktur.sampleSiteId = SampleSiteId
                sampleSiteLocalityDeleteStruktur.localityId = LocalityId
                Dim sampleSiteLocalityDeleteResponse As New JupiterUtilities2.BBoringProd20.SampleSiteLocalityDeleteResponse1
                sampleSiteLocalityDeleteResponse = JupiterUtilities2.DMP.BBServiceProd.SampleSiteLocalityDelete(New JupiterUtilities2.BBoringProd20.SampleSiteLocalityDeleteRequest(sampleSiteLocalityDeleteStruktur))
                If sampleSiteLocalityDeleteResponse.return.receiptStruktur.resultCode = 0 Then
                    Return True
                Else
                    ErrMessage = sampleSiteLocalityDeleteResponse.return.receiptStruktur.resultDetail
                    Return False
                End If
            End If
        Catch ex As Exception
            ErrMessage = ex.ToString
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Creates a locality on the test service from fixed field values plus LocalityIdSYS, and
    ''' stores only the returned id in LocalityId.
    ''' </summary>
    Public Function CreateLocality(ByRef ErrMessage As String) As Boolean
        Try
            If UseTestServices Then
                If JupiterUtilities2.DMP.BBServiceTest Is Nothing Then
                    JupiterUtilities2.DMP.BBServiceTest = JupiterUtilities2.DMP.GetBBoringServiceTest20(JupiterUtilities2.DMP.Username, JupiterUtilities2.DMP.Password, ErrMessage)
                    If JupiterUtilities2.DMP.BBServiceTest Is Nothing Then
                        Return False
                    End If
                End If

                ' This local variable of the test type shadows the LocalityContent field. The
                ' field is neither read nor given the new id here, unlike Save's create path.
                Dim LocalityContent As New JupiterUtilities2.BBoringTest20.localityContentStruktur
                'Du skal sende owner (her KO),
                LocalityContent.dataOwner = "KO"
                'datum (default er Euref89),
                LocalityContent.datum = "EUREF89"
                'localityIdSYS
                LocalityContent.localityIdSYS = LocalityIdSYS.ToString
                'Municipality number og
                LocalityContent.municipalityno2007 = 791 '(kommunen skal findes i Grunddataportalen)
                'Utmzone
                LocalityContent.utmZone = 32
                'Sample site(et) skal give lidt informationer som x- og y-koordinat,
                LocalityContent.XUtm = 522458
                ' These values are sent exactly as written, without validation against
                ' LocalityContent or the constructor arguments.
                LocalityContent.YUtm = 6260502

                Dim LocalityCreateStruktur As New JupiterUtilities2.BBoringTest20.localityCreateStruktur
                LocalityCreateStruktur.localityContentStruktur = LocalityContent

                Dim LocalityCreateResponse As JupiterUtilities2.BBoringTest20.LocalityCreateResponse1 = JupiterUtilities2.DMP.BBServiceTest.LocalityCreate(New JupiterUtilities2.BBoringTest20.LocalityCreateRequest(LocalityCreateStruktur))
                If LocalityCreateResponse.return.receiptStruktur.resultCode = 0 Then
                    ' Only LocalityId changes on success, so later LoadContent and the delete
                    ' calls use the new id.
                    LocalityId = LocalityCreateResponse.return.localityReadStruktur.localityId
                    Return True

                Else
                    ErrMessage = LocalityCreateResponse.return.receiptStruktur.resultDetail
                    Return False

                End If
            Else
                Return True
            End If

        Catch ex As Exception
            ' Message text only, matching IsAlive.
            ErrMessage = ex.Message
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Copies values between two generated contract types that cannot be assigned to each other, by
    ''' matching public property names. For each destination property, the first source property
    ''' with the same name, a non-Nothing value and a writable destination is copied. Source values
    ''' of Nothing are skipped, so that destination property keeps its default.
    ''' </summary>
    Public Function ConvertLocalityContentTestToProd(ByVal FromStructure As JupiterUtilities2.BBoringTest20.localityContentStruktur, ByRef ToStructure As JupiterUtilities2.BBoringProd20.localityContentStruktur, ByRef ErrMessage As String) As Boolean
        Try
            Dim Struktur As New JupiterUtilities2.BBoringProd20.localityContentStruktur
            Dim DestinationType As Type = Struktur.GetType()
            Dim DestinationProperties() As System.Reflection.PropertyInfo = DestinationType.GetProperties()
            Dim SourceType As Type = FromStructure.GetType
            Dim SourceProperties() As System.Reflection.PropertyInfo = SourceType.GetProperties
            For Each DestinationProperty As System.Reflection.PropertyInfo In DestinationProperties
                For Each SourceProperty As System.Reflection.PropertyInfo In SourceProperties
                    ' With Option Compare Text the name test is case-insensitive. A source
                    ' property with an equal name but a Nothing value is passed over, and the
                    ' search goes on through the rest of the source properties.
                    If DestinationProperty.Name = SourceProperty.Name AndAlso SourceProperty.GetValue(FromStructure, Nothing) IsNot Nothing AndAlso DestinationProperty.CanWrite Then
                        ' Arrays are copied only for borholeNos and sampleSiteIds, and the same
                        ' array reference is set on the destination. Any other array-typed
                        ' property with a value fails the whole conversion with a message naming
                        ' it. A new array field present in both types therefore has to be listed
                        ' in this Select Case to be copied.
                        If SourceProperty.PropertyType.IsArray Then
                            Select Case SourceProperty.Name
                                Case "borholeNos"
                                    DestinationProperty.SetValue(Struktur, SourceProperty.GetValue(FromStructure, Nothing), Nothing)
                                Case "sampleSiteIds"
                                    DestinationProperty.SetValue(Struktur, SourceProperty.GetValue(FromStructure, Nothing), Nothing)
                                Case Else
                                    ErrMessage = "Ugyldigt array i localityContentStruktur: " & DestinationProperty.Name
                                    Return False
                            End Select
                        Else
                            ' Scalars, including the Boolean Specified flags, are set directly, so
                            ' a field omitted in the source stays omitted. A property whose type
                            ' differs between the two contract namespaces makes SetValue throw,
                            ' and the Catch returns False with the message.
                            DestinationProperty.SetValue(Struktur, SourceProperty.GetValue(FromStructure, Nothing), Nothing)
                        End If
                        ' Stops at the first match, so each destination property is written at
                        ' most once.
                        Exit For
                    End If
                Next
            Next
            ' ToStructure is assigned only after the loop completes, so a failed conversion leaves
            ' the caller's variable untouched.
            ToStructure = Struktur
            Return True

        Catch ex As Exception
            ErrMessage = ex.Message
            Return False
        End Try
    End Function
    ''' <summary>
    ''' Mirror of ConvertLocalityContentTestToProd with source and destination types swapped. The
    ''' same name matching, skipping of Nothing values, array whitelist and all-or-nothing
    ''' assignment apply, so a change to one converter should be made in both.
    ''' </summary>
    Public Function ConvertLocalityContentProdToTest(ByVal FromStructure As JupiterUtilities2.BBoringProd20.localityContentStruktur, ByRef ToStructure As JupiterUtilities2.BBoringTest20.localityContentStruktur, ByRef ErrMessage As String) As Boolean
        Try
            Dim Struktur As New JupiterUtilities2.BBoringTest20.localityContentStruktur
            Dim DestinationType As Type = Struktur.GetType()
            Dim DestinationProperties() As System.Reflection.PropertyInfo = DestinationType.GetProperties()
            Dim SourceType As Type = FromStructure.GetType
            Dim SourceProperties() As System.Reflection.PropertyInfo = SourceType.GetProperties
            For Each DestinationProperty As System.Reflection.PropertyInfo In DestinationProperties
                For Each SourceProperty As System.Reflection.PropertyInfo In SourceProperties
                    ' Same matching rule as the other converter: equal names compared without
                    ' case, a non-Nothing source value and a writable destination.
                    If DestinationProperty.Name = SourceProperty.Name AndAlso SourceProperty.GetValue(FromStructure, Nothing) IsNot Nothing AndAlso DestinationProperty.CanWrite Then
                        If SourceProperty.PropertyType.IsArray Then
                            Select Case SourceProperty.Name
                                Case "borholeNos"
                                    DestinationProperty.SetValue(Struktur, SourceProperty.GetValue(FromStructure, Nothing), Nothing)
                                Case "sampleSiteIds"
                                    DestinationProperty.SetValue(Struktur, SourceProperty.GetValue(FromStructure, Nothing), Nothing)
                                Case Else
                                    ErrMessage = "Ugyldigt array i localityContentStruktur: " & DestinationProperty.Name
                                    Return False
                            End Select
                        Else
                            DestinationProperty.SetValue(Struktur, SourceProperty.GetValue(FromStructure, Nothing), Nothing)
                        End If
                        ' The first match ends the inner search for this destination property.
                        Exit For
                    End If
                Next
            Next
            ' The caller's test-type variable is replaced only when every property copied without
            ' error.
            ToStructure = Struktur
            Return True

        Catch ex As Exception
            ErrMessage = ex.Message
            Return False
        End Try
    End Function
End Class
