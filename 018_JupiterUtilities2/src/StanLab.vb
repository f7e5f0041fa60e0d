' Reads, saves and deactivates analysis results for one analysis type through a web service that
' exists as two parallel proxy families, BBoringTest20 and BBoringProd20, chosen per instance by
' UseTestServices. The constructor loads results either by sample or by result identifiers into
' the public AnalysisStructure array, which is always held in the BBoringProd20 types. Test
' responses are converted into those types on load, and the array is converted back to test types
' before each test save. Every service call lazily creates and then reuses the service objects
' kept on DMP, using DMP's credentials. Public methods report failure by returning False (or 0)
' and filling the ByRef ErrMessage rather than throwing. Option Compare Text makes the
' property-name matching in the two converters case-insensitive.
Option Compare Text

Imports System.Guid
Imports JupiterUtilities2.BBoringProd20
Imports Utilities
Imports System.Reflection
Imports JupiterUtilities2.StanLab

Public Class StanLab

    ''' <summary>
    ''' Sent as AnalysisTypeText in every find, save and deactivate request, so one instance works
    ''' on a single analysis type.
    ''' </summary>
    Public Project As String
    ''' <summary>
    ''' Assigned only on the identifier load path in the constructor; True when the identifier load
    ''' succeeded.
    ''' </summary>
    Public Exist As Boolean
    ''' <summary>
    ''' Assigned only on the sample load path in the constructor; the identifier path leaves it at
    ''' its default.
    ''' </summary>
    Public HasError As Boolean
    ''' <summary>
    ''' Holds the loaded or caller-prepared analyses in BBoringProd20 form in both service modes;
    ''' the save and deactivate methods read it, and it stays Nothing until a load assigns it.
    ''' </summary>
    Public AnalysisStructure As BBoringProd20.AnalysisStructureType()
    ''' <summary>
    ''' Chooses between the BBoringTest20 proxy (with conversion) and the BBoringProd20 proxy in
    ''' every method; set once by the constructor.
    ''' </summary>
    Public UseTestServices As Boolean

    ''' <summary>
    ''' A positive SampleId takes precedence and AnalysisIds is then ignored; zero or a negative
    ''' SampleId loads by identifiers instead. For example, SampleId 0 with two identifiers expects
    ''' exactly two analyses back.
    ''' </summary>
    Public Sub New(Project As String, AnalysisIds As String(), SampleId As Integer, UseTest As Boolean)
        Try
            Dim msg As String = ""
            Me.Project = Project
            UseTestServices = UseTest

            If SampleId > 0 Then
                If LoadAnalysisFromSample(SampleId, msg) Then
                    HasError = False
                Else
                    ' The sample path shows the failure text in a message box, while the
                    ' identifier path only records the outcome in Exist and discards msg.
                    MsgBox(msg)
                    HasError = True
                End If
            Else
                Exist = LoadAnalysisFromIds(AnalysisIds, msg)
            End If

        Catch ex As System.Exception
            ' Any exception ends construction quietly; fields already assigned keep their values.
            Return
        End Try
    End Sub

    ''' <summary>
    ''' Fetches the analyses whose result identifiers are in AnalysisIds and stores them in
    ''' AnalysisStructure. Returns False with ErrMessage filled when no identifiers are given, the
    ''' returned count differs from the requested count, a conversion fails, or an exception occurs
    ''' (its full ToString text); it also returns False when the service object cannot be created.
    ''' </summary>
    Private Function LoadAnalysisFromIds(AnalysisIds As String(), ByRef ErrMessage As String) As Boolean
        Try
            ' An empty array is refused before any service call; a Nothing array throws here and
            ' is reported through the Catch.
            If AnalysisIds.Length <= 0 Then
                ErrMessage = "Der er ikke angivet AnalysisId"
                Return False
            End If

            ' Each method repeats this branch: test mode talks to DMP.BBServiceTest with
            ' BBoringTest20 types, otherwise DMP.BBServiceProd with BBoringProd20 types.
            If UseTestServices Then
                ' The service object is created once and cached on DMP for all later calls;
                ' ErrMessage is passed ByRef to the creation call and returned as it is when that
                ' call yields Nothing.
                If DMP.BBServiceTest Is Nothing Then
                    DMP.BBServiceTest = DMP.GetBBoringServiceTest20(DMP.Username, DMP.Password, ErrMessage)
                    If DMP.BBServiceTest Is Nothing Then
                        Return False
                    End If
                End If

                Dim ReqParam As New BBoringTest20.FindResultsRequest()
                ReqParam.AnalysisTypeText = Project
                ReqParam.SystemText = "JUPITER"
                ' Fixed, wide date bounds given as day/month/year text; the sample load uses
                ' DateSerial values instead.
                ReqParam.FromDate = "01/01/0001"
                ReqParam.ToDate = "31/12/2099"

                Dim FindResultsStructure As New BBoringTest20.FindAnalysisResultStructureType()
                ' The whole identifier array is sent in a single request.
                FindResultsStructure.AnalysisResultIdentifier = AnalysisIds
                ReqParam.FindAnalysisResultStructure = FindResultsStructure

                Dim Res As New BBoringTest20.FindResultsResponse()
                ' The response replaces the freshly created instance; a response whose
                ' AnalysisStructure is Nothing throws at the count check and ends in the Catch.
                Res = DMP.BBServiceTest.FindResults(ReqParam)

                ' A count mismatch fails the whole load; for example, three identifiers with two
                ' analyses returned gives False, and AnalysisStructure is not touched because the
                ' ReDim comes after this check.
                If Not Res.AnalysisStructure.Length = AnalysisIds.Length Then
                    ErrMessage = "Stanlab: Antal analyser returneret stemmer ikke med det antal der blev forespurgt på."
                    Return False
                End If

                ' ReDim sizes the field to the response and discards earlier content; each test
                ' analysis is then converted into a fresh production instance, and a failed
                ' conversion returns False, leaving later slots Nothing.
                ReDim AnalysisStructure(Res.AnalysisStructure.Length - 1)
                If Res.AnalysisStructure.Length > 0 Then
                    Dim Ok As Boolean
                    For i As Integer = 0 To Res.AnalysisStructure.Length - 1
                        AnalysisStructure(i) = New BBoringProd20.AnalysisStructureType()
                        Ok = ConvertAnalysisStructureTestToProd(Res.AnalysisStructure(i), AnalysisStructure(i), ErrMessage)
                        If Not Ok Then
                            Return False
                        End If
                    Next
                End If
            Else
                If DMP.BBServiceProd Is Nothing Then
                    DMP.BBServiceProd = DMP.GetBBoringServiceProd20(DMP.Username, DMP.Password, ErrMessage)
                    If DMP.BBServiceProd Is Nothing Then
                        Return False
                    End If
                End If

                Dim ReqParam As New BBoringProd20.FindResultsRequest()
                ReqParam.AnalysisTypeText = Project
                ReqParam.SystemText = "JUPITER"
                ReqParam.FromDate = "01/01/0001"
                ReqParam.ToDate = "31/12/2099"

                Dim FindResultsStructure As New BBoringProd20.FindAnalysisResultStructureType()
                FindResultsStructure.AnalysisResultIdentifier = AnalysisIds
                ReqParam.FindAnalysisResultStructure = FindResultsStructure

                Dim Res As New BBoringProd20.FindResultsResponse()
                Res = DMP.BBServiceProd.FindResults(ReqParam)

                If Not Res.AnalysisStructure.Length = AnalysisIds.Length Then
                    ErrMessage = "Stanlab: Antal analyser returneret stemmer ikke med det antal der blev forespurgt på."
                    Return False
                End If

                If Res.AnalysisStructure.Length > 0 Then
                    ' The response array already has the production type, so it is taken over
                    ' directly with no conversion; the field and the response then refer to the
                    ' same array.
                    AnalysisStructure = Res.AnalysisStructure
                End If
            End If

            Return True

        Catch ex As System.Exception
            ErrMessage = ex.ToString()
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Fetches all analyses of one sample into AnalysisStructure. Unlike the identifier load, the
    ''' number of returned analyses is not checked, so zero results still return True.
    ''' </summary>
    Private Function LoadAnalysisFromSample(SampleId As Integer, ByRef ErrMessage As String) As Boolean
        Try
            If UseTestServices Then
                If DMP.BBServiceTest Is Nothing Then
                    DMP.BBServiceTest = DMP.GetBBoringServiceTest20(DMP.Username, DMP.Password, ErrMessage)
                    If DMP.BBServiceTest Is Nothing Then
                        Return False
                    End If
                End If

                Dim ReqParam As New BBoringTest20.FindResultsRequest()
                ReqParam.AnalysisTypeText = Project
                ReqParam.SystemText = "JUPITER"
                ReqParam.FromDate = DateSerial(1900, 1, 1)
                ReqParam.ToDate = DateSerial(2099, 12, 31)
                ' The integer SampleId is converted implicitly to its decimal text to form the
                ' one-element sample filter; for example, 4711 becomes "4711".
                ReqParam.FindSampleStructure = New String() {SampleId}

                Dim Res As New BBoringTest20.FindResultsResponse()
                Res = DMP.BBServiceTest.FindResults(ReqParam)

                ' With zero results, ReDim to -1 yields an empty array, so on the test path the
                ' field is replaced even when nothing was found.
                ReDim AnalysisStructure(Res.AnalysisStructure.Length - 1)
                If Res.AnalysisStructure.Length > 0 Then
                    Dim Ok As Boolean
                    For i As Integer = 0 To Res.AnalysisStructure.Length - 1
                        AnalysisStructure(i) = New BBoringProd20.AnalysisStructureType()
                        Ok = ConvertAnalysisStructureTestToProd(Res.AnalysisStructure(i), AnalysisStructure(i), ErrMessage)
                        If Not Ok Then
                            Return False
                        End If
                    Next
                End If
            Else
                If DMP.BBServiceProd Is Nothing Then
                    DMP.BBServiceProd = DMP.GetBBoringServiceProd20(DMP.Username, DMP.Password, ErrMessage)
                    If DMP.BBServiceProd Is Nothing Then
                        Return False
                    End If
                End If

                Dim ReqParam As New BBoringProd20.FindResultsRequest()
                ReqParam.AnalysisTypeText = Project
                ReqParam.SystemText = "JUPITER"
                ReqParam.FromDate = DateSerial(1900, 1, 1)
                ReqParam.ToDate = DateSerial(2099, 12, 31)
                ReqParam.FindSampleStructure = New String() {SampleId}

                Dim Res As New BBoringProd20.FindResultsResponse()
                Res = DMP.BBServiceProd.FindResults(ReqParam)

                ' On the production path an empty response leaves AnalysisStructure as it was,
                ' which is Nothing when called from the constructor.
                If Res.AnalysisStructure.Length > 0 Then
                    AnalysisStructure = Res.AnalysisStructure
                End If
            End If

            Return True

        Catch ex As System.Exception
            ErrMessage = ex.ToString()
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Writes back analyses whose result rows all pass the existing-identifier check. Returns True
    ''' only when the service answers with as many analyses as were sent.
    ''' </summary>
    Public Function SaveExistingAnalysis(ByRef ErrMessage As String) As Boolean
        Try
            ' An empty array fails with a message; a Nothing AnalysisStructure throws and comes
            ' back as the exception text.
            If AnalysisStructure.Length < 1 Then
                ErrMessage = "No data in AnalysisStructure"
                Return False
            End If

            ' Every result row of every analysis is checked before anything is sent, so one row
            ' that fails the identifier test rejects the whole save.
            For i As Integer = 0 To AnalysisStructure.Length - 1
                For j As Integer = 0 To AnalysisStructure(i).AnalysisResultStructure.Length - 1
                    If nz(AnalysisStructure(i).AnalysisResultStructure(j).AnalysisResultIdentifier, -1) < 0 Then
                        ErrMessage = "SaveExistingAnalysis: der kan kun opdateres eksisterende analyseværdier med denne funktion"
                        Return False
                    End If
                Next
            Next

            If UseTestServices Then
                If DMP.BBServiceTest Is Nothing Then
                    DMP.BBServiceTest = DMP.GetBBoringServiceTest20(DMP.Username, DMP.Password, ErrMessage)
                    If DMP.BBServiceTest Is Nothing Then
                        Return False
                    End If
                End If

                Dim Ok As Boolean
                ' The production-typed field is copied into a new test-typed array element by
                ' element; the field itself is not changed.
                Dim NewStructure(AnalysisStructure.Length - 1) As BBoringTest20.AnalysisStructureType
                For i As Integer = 0 To AnalysisStructure.Length - 1
                    Ok = ConvertAnalysisStructureProdToTest(AnalysisStructure(i), NewStructure(i), ErrMessage)
                    If Not Ok Then
                        Return False
                    End If
                Next

                Dim ReqParam As New BBoringTest20.SaveResultsRequest
                ReqParam.AnalysisTypeText = Project
                ReqParam.SystemText = "JUPITER"
                ReqParam.AnalysisStructure = NewStructure

                Dim saveResultsResp As BBoringTest20.SaveResultsResponse = DMP.BBServiceTest.SaveResults(ReqParam)

                ' A Nothing response is reported without touching AnalysisStructure.
                If saveResultsResp Is Nothing Then
                    ErrMessage = "SaveResults: no response"
                    Return False
                End If

                ' Only the analysis count of the response is compared; its content is not copied
                ' back into AnalysisStructure.
                If saveResultsResp.AnalysisStructure.Length <> AnalysisStructure.Length Then
                    ErrMessage = "Antal analyser som returneres stemmer ikke med det antal som skulle gemmes"
                    Return False
                End If
            Else
                If DMP.BBServiceProd Is Nothing Then
                    DMP.BBServiceProd = DMP.GetBBoringServiceProd20(DMP.Username, DMP.Password, ErrMessage)
                    If DMP.BBServiceProd Is Nothing Then
                        Return False
                    End If
                End If

                Dim ReqParam As New BBoringProd20.SaveResultsRequest
                ReqParam.AnalysisTypeText = Project
                ReqParam.SystemText = "JUPITER"
                ' In production mode the field is sent as it is, with no conversion.
                ReqParam.AnalysisStructure = AnalysisStructure

                Dim saveResultsResp As BBoringProd20.SaveResultsResponse = DMP.BBServiceProd.SaveResults(ReqParam)

                If saveResultsResp Is Nothing Then
                    ErrMessage = "SaveResults: no response"
                    Return False
                End If

                If saveResultsResp.AnalysisStructure.Length <> AnalysisStructure.Length Then
                    ErrMessage = "Antal analyser som returneres stemmer ikke med det antal som skulle gemmes"
                    Return False
                End If
            End If

            Return True

        Catch ex As System.Exception
            ErrMessage = ex.ToString()
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Inserts one new result row and returns the identifier from the service response, parsed as a
    ''' Guid, through JupiterId. AnalysisStructure must hold exactly one analysis with exactly one
    ''' result row, and that row must pass the new-row identifier check.
    ''' </summary>
    Public Function SaveNewAnalysis(ByRef JupiterId As Guid, ByRef ErrMessage As String) As Boolean
        Try
            ' Cleared first, so a successful call leaves no stale text from an earlier call.
            ErrMessage = ""

            ' The two counts are checked separately; for example, one analysis with two result
            ' rows fails at the second check with the same message.
            If AnalysisStructure.Length <> 1 Then
                ErrMessage = "Exactly one row can be inserted using this function"
                Return False
            End If
            If Not AnalysisStructure(0).AnalysisResultStructure.Length = 1 Then
                ErrMessage = "Exactly one row can be inserted using this function"
                Return False
            End If
            ' The nz result is rejected here when above zero, whereas SaveExistingAnalysis rejects
            ' it when below zero.
            If nz(AnalysisStructure(0).AnalysisResultStructure(0).AnalysisResultIdentifier, -1) > 0 Then
                ErrMessage = "SaveNewAnalysis: der kan ikke opdateres eksisterende analyseværdier med denne funktion"
                Return False
            End If

            If UseTestServices Then
                If DMP.BBServiceTest Is Nothing Then
                    DMP.BBServiceTest = DMP.GetBBoringServiceTest20(DMP.Username, DMP.Password, ErrMessage)
                    If DMP.BBServiceTest Is Nothing Then
                        Return False
                    End If
                End If

                ' The single analysis is converted to test types; a failed conversion keeps the
                ' converter's message in ErrMessage.
                Dim NewStructure(AnalysisStructure.Length - 1) As BBoringTest20.AnalysisStructureType
                For i As Integer = 0 To AnalysisStructure.Length - 1
                    If Not ConvertAnalysisStructureProdToTest(AnalysisStructure(i), NewStructure(i), ErrMessage) Then
                        Return False
                    End If
                Next

                Dim ReqParam As New BBoringTest20.SaveResultsRequest
                ReqParam.AnalysisTypeText = Project
                ReqParam.SystemText = "JUPITER"
                ReqParam.AnalysisStructure = NewStructure

                Dim saveResultsResp As BBoringTest20.SaveResultsResponse = DMP.BBServiceTest.SaveResults(ReqParam)

                If saveResultsResp Is Nothing Then
                    ErrMessage = "SaveResults: no response"
                    Return False
                End If

                If saveResultsResp.AnalysisStructure.Length <> AnalysisStructure.Length Then
                    ErrMessage = "Antal analyser som returneres stemmer ikke med det antal som skulle gemmes"
                    Return False
                End If

                ' Guid.Parse turns the first returned result identifier into JupiterId; text that
                ' is not in Guid form throws FormatException, which the Catch turns into False.
                JupiterId = Parse(saveResultsResp.AnalysisStructure(0).AnalysisResultStructure(0).AnalysisResultIdentifier)
            Else
                If DMP.BBServiceProd Is Nothing Then
                    DMP.BBServiceProd = DMP.GetBBoringServiceProd20(DMP.Username, DMP.Password, ErrMessage)
                    If DMP.BBServiceProd Is Nothing Then
                        Return False
                    End If
                End If

                Dim ReqParam As New BBoringProd20.SaveResultsRequest
                ReqParam.AnalysisTypeText = Project
                ReqParam.SystemText = "JUPITER"
                ReqParam.AnalysisStructure = AnalysisStructure

                Dim saveResultsResp As BBoringProd20.SaveResultsResponse = DMP.BBServiceProd.SaveResults(ReqParam)

                If saveResultsResp Is Nothing Then
                    ErrMessage = "SaveResults: no response"
                    Return False
                End If

                If saveResultsResp.AnalysisStructure.Length <> AnalysisStructure.Length Then
                    ErrMessage = "Antal analyser som returneres stemmer ikke med det antal som skulle gemmes"
                    Return False
                End If

                ' Same parse as on the test path, taken from the production response.
                JupiterId = Parse(saveResultsResp.AnalysisStructure(0).AnalysisResultStructure(0).AnalysisResultIdentifier)
            End If

            Return True

        Catch ex As System.Exception
            ErrMessage = ex.ToString()
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Deactivates the results listed in DeleteAnalysisIds, which are sent as given and are not
    ''' compared with AnalysisStructure; AnalysisStructure must still be non-empty for the call to
    ''' proceed.
    ''' </summary>
    Public Function Deactivate(DeleteAnalysisIds As String(), ByRef ErrMessage As String) As Boolean
        Try
            If AnalysisStructure.Length < 1 Then
                ErrMessage = "No data in AnalysisStructure"
                Return False
            End If

            If UseTestServices Then
                If DMP.BBServiceTest Is Nothing Then
                    DMP.BBServiceTest = DMP.GetBBoringServiceTest20(DMP.Username, DMP.Password, ErrMessage)
                    If DMP.BBServiceTest Is Nothing Then
                        Return False
                    End If
                End If

                Dim ReqParam As New BBoringTest20.DeactivateResultsRequest
                ReqParam.AnalysisTypeText = Project
                ReqParam.SystemText = "JUPITER"
                ' The identifiers go straight into the request; only a Nothing response counts as
                ' failure, and the response content is not inspected.
                ReqParam.AnalysisResultIdentifier = DeleteAnalysisIds

                Dim deactivateResults As BBoringTest20.DeactivateResultsResponse = DMP.BBServiceTest.DeactivateResults(ReqParam)

                If deactivateResults Is Nothing Then
                    ErrMessage = "DeactivateResults: no response"
                    Return False
                End If
            Else
                If DMP.BBServiceProd Is Nothing Then
                    DMP.BBServiceProd = DMP.GetBBoringServiceProd20(DMP.Username, DMP.Password, ErrMessage)
                    If DMP.BBServiceProd Is Nothing Then
                        Return False
                    End If
                End If
            End If

            Return True

        Catch ex As System.Exception
            ErrMessage = ex.ToString()
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Builds and saves one fixed sample analysis through the test service and returns the
    ''' identifier of its first result row. When UseTestServices is False nothing is sent and the
    ''' function falls through to return 0; it also returns 0 on any exception or failed service
    ''' creation, since Return Nothing is 0 for Integer.
    ''' </summary>
    Public Function CreateUpdateTESTAnalysis(SampleId As Integer, AnalysisId As Integer, ByRef ErrMessage As String) As Integer
        Try
            If UseTestServices Then
                If DMP.BBServiceTest Is Nothing Then
                    DMP.BBServiceTest = DMP.GetBBoringServiceTest20(DMP.Username, DMP.Password, ErrMessage)
                    If DMP.BBServiceTest Is Nothing Then
                        Return Nothing
                    End If
                End If

                Dim ReqParam As New BBoringTest20.SaveResultsRequest
                ReqParam.AnalysisTypeText = Project
                ReqParam.SystemText = "JUPITER"


                ' This local array shadows the AnalysisStructure field, so the field is neither
                ' read nor changed by this method.
                Dim AnalysisStructure(0) As BBoringTest20.AnalysisStructureType
                AnalysisStructure(0) = New BBoringTest20.AnalysisStructureType
                AnalysisStructure(0).ReportReference = "some text"
                AnalysisStructure(0).Sc1079AnalysisSiteCode = 1
                AnalysisStructure(0).StartDateTime = "10-01-2014"
                AnalysisStructure(0).EndDateTime = "12-01-2014"
                ' EndDateTimeSpecified and SampleReceivedDateTimeSpecified mark their optional
                ' values for serialization, following the XmlSerializer Specified-property
                ' convention.
                AnalysisStructure(0).EndDateTimeSpecified = True
                AnalysisStructure(0).CommentText = "indsat: " + Now.ToString

                Dim SampleStructure As New BBoringTest20.SampleStructureType
                SampleStructure.SampleReference = SampleId
                SampleStructure.SampleReceivedDateTime = "20-02-2015"
                SampleStructure.SampleReceivedDateTimeSpecified = True

                Dim AnalysisResultStructure(0) As BBoringTest20.AnalysisResultStructureType
                AnalysisResultStructure(0) = New BBoringTest20.AnalysisResultStructureType
                ' Only a positive AnalysisId is written as the result identifier; zero or a
                ' negative value leaves the property at its default.
                If AnalysisId > 0 Then
                    AnalysisResultStructure(0).AnalysisResultIdentifier = AnalysisId
                End If
                AnalysisResultStructure(0).Sc1008ParameterCode = 55
                AnalysisResultStructure(0).AccreditedIndicator = True
                AnalysisResultStructure(0).DetectionLimitMeasure = 88
                AnalysisResultStructure(0).ResultMeasure = 78
                AnalysisResultStructure(0).Sc1009MeasurementUnitCode = 3
                AnalysisResultStructure(0).CommentText = "xyz rettet"

                AnalysisStructure(0).SampleStructure = SampleStructure
                AnalysisStructure(0).AnalysisResultStructure = AnalysisResultStructure

                ReqParam.AnalysisStructure = AnalysisStructure
                Dim saveResultsResp As BBoringTest20.SaveResultsResponse = DMP.BBServiceTest.SaveResults(ReqParam)

                ' The returned identifier is converted implicitly to Integer; a Nothing response
                ' throws here, and the Catch returns 0 with the exception message.
                Return saveResultsResp.AnalysisStructure(0).AnalysisResultStructure(0).AnalysisResultIdentifier
            End If

        Catch ex As System.Exception
            ' Only ex.Message is kept here, unlike the load and save methods, which keep the full
            ' ToString text.
            ErrMessage = ex.Message
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' Copies a BBoringTest20 analysis into a new BBoringProd20 analysis by matching public
    ''' property names with reflection, because the two proxy families are distinct types of the
    ''' same shape. Nested executor, sample and analysis structures and each AnalysisResultStructure
    ''' element are rebuilt one level deep in the production type; other values are assigned as they
    ''' are. ToStructure is replaced only after every property is copied; on failure it keeps the
    ''' caller's value and ErrMessage gets ex.Message.
    ''' </summary>
    Public Function ConvertAnalysisStructureTestToProd(FromStructure As BBoringTest20.AnalysisStructureType, ByRef ToStructure As BBoringProd20.AnalysisStructureType, ByRef ErrMessage As String) As Boolean
        Try
            Dim tmpProdAnalysisStructure As New BBoringProd20.AnalysisStructureType
            Dim TypeToInstance As [Type] = tmpProdAnalysisStructure.GetType()
            Dim PropertyInfoArray1 As PropertyInfo() = TypeToInstance.GetProperties()

            Dim FromType As [Type] = FromStructure.GetType()
            Dim FromPropertyInfoArray As PropertyInfo() = FromType.GetProperties()

            ' The outer loop runs over the target's properties and the inner loop over the
            ' source's, giving one name comparison per pair; the Exit For at the end stops the
            ' inner loop after the first match.
            For Each ProductionProp As PropertyInfo In PropertyInfoArray1
                For Each TestProp As PropertyInfo In FromPropertyInfoArray
                    ' Source properties that are Nothing and read-only target properties are
                    ' skipped, so the new instance keeps its default for them; a name present on
                    ' only one side is skipped the same way.
                    If ProductionProp.Name = TestProp.Name AndAlso Not TestProp.GetValue(FromStructure, Nothing) Is Nothing AndAlso ProductionProp.CanWrite Then

                        ' Only the AnalysisResultStructure array can be converted; any other
                        ' array-valued property makes the whole conversion fail with its name in
                        ' ErrMessage.
                        If TestProp.PropertyType.IsArray Then
                            Select Case TestProp.Name
                                Case "AnalysisResultStructure"

                                    ' A source-typed array of the same length receives each
                                    ' element, and a production-typed array of equal length is
                                    ' filled with new instances; for two result rows, both arrays
                                    ' have length 2, and each production row is filled property by
                                    ' property from the matching test row.
                                    Dim TestStructureArray As Object = Array.CreateInstance(TestProp.PropertyType.GetElementType(), FromStructure.AnalysisResultStructure.Length)
                                    Dim ProdStructureArrayLocal As BBoringProd20.AnalysisResultStructureType() = New BBoringProd20.AnalysisResultStructureType(FromStructure.AnalysisResultStructure.Length - 1) {}

                                    For i As Integer = 0 To CType(TestStructureArray, Array).Length - 1
                                        ' Elements are read late-bound through the property value
                                        ' and the Object-typed array.
                                        TestStructureArray(i) = TestProp.GetValue(FromStructure, Nothing)(i)
                                        ProdStructureArrayLocal(i) = New BBoringProd20.AnalysisResultStructureType()

                                        Dim fromAnalysisResultStructureType As [Type] = TestStructureArray(i).GetType()
                                        Dim fromAnalysisResultStructureArray As PropertyInfo() = fromAnalysisResultStructureType.GetProperties()

                                        Dim toAnalysisResultStructureType As [Type] = ProdStructureArrayLocal(i).GetType()
                                        Dim toAnalysisResultStructureArray As PropertyInfo() = toAnalysisResultStructureType.GetProperties()

                                        ' The inner copy matches by name only, without the Nothing
                                        ' and CanWrite checks of the outer level, and assigns each
                                        ' value as it is; SetValue throws when a value's type does
                                        ' not fit the target property, and the Catch then returns
                                        ' False.
                                        For Each ProdProp2 As PropertyInfo In fromAnalysisResultStructureArray
                                            For Each TestProp2 As PropertyInfo In toAnalysisResultStructureArray
                                                If ProdProp2.Name = TestProp2.Name Then
                                                    TestProp2.SetValue(ProdStructureArrayLocal(i), ProdProp2.GetValue(TestStructureArray(i), Nothing), Nothing)
                                                    Exit For
                                                End If
                                            Next
                                        Next

                                    Next

                                    ProductionProp.SetValue(tmpProdAnalysisStructure, ProdStructureArrayLocal, Nothing)

                                Case Else
                                    ErrMessage = "Ugyldigt array i AnalysisStructureType: " & ProductionProp.Name
                                    Return False
                            End Select

                        Else
                            Select Case TestProp.Name

                                ' These three properties share the executor type, so one branch
                                ' rebuilds whichever of them is being copied as a new production
                                ' executor, with same-named values copied across.
                                Case "ExecutedByStructure", "AnalysisResponsibleStructure", "OrderedByStructure"

                                    Dim tmpExecutorStructureTest As BBoringTest20.ExecutorStructureType = TestProp.GetValue(FromStructure, Nothing)
                                    Dim ProductionExecutor As New BBoringProd20.ExecutorStructureType

                                    Dim testExecutorType As [Type] = tmpExecutorStructureTest.GetType
                                    Dim testExecutorArray As PropertyInfo() = testExecutorType.GetProperties()

                                    Dim productionExecutorType As [Type] = ProductionExecutor.GetType()
                                    Dim productionExecutorArray As PropertyInfo() = productionExecutorType.GetProperties()

                                    For Each TestProp2 As PropertyInfo In testExecutorArray

                                        For Each ProdProp2 As PropertyInfo In productionExecutorArray
                                            If TestProp2.Name = ProdProp2.Name Then
                                                ProdProp2.SetValue(ProductionExecutor, TestProp2.GetValue(tmpExecutorStructureTest, Nothing), Nothing)
                                                Exit For
                                            End If
                                        Next
                                    Next

                                    ' The rebuilt executor is set on the new instance, so the
                                    ' result never holds the source executor object itself.
                                    ProductionProp.SetValue(tmpProdAnalysisStructure, ProductionExecutor, Nothing)

                                ' Sample and nested analysis structures are rebuilt the same way,
                                ' one level deep; their own properties are assigned directly and
                                ' not converted further.
                                Case "SampleStructure"
                                    Dim tmpSampleStructureTest As BBoringTest20.SampleStructureType = TestProp.GetValue(FromStructure, Nothing)
                                    Dim ProductionSample As New BBoringProd20.SampleStructureType

                                    Dim testSampleStructureType As [Type] = tmpSampleStructureTest.GetType()
                                    Dim testSampleStructureArray As PropertyInfo() = testSampleStructureType.GetProperties()

                                    Dim productionSampleStructureType As [Type] = ProductionSample.GetType()
                                    Dim productionSampleStructureArray As PropertyInfo() = productionSampleStructureType.GetProperties()

                                    For Each TestProp2 As PropertyInfo In testSampleStructureArray
                                        For Each ProdProp2 As PropertyInfo In productionSampleStructureArray
                                            If TestProp2.Name = ProdProp2.Name Then
                                                ProdProp2.SetValue(ProductionSample, TestProp2.GetValue(tmpSampleStructureTest, Nothing), Nothing)
                                                Exit For
                                            End If
                                        Next
                                    Next

                                    ProductionProp.SetValue(tmpProdAnalysisStructure, ProductionSample, Nothing)

                                Case "AnalysisStructure"
                                    Dim tmpAnalysisStructureTest As BBoringTest20.AnalysisStructureType = TestProp.GetValue(FromStructure, Nothing)
                                    Dim ProductionAnalysis As New BBoringProd20.AnalysisStructureType

                                    Dim testAnalysisStructureType As [Type] = tmpAnalysisStructureTest.GetType()
                                    Dim testAnalysisStructureArray As PropertyInfo() = testAnalysisStructureType.GetProperties()

                                    Dim productionAnalysisStructureType As [Type] = ProductionAnalysis.GetType()
                                    Dim productionAnalysisStructureArray As PropertyInfo() = productionAnalysisStructureType.GetProperties()

                                    For Each TestProp2 As PropertyInfo In testAnalysisStructureArray
                                        For Each ProdProp2 As PropertyInfo In productionAnalysisStructureArray
                                            If TestProp2.Name = ProdProp2.Name Then
                                                ProdProp2.SetValue(ProductionAnalysis, TestProp2.GetValue(tmpAnalysisStructureTest, Nothing), Nothing)
                                                Exit For
                                            End If
                                        Next
                                    Next

                                    ProductionProp.SetValue(tmpProdAnalysisStructure, ProductionAnalysis, Nothing)

                                Case Else
                                    ' Any remaining non-array value, such as text, numbers and
                                    ' Specified flags, is assigned directly from source to target.
                                    ProductionProp.SetValue(tmpProdAnalysisStructure, TestProp.GetValue(FromStructure, Nothing), Nothing)

                            End Select
                        End If

                        Exit For
                    End If
                Next
            Next

            ' Assigned only at the end, so a failure anywhere above leaves ToStructure as the
            ' caller passed it.
            ToStructure = tmpProdAnalysisStructure

            Return True

        Catch ex As System.Exception
            ErrMessage = ex.Message
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Mirrors ConvertAnalysisStructureTestToProd in the other direction and is used before every
    ''' test-service save. It iterates over the test type's properties and finds same-named
    ''' production values that are not Nothing. It rebuilds the result array and the executor,
    ''' sample and nested analysis structures as test types, and copies everything else directly.
    ''' </summary>
    Public Function ConvertAnalysisStructureProdToTest(FromStructure As BBoringProd20.AnalysisStructureType, ByRef ToStructure As BBoringTest20.AnalysisStructureType, ByRef ErrMessage As String) As Boolean
        Try
            Dim tmpTestAnalysisStructure As New BBoringTest20.AnalysisStructureType
            Dim TypeToInstance As [Type] = tmpTestAnalysisStructure.GetType()
            Dim PropertyInfoArray1 As PropertyInfo() = TypeToInstance.GetProperties()

            Dim FromType As [Type] = FromStructure.GetType()
            Dim FromPropertyInfoArray As PropertyInfo() = FromType.GetProperties()

            For Each TestProp As PropertyInfo In PropertyInfoArray1
                For Each ProductionProp As PropertyInfo In FromPropertyInfoArray
                    ' Same skip rules as the other direction: Nothing source values, read-only
                    ' targets and unmatched names leave the default in the new test instance.
                    If TestProp.Name = ProductionProp.Name AndAlso Not ProductionProp.GetValue(FromStructure, Nothing) Is Nothing AndAlso TestProp.CanWrite Then

                        ' Any array other than AnalysisResultStructure aborts the conversion with
                        ' its name in ErrMessage.
                        If ProductionProp.PropertyType.IsArray Then
                            Select Case ProductionProp.Name
                                Case "AnalysisResultStructure"

                                    ' Each production result row becomes a new test row filled by
                                    ' name; the source array is only read.
                                    Dim ProdStructureArray As Object = Array.CreateInstance(ProductionProp.PropertyType.GetElementType(), FromStructure.AnalysisResultStructure.Length)
                                    Dim TestStructureArrayLocal As BBoringTest20.AnalysisResultStructureType() = New BBoringTest20.AnalysisResultStructureType(FromStructure.AnalysisResultStructure.Length - 1) {}

                                    For i As Integer = 0 To CType(ProdStructureArray, Array).Length - 1
                                        ProdStructureArray(i) = ProductionProp.GetValue(FromStructure, Nothing)(i)
                                        TestStructureArrayLocal(i) = New BBoringTest20.AnalysisResultStructureType()

                                        Dim fromAnalysisResultStructureType As [Type] = ProdStructureArray(i).GetType()
                                        Dim fromAnalysisResultStructureArray As PropertyInfo() = fromAnalysisResultStructureType.GetProperties()

                                        Dim toAnalysisResultStructureType As [Type] = TestStructureArrayLocal(i).GetType()
                                        Dim toAnalysisResultStructureArray As PropertyInfo() = toAnalysisResultStructureType.GetProperties()

                                        For Each ProdProp2 As PropertyInfo In fromAnalysisResultStructureArray
                                            For Each TestProp2 As PropertyInfo In toAnalysisResultStructureArray
                                                If ProdProp2.Name = TestProp2.Name Then
                                                    TestProp2.SetValue(TestStructureArrayLocal(i), ProdProp2.GetValue(ProdStructureArray(i), Nothing), Nothing)
                                                    Exit For
                                                End If
                                            Next
                                        Next

                                    Next

                                    TestProp.SetValue(tmpTestAnalysisStructure, TestStructureArrayLocal, Nothing)

                                Case Else
                                    ErrMessage = "Ugyldigt array i AnalysisStructureType: " & TestProp.Name
                                    Return False
                            End Select

                        Else
                            Select Case ProductionProp.Name

                                ' The three executor-typed properties are rebuilt as new test
                                ' executors, one level deep.
                                Case "ExecutedByStructure", "AnalysisResponsibleStructure", "OrderedByStructure"

                                    Dim tmpExecutorStructureProd As BBoringProd20.ExecutorStructureType = ProductionProp.GetValue(FromStructure, Nothing)
                                    Dim Executor As New BBoringTest20.ExecutorStructureType

                                    Dim ProdExecutorType As [Type] = tmpExecutorStructureProd.GetType
                                    Dim ProdExecutorArray As PropertyInfo() = ProdExecutorType.GetProperties()

                                    Dim TestExecutorType As [Type] = Executor.GetType()
                                    Dim TestExecutorArray As PropertyInfo() = TestExecutorType.GetProperties()

                                    For Each ProdProp2 As PropertyInfo In ProdExecutorArray

                                        For Each TestProp2 As PropertyInfo In TestExecutorArray
                                            If ProdProp2.Name = TestProp2.Name Then
                                                TestProp2.SetValue(Executor, ProdProp2.GetValue(tmpExecutorStructureProd, Nothing), Nothing)
                                                Exit For
                                            End If
                                        Next
                                    Next

                                    TestProp.SetValue(tmpTestAnalysisStructure, Executor, Nothing)

                                ' The sample structure is rebuilt as a new test sample with
                                ' same-named values copied across.
                                Case "SampleStructure"
                                    Dim tmpSampleStructureProd As BBoringProd20.SampleStructureType = ProductionProp.GetValue(FromStructure, Nothing)
                                    Dim Sample As New BBoringTest20.SampleStructureType

                                    Dim ProdSampleStructureType As [Type] = tmpSampleStructureProd.GetType()
                                    Dim ProdSampleStructureArray As PropertyInfo() = ProdSampleStructureType.GetProperties()

                                    Dim TestSampleStructureType As [Type] = Sample.GetType()
                                    Dim TestSampleStructureArray As PropertyInfo() = TestSampleStructureType.GetProperties()

                                    For Each ProdProp2 As PropertyInfo In ProdSampleStructureArray
                                        For Each TestProp2 As PropertyInfo In TestSampleStructureArray
                                            If ProdProp2.Name = TestProp2.Name Then
                                                TestProp2.SetValue(Sample, ProdProp2.GetValue(tmpSampleStructureProd, Nothing), Nothing)
                                                Exit For
                                            End If
                                        Next
                                    Next

                                    TestProp.SetValue(tmpTestAnalysisStructure, Sample, Nothing)

                                ' A nested analysis structure is rebuilt one level deep; its own
                                ' nested structures are assigned without conversion.
                                Case "AnalysisStructure"
                                    Dim tmpAnalysisStructureProd As BBoringProd20.AnalysisStructureType = ProductionProp.GetValue(FromStructure, Nothing)
                                    Dim Analysis As New BBoringTest20.AnalysisStructureType

                                    Dim ProdAnalysisStructureType As [Type] = tmpAnalysisStructureProd.GetType()
                                    Dim ProdAnalysisStructureArray As PropertyInfo() = ProdAnalysisStructureType.GetProperties()

                                    Dim TestAnalysisStructureType As [Type] = Analysis.GetType()
                                    Dim TestAnalysisStructureArray As PropertyInfo() = TestAnalysisStructureType.GetProperties()

                                    For Each ProdProp2 As PropertyInfo In ProdAnalysisStructureArray
                                        For Each TestProp2 As PropertyInfo In TestAnalysisStructureArray
                                            If ProdProp2.Name = TestProp2.Name Then
                                                TestProp2.SetValue(Analysis, ProdProp2.GetValue(tmpAnalysisStructureProd, Nothing), Nothing)
                                                Exit For
                                            End If
                                        Next
                                    Next

                                    TestProp.SetValue(tmpTestAnalysisStructure, Analysis, Nothing)

                                Case Else
                                    ' Other non-array values are copied directly.
                                    TestProp.SetValue(tmpTestAnalysisStructure, ProductionProp.GetValue(FromStructure, Nothing), Nothing)

                            End Select
                        End If

                        Exit For
                    End If
                Next
            Next

            ' ToStructure changes only after a complete copy; any exception above leaves it as
            ' passed in.
            ToStructure = tmpTestAnalysisStructure

            Return True

        Catch ex As System.Exception
            ErrMessage = ex.Message
            Return False
        End Try
    End Function

End Class
