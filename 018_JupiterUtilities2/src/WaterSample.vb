' Reads, creates, updates, marks finished and approves one water sample through a boring web
' service, using either the BBoringTest20 or the BBoringProd20 client depending on
' UseTestServices. The constructor loads the sample when it gets a project and a positive id, and
' records in Exist whether that worked; Save then uses Exist to choose between create and update.
' Content always has the BBoringProd20 types: in test mode a read converts the test reply into
' them and a save converts them back, both by reflection that copies properties with matching
' names. Every public Function returns True or False and passes failure text back through a ByRef
' ErrMessage instead of throwing. Option Compare Text makes all string comparisons here
' case-insensitive, including the property-name matching in the converters and the Select Case on
' property names.
Option Compare Text
Imports System.Data.OleDb
Imports System.ServiceModel
Imports JupiterUtilities2.DMP
Imports JupiterUtilities2.BBoringProd20

''' <summary>
''' A typical sequence is to construct, change Content, then call Save. SampleFinished and
''' SampleApproval work only on the Project and SampleId held here and never send Content, so they
''' need an id from a load or from a create by Save.
''' </summary>
Public Class WaterSample

    ''' <summary>
    ''' Project key that goes into every request; together with SampleId it identifies the sample on
    ''' the service.
    ''' </summary>
    Public Project As String
    ''' <summary>
    ''' A value of zero or less means no sample was read. Save overwrites it with the id from the
    ''' service's reply after a create.
    ''' </summary>
    Public SampleId As Integer

    ''' <summary>
    ''' Always the BBoringProd20 type, whichever service is used. It starts as an empty structure,
    ''' and a successful read replaces or refills it.
    ''' </summary>
    Public Content As New waterSampleContentStruktur
    Public StanLab As StanLab
    ''' <summary>
    ''' True only after the constructor's read succeeded. Save sends an update when this is True and
    ''' a create when it is False.
    ''' </summary>
    Public Exist As Boolean
    ''' <summary>
    ''' True selects the BBoringTest20 client and the two converters; False selects the
    ''' BBoringProd20 client. Only the constructor sets it.
    ''' </summary>
    Public UseTestServices As Boolean

    Public Sub New(ByVal Project As String, ByVal SampleId As Integer, ByVal UseTest As Boolean)
        ' Any exception in here is swallowed, so a caller learns that a read failed only from
        ' Exist being False and from the message box that Load shows.
        Try
            Dim ErrMessage As String = ""
            Me.Project = Project
            Me.SampleId = SampleId
            Me.UseTestServices = UseTest
            ' A blank project (compared as text) or a SampleId of 0 or less skips the read. Exist
            ' then stays False, and the instance stands for a new sample that Save will create.
            If Me.Project <> "" AndAlso Me.SampleId > 0 Then
                Exist = Load(ErrMessage)
            End If
            ' Makes sure the identifier part exists even when nothing was loaded, so that Save on
            ' a new sample still sends the project; after a load the project set below replaces
            ' the returned value with the one passed in.
            If IsNothing(Me.Content.SampleIdentifierStruktur) Then
                Me.Content.SampleIdentifierStruktur = New JupiterUtilities2.BBoringProd20.sampleIdentifierStruktur()
            End If
            Me.Content.SampleIdentifierStruktur.project = Me.Project
        Catch ex As System.Exception
        End Try
    End Sub

    ''' <summary>
    ''' Wraps LoadContent and, on failure, shows its error text in a blocking message box, so
    ''' constructing an instance can need user interaction. The Boolean it returns becomes Exist.
    ''' </summary>
    Private Function Load(ByRef ErrMessage As String) As Boolean
        Try
            If Not LoadContent(ErrMessage) Then
                ' The value MsgBox returns is not used; the call only waits until the box is
                ' closed.
                Dim x = MsgBox(ErrMessage)
                Return False
            End If
            Return True
        Catch ex As System.Exception
            ErrMessage = ex.ToString
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Reads the sample from the selected service into Content. It fails with no message when the
    ''' key is incomplete, with the factory's message when no client can be made, with resultDetail
    ''' when the receipt code is not zero, and with the full exception text otherwise.
    ''' </summary>
    Private Function LoadContent(ByRef ErrMessage As String) As Boolean
        Try
            ' Repeats the constructor's key check so that no request is made for an incomplete
            ' key.
            If Project = "" OrElse Not SampleId > 0 Then Return False
            If UseTestServices Then
                ' The client is created on first use and then reused. It is not a field of this
                ' class, so every later call from any WaterSample shares it.
                If BBServiceTest Is Nothing Then
                    BBServiceTest = GetBBoringServiceTest20(Username, Password, ErrMessage)
                    If BBServiceTest Is Nothing Then Return False
                End If

                'Indtast sample identifier og content struktur
                Dim SampleIdentifier As New BBoringTest20.sampleIdentifierStruktur
                SampleIdentifier.project = Project
                SampleIdentifier.sampleId = SampleId
                ' sampleIdSpecified tells the serializer to include sampleId in the request;
                ' without it the value would be left out.
                SampleIdentifier.sampleIdSpecified = True
                Dim ReadContent As New BBoringTest20.waterSampleReadStruktur
                ReadContent.sampleIdentifierStruktur = SampleIdentifier
                Dim ServiceResponse As New BBoringTest20.WaterSampleReadResponse1
                ServiceResponse = BBServiceTest.WaterSampleRead(New BBoringTest20.WaterSampleReadRequest(ReadContent))

                ' A resultCode of 0 is the only value treated as success; any other code fails the
                ' read and returns resultDetail as the message.
                If ServiceResponse.return.receiptStruktur.resultCode <> 0 Then
                    ErrMessage = ServiceResponse.return.receiptStruktur.resultDetail
                    Return False
                End If
                Dim TestContent As BBoringTest20.waterSampleContentStruktur = ServiceResponse.return.waterSampleContentStruktur
                ' The test reply uses the test namespace's classes, so it is copied into the
                ' Prod-typed Content. If the conversion fails, Content keeps its old value,
                ' because the converter assigns ToStructure only at the end of a successful run.
                If Not ConvertwaterSampleContentTestToProd(TestContent, Content, ErrMessage) Then
                    Return False
                End If
            Else
                If BBServiceProd Is Nothing Then
                    BBServiceProd = GetBBoringServiceProd20(Username, Password, ErrMessage)
                    If BBServiceProd Is Nothing Then Return False
                End If

                'Indtast sample identifier og content struktur
                Dim SampleIdentifier As New BBoringProd20.sampleIdentifierStruktur
                SampleIdentifier.project = Project
                SampleIdentifier.sampleId = SampleId
                SampleIdentifier.sampleIdSpecified = True
                ' Same request shape as the test branch, built from the BBoringProd20 types
                ' imported at file level.
                Dim ReadContent As New waterSampleReadStruktur
                ReadContent.sampleIdentifierStruktur = SampleIdentifier
                Dim ServiceResponse As New BBoringProd20.WaterSampleReadResponse1
                ServiceResponse = BBServiceProd.WaterSampleRead(New BBoringProd20.WaterSampleReadRequest(ReadContent))

                If ServiceResponse.return.receiptStruktur.resultCode <> 0 Then
                    ErrMessage = ServiceResponse.return.receiptStruktur.resultDetail
                    Return False
                End If
                ' In production the reply already has the Prod types, so it replaces Content
                ' directly with no copying.
                Content = ServiceResponse.return.waterSampleContentStruktur

            End If

            Return True
        Catch ex As System.Exception
            ErrMessage = ex.ToString
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Sends Content to the service: it creates a new sample when Exist is False and updates one
    ''' when Exist is True. ErrMessage is cleared first so text from an earlier call does not
    ''' remain.
    ''' </summary>
    Function Save(ByRef ErrMessage As String) As Boolean
        Try
            ErrMessage = ""

            If UseTestServices Then
                If BBServiceTest Is Nothing Then
                    BBServiceTest = GetBBoringServiceTest20(Username, Password, ErrMessage)
                    If BBServiceTest Is Nothing Then Return False
                End If

                Dim ContentTest As BBoringTest20.waterSampleContentStruktur = Nothing
                ' Content is converted to the test types before anything is sent; if the
                ' conversion fails, the save stops and no request is made.
                If Not ConvertwaterSampleContentProdToTest(Content, ContentTest, ErrMessage) Then Return False

                ' Exist is not changed by a successful create, so a second Save on the same
                ' instance takes the create branch again.
                If Not Exist Then
                    Dim ServiceRequest As New BBoringTest20.waterSampleCreateStruktur()
                    ServiceRequest.waterSampleContentStruktur = ContentTest
                    Dim ServiceResponse As BBoringTest20.WaterSampleCreateResponse1
                    ServiceResponse = BBServiceTest.WaterSampleCreate(New BBoringTest20.WaterSampleCreateRequest(ServiceRequest))
                    If ServiceResponse.return.receiptStruktur.resultCode <> 0 Then
                        ErrMessage = ServiceResponse.return.receiptStruktur.resultDetail
                        Return False
                    End If
                    ' The service assigns the new id, which is read back from the reply's read
                    ' structure so that SampleFinished and SampleApproval then address the created
                    ' sample.
                    SampleId = ServiceResponse.return.waterSampleReadStruktur.sampleIdentifierStruktur.sampleId
                    Return True
                Else
                    ' Only the content is set on the update request, so the sample it updates is
                    ' identified by SampleIdentifierStruktur inside that content, which the
                    ' earlier read filled in.
                    Dim ServiceRequest As New BBoringTest20.waterSampleUpdateStruktur()
                    ServiceRequest.waterSampleContentStruktur = ContentTest
                    Dim ServiceResponse As BBoringTest20.WaterSampleUpdateResponse1
                    ServiceResponse = BBServiceTest.WaterSampleUpdate(New BBoringTest20.WaterSampleUpdateRequest(ServiceRequest))
                    ' Success again means resultCode 0; nothing else in the update reply is used.
                    If ServiceResponse.return.receiptStruktur.resultCode = 0 Then
                        Return True
                    Else
                        ErrMessage = ServiceResponse.return.receiptStruktur.resultDetail
                        Return False
                    End If
                End If
            Else
                If BBServiceProd Is Nothing Then
                    BBServiceProd = GetBBoringServiceProd20(Username, Password, ErrMessage)
                    If BBServiceProd Is Nothing Then Return False
                End If

                ' The production branch sends Content itself, without conversion, because it
                ' already has the BBoringProd20 types.
                If Not Exist Then
                    Dim ServiceRequest As New waterSampleCreateStruktur()
                    ServiceRequest.waterSampleContentStruktur = Content
                    Dim ServiceResponse As BBoringProd20.WaterSampleCreateResponse1
                    ServiceResponse = BBServiceProd.WaterSampleCreate(New BBoringProd20.WaterSampleCreateRequest(ServiceRequest))
                    If ServiceResponse.return.receiptStruktur.resultCode <> 0 Then
                        ErrMessage = ServiceResponse.return.receiptStruktur.resultDetail
                        Return False
                    End If
                    ' Same id read-back as in the test branch; Exist again stays as it was.
                    SampleId = ServiceResponse.return.waterSampleReadStruktur.sampleIdentifierStruktur.sampleId
                    Return True
                Else
                    Dim ServiceRequest As New BBoringProd20.waterSampleUpdateStruktur()
                    ServiceRequest.waterSampleContentStruktur = Content
                    Dim ServiceResponse As BBoringProd20.WaterSampleUpdateResponse1
                    ServiceResponse = BBServiceProd.WaterSampleUpdate(New BBoringProd20.WaterSampleUpdateRequest(ServiceRequest))
                    If ServiceResponse.return.receiptStruktur.resultCode = 0 Then
                        Return True
                    Else
                        ErrMessage = ServiceResponse.return.receiptStruktur.resultDetail
                        Return False
                    End If
                End If
            End If
        Catch ex As System.Exception
            ErrMessage = ex.ToString
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Reports the sample as finished for Project and SampleId without sending any Content.
    ''' CheckOnly goes unchanged into the request's checkOnly field.
    ''' </summary>
    Public Function SampleFinished(ByVal CheckOnly As Boolean, ByRef ErrMessage As String) As Boolean
        Try
            If UseTestServices Then
                If BBServiceTest Is Nothing Then
                    BBServiceTest = GetBBoringServiceTest20(Username, Password, ErrMessage)
                    If BBServiceTest Is Nothing Then Return False
                End If

                Dim ServiceRequest As New BBoringTest20.sampleFinishedStruktur
                ServiceRequest.checkOnly = CheckOnly
                ServiceRequest.project = Project
                ' SampleId is sent as it is held, so it has to be set by a load or by a create in
                ' Save first; a value of 0 is sent unchanged.
                ServiceRequest.sampleId = SampleId

                Dim ServiceResponse As BBoringTest20.SampleFinishedResponse1
                ServiceResponse = BBServiceTest.SampleFinished(New BBoringTest20.SampleFinishedRequest(ServiceRequest))

                If ServiceResponse.return.receiptStruktur.resultCode <> 0 Then
                    ErrMessage = ServiceResponse.return.receiptStruktur.resultDetail
                    Return False
                End If
                ' The test branch returns here; the production branch reaches the shared Return
                ' True after the If.
                Return True
            Else
                If BBServiceProd Is Nothing Then
                    BBServiceProd = GetBBoringServiceProd20(Username, Password, ErrMessage)
                    If BBServiceProd Is Nothing Then Return False
                End If

                Dim ServiceRequest As New sampleFinishedStruktur
                ServiceRequest.checkOnly = CheckOnly
                ServiceRequest.project = Project
                ServiceRequest.sampleId = SampleId

                Dim ServiceResponse As BBoringProd20.SampleFinishedResponse1
                ServiceResponse = BBServiceProd.SampleFinished(New BBoringProd20.SampleFinishedRequest(ServiceRequest))

                If ServiceResponse.return.receiptStruktur.resultCode <> 0 Then
                    ErrMessage = ServiceResponse.return.receiptStruktur.resultDetail
                    Return False
                End If

            End If
            Return True
        Catch ex As System.Exception
            ErrMessage = ex.ToString
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Sends an approve or reject flag and a remark for Project and SampleId. Like SampleFinished
    ''' it sends no Content and needs SampleId to be set first.
    ''' </summary>
    Public Function SampleApproval(ByVal Approve As Boolean, ByVal Remark As String, ByRef ErrMessage As String) As Boolean
        Try
            If UseTestServices Then
                If BBServiceTest Is Nothing Then
                    BBServiceTest = GetBBoringServiceTest20(Username, Password, ErrMessage)
                    If BBServiceTest Is Nothing Then Return False
                End If

                Dim ServiceRequest As New BBoringTest20.sampleApprovalStruktur
                ServiceRequest.project = Project
                ServiceRequest.sampleId = SampleId
                ServiceRequest.remark = Remark
                ServiceRequest.approve = Approve

                Dim ServiceResponse As BBoringTest20.SampleApprovalResponse1
                ServiceResponse = BBServiceTest.SampleApproval(New BBoringTest20.SampleApprovalRequest(ServiceRequest))

                ' Success means resultCode 0; any other code returns resultDetail as the message.
                If ServiceResponse.return.receiptStruktur.resultCode <> 0 Then
                    ErrMessage = ServiceResponse.return.receiptStruktur.resultDetail
                    Return False
                End If
            Else
                If BBServiceProd Is Nothing Then
                    BBServiceProd = GetBBoringServiceProd20(Username, Password, ErrMessage)
                    If BBServiceProd Is Nothing Then Return False
                End If

                Dim ServiceRequest As New sampleApprovalStruktur
                ServiceRequest.project = Project
                ServiceRequest.sampleId = SampleId
                ServiceRequest.remark = Remark
                ServiceRequest.approve = Approve

                Dim ServiceResponse As BBoringProd20.SampleApprovalResponse1
                ServiceResponse = BBServiceProd.SampleApproval(New BBoringProd20.SampleApprovalRequest(ServiceRequest))

                If ServiceResponse.return.receiptStruktur.resultCode <> 0 Then
                    ErrMessage = ServiceResponse.return.receiptStruktur.resultDetail
                    Return False
                End If
            End If

            Return True
        Catch ex As System.Exception
            ErrMessage = ex.ToString
            Return False
        End Try
    End Function

    'Midlertidig
    Public Function CreateTESTSample(ByVal SampleSiteId As Integer, ByRef ErrMessage As String) As Boolean
        ' Creates a sample with fixed content on the test service for the given sample site and
        ' stores the new id in SampleId. When UseTestServices is False it does nothing and returns
        ' True. Exceptions are reported with ex.Message, not the full ToString used by Save and
        ' the read.
        Try
            If UseTestServices Then
                If BBServiceTest Is Nothing Then
                    BBServiceTest = GetBBoringServiceTest20(Username, Password, ErrMessage)
                    If BBServiceTest Is Nothing Then Return False
                End If

                Dim ct20 As New BBoringTest20.waterSampleContentStruktur
                Dim sit20 As New BBoringTest20.sampleIdentifierStruktur
                ' Only the project is set; no sampleId is given, so the service assigns one.
                sit20.project = Project

                Dim ssit20 As New BBoringTest20.sampleSiteIdentifierStruktur
                ssit20.sampleSiteId = SampleSiteId
                ssit20.measuringSiteType = 1
                ' Each value field is paired with its Specified flag set to True so that the
                ' serializer includes it in the request.
                ssit20.measuringSiteTypeSpecified = True
                ssit20.sampleBottom = 2.0
                ssit20.sampleBottomSpecified = True
                ssit20.sampleTop = 3.0
                ssit20.sampleTopSpecified = True

                Dim cst20 As New BBoringTest20.sampleStruktur
                cst20.client = 9
                cst20.clientSpecified = True
                cst20.clientName = "Testkunde"
                cst20.laboratory = 1
                ' CDate parses these strings with the current culture settings, so the resulting
                ' date depends on that culture's day and month order; a string it cannot parse
                ' throws, and the Catch returns False.
                cst20.laboratoryReceivedDate = CDate("18-01-2014")
                cst20.laboratoryReceivedDateSpecified = True
                cst20.referenceNo = "67257/13"
                cst20.remark = "Laboratoriet vurderert eller varmebehandlet m.m."
                cst20.resampleStatus = CInt("0") 'Test Ikke undersøgt
                cst20.resampleStatusSpecified = True
                cst20.sampleDate = CDate("17-01-2014")
                cst20.sampleLocality = "Et sted"
                cst20.sampledBy = "Prøvetager"
                ' An array declared with upper bound 0 has exactly one element, which holds a
                ' single supplementary remark.
                Dim srs20(0) As BBoringTest20.supplRemarksStruktur
                srs20(0) = New BBoringTest20.supplRemarksStruktur
                srs20(0).remarkId = 1
                srs20(0).remark = "min bemærkning"
                srs20(0).remarkType = 1
                cst20.supplRemarks = srs20

                Dim wsc20 As New BBoringTest20.waterSampleStruktur
                wsc20.colour = 3
                wsc20.colourSpecified = True
                wsc20.evaluationLaboratory = 6
                wsc20.evaluationLaboratorySpecified = True
                wsc20.evaluationReferenceNo = "ABCD"
                wsc20.evaluationSite = 1
                wsc20.evaluationSiteSpecified = True
                wsc20.extent = 14
                wsc20.extentSpecified = True
                wsc20.look = 5
                wsc20.lookSpecified = True
                wsc20.odeur = 2
                wsc20.odeurSpecified = True
                wsc20.taste = 2
                wsc20.tasteSpecified = True

                ' Four parts are attached to the content; no borehole identifier, plant identifier
                ' or analyses are included.
                ct20.SampleIdentifierStruktur = sit20
                ct20.SampleSiteIdentifierStruktur = ssit20
                ct20.SampleStruktur = cst20
                ct20.WaterSampleStruktur = wsc20

                Dim ServiceRequest As New BBoringTest20.waterSampleCreateStruktur
                ServiceRequest.waterSampleContentStruktur = ct20

                Dim ServiceResponse As BBoringTest20.WaterSampleCreateResponse1
                ServiceResponse = BBServiceTest.WaterSampleCreate(New BBoringTest20.WaterSampleCreateRequest(ServiceRequest))

                If ServiceResponse.return.receiptStruktur.resultCode <> 0 Then
                    ErrMessage = ServiceResponse.return.receiptStruktur.resultDetail
                    Return False
                End If
                ' The id from the create reply is stored so that the instance now points at the
                ' new sample; Exist is not changed.
                SampleId = ServiceResponse.return.waterSampleReadStruktur.sampleIdentifierStruktur.sampleId
                Return True
            End If
            Return True
        Catch ex As System.Exception
            ErrMessage = ex.Message
            Return False
        End Try
    End Function

    'Midlertidig
    Public Function CreateSimpleTestSample(ByVal FromStructure As BBoringProd20.waterSampleContentStruktur, ByRef ToStructure As BBoringTest20.waterSampleContentStruktur, ByRef ErrMessage As String) As Boolean
        ' Builds a reduced BBoringTest20 content from a Prod one, copying only the borehole
        ' number, project, some sample fields and the colour; everything else keeps its default.
        ' All four source parts must be present; a missing one raises a NullReferenceException,
        ' which is caught and turned into False with its message. This instance's Content and
        ' SampleId are not used.
        Try
            Dim ctest As New BBoringTest20.waterSampleContentStruktur
            Dim boreholeIdentifierTest As New BBoringTest20.boreholeIdentifierStruktur
            boreholeIdentifierTest.boreholeNo = FromStructure.BoreholeIdentifierStruktur.boreholeNo
            Dim sampleIdentifierTest As New BBoringTest20.sampleIdentifierStruktur
            sampleIdentifierTest.project = FromStructure.SampleIdentifierStruktur.project
            Dim sampleStrukturTest As New BBoringTest20.sampleStruktur
            sampleStrukturTest.client = FromStructure.SampleStruktur.client
            sampleStrukturTest.clientSpecified = FromStructure.SampleStruktur.clientSpecified
            sampleStrukturTest.clientName = FromStructure.SampleStruktur.clientName
            sampleStrukturTest.laboratory = FromStructure.SampleStruktur.laboratory
            sampleStrukturTest.laboratoryReceivedDate = FromStructure.SampleStruktur.laboratoryReceivedDate
            sampleStrukturTest.laboratoryReceivedDateSpecified = FromStructure.SampleStruktur.laboratoryReceivedDateSpecified
            sampleStrukturTest.referenceNo = FromStructure.SampleStruktur.referenceNo
            ' Every slash is removed from the remark, so for example ab/cd becomes abcd.
            sampleStrukturTest.remark = Replace(FromStructure.SampleStruktur.remark, "/", "")
            Dim waterSampleStrukturTest As New BBoringTest20.waterSampleStruktur
            waterSampleStrukturTest.colour = FromStructure.WaterSampleStruktur.colour
            waterSampleStrukturTest.colourSpecified = FromStructure.WaterSampleStruktur.colourSpecified

            ctest.BoreholeIdentifierStruktur = boreholeIdentifierTest
            ctest.SampleIdentifierStruktur = sampleIdentifierTest
            ctest.SampleStruktur = sampleStrukturTest
            ctest.WaterSampleStruktur = waterSampleStrukturTest

            ' ToStructure is assigned only after every copy has succeeded.
            ToStructure = ctest
            Return True
        Catch ex As System.Exception
            ErrMessage = ex.Message
            Return False
        End Try
    End Function

    'Struktur opret convert
    Public Function ConvertwaterSampleContentTestToProd(ByVal FromStructure As BBoringTest20.waterSampleContentStruktur, ByRef ToStructure As BBoringProd20.waterSampleContentStruktur, ByRef ErrMessage As String) As Boolean
        ' Copies a BBoringTest20 content into a new BBoringProd20 one by reflection. Here ctest
        ' and propertiesTest hold the Prod destination and propertiesProd holds the Test source.
        ' Nested parts are rebuilt one level deep in the destination types, and only
        ' AnalysisStruktur and SampleStruktur.supplRemarks are accepted as arrays. ToStructure is
        ' left untouched when anything fails.
        Try
            Dim ctest As New BBoringProd20.waterSampleContentStruktur
            Dim typeTest As Type = ctest.GetType
            Dim propertiesTest() As Reflection.PropertyInfo = typeTest.GetProperties()

            Dim typeProd As Type = FromStructure.GetType
            Dim propertiesProd() As Reflection.PropertyInfo = typeProd.GetProperties()

            ' The outer loop runs over destination properties and the inner loop over source
            ' properties. The Exit For at the end stops at the first writable, same-named source
            ' property whose value is not Nothing, so each destination property is filled at most
            ' once; a Nothing value leaves the destination default.
            For Each property1 In Propertiestest
                For Each property2 In PropertiesProd
                    If property1.Name = property2.Name AndAlso property2.GetValue(FromStructure, Nothing) IsNot Nothing AndAlso property1.CanWrite Then
                        ' An array of one namespace's class cannot be assigned to the other's
                        ' property, so each supported array is rebuilt element by element. Any
                        ' other array property fails the whole conversion with a message naming
                        ' it.
                        If property2.PropertyType.IsArray Then
                            Select Case property2.Name
                                Case "AnalysisStruktur"
                                    ' sourceArray is a new array of the source element type with
                                    ' the source's length and only holds each element while it is
                                    ' copied. For example, 3 analyses give indices 0 to 2 in both
                                    ' arrays; an empty source gives a DataCount with upper bound
                                    ' -1, that is, no elements, and the loop does not run.
                                    Dim sourceArray As Object = Array.CreateInstance(property2.PropertyType.GetElementType, FromStructure.AnalysisStruktur.Length)
                                    Dim DataCount(FromStructure.AnalysisStruktur.Length - 1) As BBoringProd20.analysisStruktur
                                    For j As Integer = 0 To DirectCast(sourceArray, Array).Length - 1
                                        ' GetValue returns Object, so indexing it with j is
                                        ' resolved by late binding at run time; the property is
                                        ' read again for every element.
                                        sourceArray(j) = property2.GetValue(FromStructure, Nothing)(j)
                                        DataCount(j) = New BBoringProd20.analysisStruktur
                                        Dim sourcestrutype As Type = sourceArray(j).GetType()
                                        Dim sourceStrutproperties() As Reflection.PropertyInfo = sourcestrutype.GetProperties()
                                        Dim destintype As Type = DataCount(j).GetType()
                                        Dim destinstrutproperties() As Reflection.PropertyInfo = destintype.GetProperties()

                                        ' Each element is copied field by field with names
                                        ' matched. Values are assigned as they are, so a field
                                        ' whose type differs between the two namespaces makes
                                        ' SetValue throw, and the Catch returns False.
                                        For Each property3 In sourceStrutproperties
                                            For Each property4 In destinstrutproperties
                                                If property3.Name = property4.Name Then
                                                    property4.SetValue(DataCount(j), property3.GetValue(sourceArray(j), Nothing), Nothing)
                                                    Exit For
                                                End If
                                            Next
                                        Next
                                    Next
                                    ' The complete Prod array replaces the destination property in
                                    ' one assignment.
                                    property1.SetValue(ctest, DataCount, Nothing)
                                Case Else
                                    ErrMessage = "Ugyldigt array i waterSampleeContentStruktur: " & property1.Name
                                    Return False
                            End Select
                        Else
                            ' Each known structured part gets a fresh destination object, then a
                            ' name-matched copy of every source property, then assignment to
                            ' ctest. The copy is shallow, so an object nested inside these parts
                            ' is assigned as is and needs a compatible type.
                            Select Case property1.Name
                                Case "WaterSampleStruktur"
                                    Dim Test As BBoringTest20.waterSampleStruktur = property2.GetValue(FromStructure, Nothing)
                                    Dim Prod As New BBoringProd20.waterSampleStruktur
                                    Dim testtype As Type = Test.GetType
                                    Dim testproperties() As Reflection.PropertyInfo = testtype.GetProperties()
                                    Dim prodtype As Type = Prod.GetType
                                    Dim prodproperties() As Reflection.PropertyInfo = prodtype.GetProperties()
                                    For Each property3 In Testproperties
                                        For Each property4 In ProdProperties
                                            If property3.Name = property4.Name Then
                                                property4.SetValue(Prod, property3.GetValue(Test, Nothing), Nothing)
                                                Exit For
                                            End If
                                        Next
                                    Next
                                    property1.SetValue(ctest, Prod, Nothing)
                                Case "BoreholeIdentifierStruktur"
                                    Dim Test As BBoringTest20.boreholeIdentifierStruktur = property2.GetValue(FromStructure, Nothing)
                                    Dim Prod As New BBoringProd20.boreholeIdentifierStruktur
                                    Dim testtype As Type = Test.GetType
                                    Dim testproperties() As Reflection.PropertyInfo = testtype.GetProperties()
                                    Dim prodtype As Type = Prod.GetType
                                    Dim prodproperties() As Reflection.PropertyInfo = prodtype.GetProperties()
                                    For Each property3 In Testproperties
                                        For Each property4 In ProdProperties
                                            If property3.Name = property4.Name Then
                                                property4.SetValue(Prod, property3.GetValue(Test, Nothing), Nothing)
                                                Exit For
                                            End If
                                        Next
                                    Next
                                    property1.SetValue(ctest, Prod, Nothing)
                                Case "PlantIdentifierStruktur"
                                    Dim Test As BBoringTest20.plantIdentifierStruktur = property2.GetValue(FromStructure, Nothing)
                                    Dim Prod As New BBoringProd20.plantIdentifierStruktur
                                    Dim testtype As Type = Test.GetType
                                    Dim testproperties() As Reflection.PropertyInfo = testtype.GetProperties()
                                    Dim prodtype As Type = Prod.GetType
                                    Dim prodproperties() As Reflection.PropertyInfo = prodtype.GetProperties()
                                    For Each property3 In Testproperties
                                        For Each property4 In ProdProperties
                                            If property3.Name = property4.Name Then
                                                property4.SetValue(Prod, property3.GetValue(Test, Nothing), Nothing)
                                                Exit For
                                            End If
                                        Next
                                    Next
                                    property1.SetValue(ctest, Prod, Nothing)
                                Case "SampleIdentifierStruktur"
                                    Dim Test As BBoringTest20.sampleIdentifierStruktur = property2.GetValue(FromStructure, Nothing)
                                    Dim Prod As New BBoringProd20.sampleIdentifierStruktur
                                    Dim testtype As Type = Test.GetType
                                    Dim testproperties() As Reflection.PropertyInfo = testtype.GetProperties()
                                    Dim prodtype As Type = Prod.GetType
                                    Dim prodproperties() As Reflection.PropertyInfo = prodtype.GetProperties()
                                    For Each property3 In Testproperties
                                        For Each property4 In ProdProperties
                                            If property3.Name = property4.Name Then
                                                property4.SetValue(Prod, property3.GetValue(Test, Nothing), Nothing)
                                                Exit For
                                            End If
                                        Next
                                    Next
                                    property1.SetValue(ctest, Prod, Nothing)
                                Case "SampleSiteIdentifierStruktur"
                                    Dim Test As BBoringTest20.sampleSiteIdentifierStruktur = property2.GetValue(FromStructure, Nothing)
                                    Dim Prod As New BBoringProd20.sampleSiteIdentifierStruktur
                                    Dim testtype As Type = Test.GetType
                                    Dim testproperties() As Reflection.PropertyInfo = testtype.GetProperties()
                                    Dim prodtype As Type = Prod.GetType
                                    Dim prodproperties() As Reflection.PropertyInfo = prodtype.GetProperties()
                                    For Each property3 In Testproperties
                                        For Each property4 In ProdProperties
                                            If property3.Name = property4.Name Then
                                                property4.SetValue(Prod, property3.GetValue(Test, Nothing), Nothing)
                                                Exit For
                                            End If
                                        Next
                                    Next
                                    property1.SetValue(ctest, Prod, Nothing)
                                ' SampleStruktur has its own loop because it holds the
                                ' supplRemarks array. Unlike the other parts, it skips properties
                                ' whose source value is Nothing and leaves the destination
                                ' default.
                                Case "SampleStruktur"
                                    Dim Test As BBoringTest20.sampleStruktur = property2.GetValue(FromStructure, Nothing)
                                    Dim Prod As New BBoringProd20.sampleStruktur
                                    Dim testtype As Type = Test.GetType
                                    Dim testproperties() As Reflection.PropertyInfo = testtype.GetProperties()
                                    Dim prodtype As Type = Prod.GetType
                                    Dim prodproperties() As Reflection.PropertyInfo = prodtype.GetProperties()
                                    For Each property3 In Testproperties
                                        For Each property4 In ProdProperties
                                            ' FromStructure.SampleStruktur is the same object as
                                            ' Test, so this check reads the source value of the
                                            ' property being matched.
                                            If property3.Name = property4.Name AndAlso property3.GetValue(FromStructure.SampleStruktur, Nothing) IsNot Nothing Then
                                                If property3.PropertyType.IsArray Then
                                                    Select Case property3.Name
                                                        Case "supplRemarks"
                                                            ' Rebuilt like AnalysisStruktur. For example, one
                                                            ' source remark gives a DataCount(0) whose remarkId,
                                                            ' remark and remarkType are copied by name.
                                                            Dim sourceArray As Object = Array.CreateInstance(property3.PropertyType.GetElementType, FromStructure.SampleStruktur.supplRemarks.Length)
                                                            Dim DataCount(FromStructure.SampleStruktur.supplRemarks.Length - 1) As BBoringProd20.supplRemarksStruktur
                                                            For j As Integer = 0 To DataCount.Length - 1
                                                                sourceArray(j) = property3.GetValue(FromStructure.SampleStruktur, Nothing)(j)
                                                                DataCount(j) = New BBoringProd20.supplRemarksStruktur
                                                                Dim sourcestrutype As Type = sourceArray(j).GetType()
                                                                Dim sourceStrutproperties() As Reflection.PropertyInfo = sourcestrutype.GetProperties()
                                                                Dim destintype As Type = DataCount(j).GetType()
                                                                Dim destinstrutproperties() As Reflection.PropertyInfo = destintype.GetProperties()

                                                                For Each property5 In sourceStrutproperties
                                                                    For Each property6 In destinstrutproperties
                                                                        If property5.Name = property6.Name Then
                                                                            property6.SetValue(DataCount(j), property5.GetValue(sourceArray(j), Nothing), Nothing)
                                                                            Exit For
                                                                        End If
                                                                    Next
                                                                Next
                                                                ' Prod.supplRemarks is set to the whole DataCount
                                                                ' array after each element, so after the last pass
                                                                ' it holds every converted element.
                                                                property4.SetValue(Prod, DataCount, Nothing)
                                                            Next
                                                        Case Else
                                                            ' Any other array in SampleStruktur fails the
                                                            ' conversion. The message uses the outer property
                                                            ' name, which here is SampleStruktur.
                                                            ErrMessage = "Ugyldigt array i waterSampleContentStruktur->SampleStruktur: " & property1.Name
                                                            Return False
                                                    End Select
                                                Else
                                                    property4.SetValue(Prod, property3.GetValue(Test, Nothing), Nothing)
                                                End If
                                                Exit For
                                            End If
                                        Next
                                    Next
                                    property1.SetValue(ctest, Prod, Nothing)
                                Case Else
                                    ' Properties not listed above are assigned directly. This
                                    ' works only when the source value fits the destination
                                    ' property's type; otherwise SetValue throws and the
                                    ' conversion returns False.
                                    property1.SetValue(ctest, property2.GetValue(FromStructure, Nothing), Nothing)
                            End Select
                        End If

                        ' Stops searching source properties once this destination property has
                        ' been handled.
                        Exit For
                    End If
                Next
            Next

            ' Assigned only after every property has been processed, so a failed conversion leaves
            ' the caller's variable unchanged.
            ToStructure = ctest
            Return True
        Catch ex As System.Exception
            ErrMessage = ex.Message
            Return False
        End Try
    End Function


    'Struktur opret convert
    Public Function ConvertwaterSampleContentProdToTest(ByVal FromStructure As BBoringProd20.waterSampleContentStruktur, ByRef ToStructure As BBoringTest20.waterSampleContentStruktur, ByRef ErrMessage As String) As Boolean
        ' Mirror of ConvertwaterSampleContentTestToProd: it builds a new BBoringTest20 content
        ' from a Prod one with the same matching, array and nested-part rules, so a change to one
        ' usually needs the same change in the other. Here ctest and propertiesTest really are the
        ' Test destination and propertiesProd the Prod source. Save uses it in test mode before
        ' creating or updating.
        Try
            Dim ctest As New BBoringTest20.waterSampleContentStruktur
            Dim typeTest As Type = ctest.GetType
            Dim propertiesTest() As Reflection.PropertyInfo = typeTest.GetProperties()

            Dim typeProd As Type = FromStructure.GetType
            Dim propertiesProd() As Reflection.PropertyInfo = typeProd.GetProperties()

            ' Destination properties are in the outer loop and source properties in the inner one;
            ' only the first writable, same-named, non-Nothing match is copied, and then Exit For
            ' moves on.
            For Each property1 In Propertiestest
                For Each property2 In PropertiesProd
                    If property1.Name = property2.Name AndAlso property2.GetValue(FromStructure, Nothing) IsNot Nothing AndAlso property1.CanWrite Then
                        If property2.PropertyType.IsArray Then
                            Select Case property2.Name
                                Case "AnalysisStruktur"
                                    ' The holding array has the Prod element type and the source's
                                    ' length. For example, two analyses fill DataCount(0) and
                                    ' DataCount(1) with new BBoringTest20.analysisStruktur objects
                                    ' copied by name.
                                    Dim sourceArray As Object = Array.CreateInstance(property2.PropertyType.GetElementType, FromStructure.AnalysisStruktur.Length)
                                    Dim DataCount(FromStructure.AnalysisStruktur.Length - 1) As BBoringTest20.analysisStruktur
                                    For j As Integer = 0 To DirectCast(sourceArray, Array).Length - 1
                                        sourceArray(j) = property2.GetValue(FromStructure, Nothing)(j)
                                        DataCount(j) = New BBoringTest20.analysisStruktur
                                        Dim sourcestrutype As Type = sourceArray(j).GetType()
                                        Dim sourceStrutproperties() As Reflection.PropertyInfo = sourcestrutype.GetProperties()
                                        Dim destintype As Type = DataCount(j).GetType()
                                        Dim destinstrutproperties() As Reflection.PropertyInfo = destintype.GetProperties()

                                        For Each property3 In sourceStrutproperties
                                            For Each property4 In destinstrutproperties
                                                If property3.Name = property4.Name Then
                                                    property4.SetValue(DataCount(j), property3.GetValue(sourceArray(j), Nothing), Nothing)
                                                    Exit For
                                                End If
                                            Next
                                        Next
                                    Next
                                    property1.SetValue(ctest, DataCount, Nothing)
                                Case Else
                                    ErrMessage = "Ugyldigt array i waterSampleeContentStruktur: " & property1.Name
                                    Return False
                            End Select
                        Else
                            ' Each known part gets a fresh test-type object filled by name from
                            ' the Prod object, because a Prod-class value cannot be set into a
                            ' Test-typed property.
                            Select Case property1.Name
                                Case "WaterSampleStruktur"
                                    Dim Prod As BBoringProd20.waterSampleStruktur = property2.GetValue(FromStructure, Nothing)
                                    Dim Test As New BBoringTest20.waterSampleStruktur
                                    Dim prodtype As Type = Prod.GetType
                                    Dim prodproperties() As Reflection.PropertyInfo = prodtype.GetProperties()
                                    Dim testtype As Type = Test.GetType
                                    Dim testproperties() As Reflection.PropertyInfo = testtype.GetProperties()
                                    For Each property3 In Prodproperties
                                        For Each property4 In TestProperties
                                            If property3.Name = property4.Name Then
                                                property4.SetValue(Test, property3.GetValue(Prod, Nothing), Nothing)
                                                Exit For
                                            End If
                                        Next
                                    Next
                                    property1.SetValue(ctest, Test, Nothing)
                                Case "BoreholeIdentifierStruktur"
                                    Dim Prod As BBoringProd20.boreholeIdentifierStruktur = property2.GetValue(FromStructure, Nothing)
                                    Dim Test As New BBoringTest20.boreholeIdentifierStruktur
                                    Dim prodtype As Type = Prod.GetType
                                    Dim prodproperties() As Reflection.PropertyInfo = prodtype.GetProperties()
                                    Dim testtype As Type = Test.GetType
                                    Dim testproperties() As Reflection.PropertyInfo = testtype.GetProperties()
                                    For Each property3 In Prodproperties
                                        For Each property4 In TestProperties
                                            If property3.Name = property4.Name Then
                                                property4.SetValue(Test, property3.GetValue(Prod, Nothing), Nothing)
                                                Exit For
                                            End If
                                        Next
                                    Next
                                    property1.SetValue(ctest, Test, Nothing)
                                Case "PlantIdentifierStruktur"
                                    Dim Prod As BBoringProd20.plantIdentifierStruktur = property2.GetValue(FromStructure, Nothing)
                                    Dim Test As New BBoringTest20.plantIdentifierStruktur
                                    Dim prodtype As Type = Prod.GetType
                                    Dim prodproperties() As Reflection.PropertyInfo = prodtype.GetProperties()
                                    Dim testtype As Type = Test.GetType
                                    Dim testproperties() As Reflection.PropertyInfo = testtype.GetProperties()
                                    For Each property3 In Prodproperties
                                        For Each property4 In TestProperties
                                            If property3.Name = property4.Name Then
                                                property4.SetValue(Test, property3.GetValue(Prod, Nothing), Nothing)
                                                Exit For
                                            End If
                                        Next
                                    Next
                                    property1.SetValue(ctest, Test, Nothing)
                                Case "SampleIdentifierStruktur"
                                    Dim Prod As BBoringProd20.sampleIdentifierStruktur = property2.GetValue(FromStructure, Nothing)
                                    Dim Test As New BBoringTest20.sampleIdentifierStruktur
                                    Dim prodtype As Type = Prod.GetType
                                    Dim prodproperties() As Reflection.PropertyInfo = prodtype.GetProperties()
                                    Dim testtype As Type = Test.GetType
                                    Dim testproperties() As Reflection.PropertyInfo = testtype.GetProperties()
                                    For Each property3 In Prodproperties
                                        For Each property4 In TestProperties
                                            If property3.Name = property4.Name Then
                                                property4.SetValue(Test, property3.GetValue(Prod, Nothing), Nothing)
                                                Exit For
                                            End If
                                        Next
                                    Next
                                    property1.SetValue(ctest, Test, Nothing)
                                Case "SampleSiteIdentifierStruktur"
                                    Dim Prod As BBoringProd20.sampleSiteIdentifierStruktur = property2.GetValue(FromStructure, Nothing)
                                    Dim Test As New BBoringTest20.sampleSiteIdentifierStruktur
                                    Dim prodtype As Type = Prod.GetType
                                    Dim prodproperties() As Reflection.PropertyInfo = prodtype.GetProperties()
                                    Dim testtype As Type = Test.GetType
                                    Dim testproperties() As Reflection.PropertyInfo = testtype.GetProperties()
                                    For Each property3 In Prodproperties
                                        For Each property4 In Testproperties
                                            If property3.Name = property4.Name Then
                                                property4.SetValue(Test, property3.GetValue(Prod, Nothing), Nothing)
                                                Exit For
                                            End If
                                        Next
                                    Next
                                    property1.SetValue(ctest, Test, Nothing)
                                ' Handled separately to convert supplRemarks and to skip source
                                ' values that are Nothing.
                                Case "SampleStruktur"
                                    Dim Prod As BBoringProd20.sampleStruktur = property2.GetValue(FromStructure, Nothing)
                                    Dim Test As New BBoringTest20.sampleStruktur
                                    Dim prodtype As Type = Prod.GetType
                                    Dim prodproperties() As Reflection.PropertyInfo = prodtype.GetProperties()
                                    Dim testtype As Type = Test.GetType
                                    Dim testproperties() As Reflection.PropertyInfo = testtype.GetProperties()
                                    For Each property3 In Prodproperties
                                        For Each property4 In Testproperties
                                            If property3.Name = property4.Name AndAlso property3.GetValue(FromStructure.SampleStruktur, Nothing) IsNot Nothing Then
                                                If property3.PropertyType.IsArray Then
                                                    Select Case property3.Name
                                                        Case "supplRemarks"
                                                            Dim sourceArray As Object = Array.CreateInstance(property3.PropertyType.GetElementType, FromStructure.SampleStruktur.supplRemarks.Length)
                                                            Dim DataCount(FromStructure.SampleStruktur.supplRemarks.Length - 1) As BBoringTest20.supplRemarksStruktur
                                                            For j As Integer = 0 To DataCount.Length - 1
                                                                sourceArray(j) = property3.GetValue(FromStructure.SampleStruktur, Nothing)(j)
                                                                DataCount(j) = New BBoringTest20.supplRemarksStruktur
                                                                Dim sourcestrutype As Type = sourceArray(j).GetType()
                                                                Dim sourceStrutproperties() As Reflection.PropertyInfo = sourcestrutype.GetProperties()
                                                                Dim destintype As Type = DataCount(j).GetType()
                                                                Dim destinstrutproperties() As Reflection.PropertyInfo = destintype.GetProperties()

                                                                For Each property5 In sourceStrutproperties
                                                                    For Each property6 In destinstrutproperties
                                                                        If property5.Name = property6.Name Then
                                                                            property6.SetValue(DataCount(j), property5.GetValue(sourceArray(j), Nothing), Nothing)
                                                                            Exit For
                                                                        End If
                                                                    Next
                                                                Next
                                                                ' Assigned after each element; the last assignment
                                                                ' leaves the full converted array on Test.
                                                                property4.SetValue(Test, DataCount, Nothing)
                                                            Next
                                                        Case Else
                                                            ErrMessage = "Ugyldigt array i waterSampleContentStruktur->SampleStruktur: " & property1.Name
                                                            Return False
                                                    End Select
                                                Else
                                                    property4.SetValue(Test, property3.GetValue(Prod, Nothing), Nothing)
                                                End If
                                                Exit For
                                            End If
                                        Next
                                    Next
                                    property1.SetValue(ctest, Test, Nothing)
                                ' Remaining properties are assigned directly and must already have
                                ' a type that fits the Test property, otherwise the Catch returns
                                ' False with the exception message.
                                Case Else
                                    property1.SetValue(ctest, property2.GetValue(FromStructure, Nothing), Nothing)
                            End Select
                        End If

                        Exit For
                    End If
                Next
            Next

            ' Reached only when nothing failed; in test mode this is the structure that Save
            ' sends.
            ToStructure = ctest
            Return True
        Catch ex As System.Exception
            ErrMessage = ex.Message
            Return False
        End Try
    End Function


End Class
