' Keeps one air sample, identified by a project and a sample id, in step with a remote service
' that comes in a test variant and a production variant, chosen by UseTestServices. The
' constructor loads the sample when both keys are set, and Exist records whether that read
' succeeded; Save later uses Exist to choose between create and update. Content is always held in
' the production types, so on the test path LoadContent converts the test reply into them and Save
' converts them back, using two reflection-based copiers that match properties by name. Each
' method that calls the service creates the client shared on DMP on first use, from DMP.Username
' and DMP.Password, treats a receipt resultCode of 0 as success and otherwise reports resultDetail
' through ErrMessage. Option Compare Text makes every string comparison in the file ignore case,
' including the property-name matching.
Option Compare Text
Imports System.ServiceModel

''' <summary>
''' All state sits in public fields, so callers may set Project, SampleId, Content or Exist directly
''' between calls. Every service method reads these fields at call time instead of keeping its own
''' copy, so such changes take effect on the next call.
''' </summary>
Public Class AirSample
    ''' <summary>
    ''' Project key. An empty value skips the load in the constructor and makes LoadContent return
    ''' False. The constructor also copies it into Content.SampleIdentifierStruktur.project.
    ''' </summary>
    Public Project As String
    ''' <summary>
    ''' A value of zero or below counts as no sample to load. Save and CreateTESTSample overwrite
    ''' this field with the id the service assigns when a sample is created.
    ''' </summary>
    Public SampleId As Integer
    ''' <summary>
    ''' Always in production-type shape. It starts as an empty object, a successful load replaces it
    ''' whole, and Save sends it, converting it to the test types first when UseTestServices is set.
    ''' </summary>
    Public Content As New BBoringProd20.airSampleContentStruktur
    Public StanLab As StanLab
    ''' <summary>
    ''' Set only in the constructor, from the result of Load. Save sends a create when it is False
    ''' and an update when it is True.
    ''' </summary>
    Public Exist As Boolean
    ''' <summary>
    ''' Chooses, for every call, whether the test client and test types or the production client and
    ''' production types are used. The constructor sets it from UseTest.
    ''' </summary>
    Public UseTestServices As Boolean

    ''' <summary>
    ''' Stores the keys and the mode, then loads the sample when Project is non-empty and SampleId
    ''' is positive. Afterwards it makes sure Content has a sample identifier carrying Project. For
    ''' example, New AirSample("", 0, True) makes no service call, leaves Exist False and yields a
    ''' Content whose only value is the empty project. Any exception is caught and discarded, so the
    ''' object can come back only partly set up.
    ''' </summary>
    Public Sub New(ByVal Project As String, ByVal SampleId As Integer, ByVal UseTest As Boolean)
        Try
            ' Load reports failures through a message box, so this message is never handed back to
            ' the caller of the constructor.
            Dim ErrMessage As String = ""
            Me.Project = Project
            Me.SampleId = SampleId
            UseTestServices = UseTest
            ' Both keys are required. If either is missing, Exist keeps its default False, and a
            ' later Save creates a new sample instead of updating one.
            If Me.Project <> "" AndAlso Me.SampleId > 0 Then
                Exist = Load(ErrMessage)
            End If
            ' A successful production load replaces Content with the service's object, which may
            ' have no identifier. This check makes sure one exists before the project is written
            ' into it.
            If IsNothing(Content.SampleIdentifierStruktur) Then
                Content.SampleIdentifierStruktur = New BBoringProd20.sampleIdentifierStruktur
            End If
            ' Runs after the load, so it overwrites whatever project the loaded identifier carried
            ' with the constructor argument.
            Content.SampleIdentifierStruktur.project = Project

        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Thin wrapper over LoadContent. On failure it shows the error text in a message box before
    ''' returning False, so building an object for a sample that cannot be read involves the user.
    ''' It returns True only when LoadContent does.
    ''' </summary>
    Private Function Load(ByRef ErrMessage As String) As Boolean
        Try

            If LoadContent(ErrMessage) = False Then
                ' The text shown is whatever LoadContent left in ErrMessage. It can be empty, for
                ' instance when a client factory returned Nothing without setting a message.
                MsgBox(ErrMessage)
                Return False
            End If

            Return True
        Catch ex As Exception
            ' LoadContent catches its own exceptions, so this handler covers only failures raised
            ' in this method itself, such as from the message box.
            ErrMessage = ex.ToString
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Reads the sample identified by Project and SampleId from the selected service and stores it
    ''' in Content. Test replies pass through ConvertAirSampleContentTestToProd, which writes
    ''' Content only once the whole conversion has succeeded; production replies are assigned
    ''' directly. It returns False when a key is missing, a client cannot be built, the result code
    ''' is non-zero or an exception occurs. ErrMessage is left untouched in the missing-key case.
    ''' </summary>
    Private Function LoadContent(ByRef ErrMessage As String) As Boolean
        Try

            ' Repeats the constructor's guard so that this method also holds on its own. No
            ' message is set here.
            If Me.Project = "" OrElse Me.SampleId <= 0 Then
                Return False
            End If

            If UseTestServices Then
                ' The client is kept on DMP and shared by all instances: it is built on first use
                ' and reused afterwards. If the factory still returns Nothing, the method gives up
                ' and leaves in ErrMessage whatever the factory put there.
                If DMP.BBServiceTest Is Nothing Then
                    DMP.BBServiceTest = DMP.GetBBoringServiceTest20(DMP.Username, DMP.Password, ErrMessage)
                    If DMP.BBServiceTest Is Nothing Then
                        Return False
                    End If
                End If

                ' The identifier is built from the test types because the request goes to the test
                ' client. The production branch below builds the same shape from the production
                ' types.
                Dim sampleIdentifierStruktur = New BBoringTest20.sampleIdentifierStruktur()
                sampleIdentifierStruktur.project = Me.Project
                sampleIdentifierStruktur.sampleId = Me.SampleId
                ' In the Specified pattern of these generated types, sampleId is sent only when
                ' sampleIdSpecified is True. Without this line the request would carry no id.
                sampleIdentifierStruktur.sampleIdSpecified = True

                Dim airSampleReadStruktur = New BBoringTest20.airSampleReadStruktur
                airSampleReadStruktur.sampleIdentifierStruktur = sampleIdentifierStruktur
                Dim response = New BBoringTest20.AirSampleReadResponse1
                ' The read request wraps the identifier in an airSampleReadStruktur. The reply
                ' carries a receipt and, on success, the sample content.
                response = DMP.BBServiceTest.AirSampleRead(New BBoringTest20.AirSampleReadRequest(airSampleReadStruktur))
                ' A resultCode of 0 means success. Any other value ends the load, with the
                ' service's resultDetail as the message.
                If response.[return].receiptStruktur.resultCode <> 0 Then
                    ErrMessage = response.[return].receiptStruktur.resultDetail
                    Return False
                End If

                ' The test content is mapped into the production types so that Content keeps one
                ' shape in both modes. Content is passed ByRef, so a failed conversion leaves the
                ' previous Content in place.
                Dim test As BBoringTest20.airSampleContentStruktur = response.[return].airSampleContentStruktur
                '*** Convert response into Prod structure
                If ConvertAirSampleContentTestToProd(test, Me.Content, ErrMessage) = False Then
                    Return False
                End If

            Else
                ' Same lazy creation as in the test branch, but for the production client, which
                ' is also shared through DMP.
                If DMP.BBServiceProd Is Nothing Then
                    DMP.BBServiceProd = DMP.GetBBoringServiceProd20(DMP.Username, DMP.Password, ErrMessage)
                    If DMP.BBServiceProd Is Nothing Then
                        Return False
                    End If
                End If
                Dim sampleIdentifierStruktur = New BBoringProd20.sampleIdentifierStruktur()
                sampleIdentifierStruktur.project = Me.Project
                sampleIdentifierStruktur.sampleId = Me.SampleId
                sampleIdentifierStruktur.sampleIdSpecified = True

                Dim airSampleReadStruktur = New BBoringProd20.airSampleReadStruktur
                airSampleReadStruktur.sampleIdentifierStruktur = sampleIdentifierStruktur
                Dim response = New BBoringProd20.AirSampleReadResponse1
                ' Same request shape as the test branch, built from the production types and sent
                ' to the production client.
                response = DMP.BBServiceProd.AirSampleRead(New BBoringProd20.AirSampleReadRequest(airSampleReadStruktur))
                If response.[return].receiptStruktur.resultCode <> 0 Then
                    ErrMessage = response.[return].receiptStruktur.resultDetail
                    Return False
                End If

                ' A production reply already has Content's type, so the returned object is kept as
                ' it is, without conversion. It may lack a sample identifier, which the
                ' constructor then supplies.
                Me.Content = response.[return].airSampleContentStruktur
            End If

            Return True
        Catch ex As Exception
            ' ToString keeps the exception type and stack trace in the message. The converters and
            ' CreateTESTSample use only Message.
            ErrMessage = ex.ToString
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Sends Content to the service: it creates a new sample when Exist is False and otherwise
    ''' updates the existing one. On the test path Content is first converted to the test types; on
    ''' the production path it is sent directly. After a successful create, SampleId holds the id
    ''' the server assigned, while Exist stays as it was, so a second Save on the same object takes
    ''' the create path again. It returns False with ErrMessage set on a client, conversion, service
    ''' or exception failure.
    ''' </summary>
    Public Function Save(ByRef ErrMessage As String) As Boolean
        Try

            ' Inside this method this local hides the Content field, which is reached as
            ' Me.Content. Only the test branch uses the local.
            Dim Content As BBoringTest20.airSampleContentStruktur
            If UseTestServices Then
                If DMP.BBServiceTest Is Nothing Then
                    DMP.BBServiceTest = DMP.GetBBoringServiceTest20(DMP.Username, DMP.Password, ErrMessage)
                    If DMP.BBServiceTest Is Nothing Then
                        Return False
                    End If
                End If
                ' Cleared before the ByRef conversion fills it. If the conversion fails, it stays
                ' Nothing and the method stops before any request is sent.
                Content = Nothing
                '*** Convert Prod content into a test reponse
                If Me.ConvertAirSampleContentProdToTest(Me.Content, Content, ErrMessage) = False Then
                    Return False
                End If

                '*** Create a new sample
                If Exist = False Then
                    ' The create request carries the whole converted content. The id the service
                    ' assigns comes back in the reply, not in the content that was sent.
                    Dim CreateStruktur As New BBoringTest20.airSampleCreateStruktur
                    CreateStruktur.airSampleContentStruktur = Content

                    Dim response = DMP.BBServiceTest.AirSampleCreate(New BBoringTest20.AirSampleCreateRequest(CreateStruktur))
                    If response.[return].receiptStruktur.resultCode = 0 Then
                        ' The new id is read from the reply's airSampleReadStruktur. Content's own
                        ' identifier is not updated with it, so Me.Content and SampleId can differ
                        ' after this.
                        Me.SampleId = response.[return].airSampleReadStruktur.sampleIdentifierStruktur.sampleId
                        Return True
                    Else
                        ErrMessage = response.[return].receiptStruktur.resultDetail
                        Return False
                    End If

                Else
                    '*** Update sample
                    Dim airSampleUpdateStruktur As New BBoringTest20.airSampleUpdateStruktur
                    ' No separate identifier is passed. The update request holds only the content,
                    ' including whatever SampleIdentifierStruktur that content carries.
                    airSampleUpdateStruktur.airSampleContentStruktur = Content

                    ' The reply's receipt is the only part inspected. Content is not refreshed
                    ' from the server after an update.
                    Dim response = DMP.BBServiceTest.AirSampleUpdate(New BBoringTest20.AirSampleUpdateRequest(airSampleUpdateStruktur))
                    If response.[return].receiptStruktur.resultCode = 0 Then

                        Return True
                    Else
                        ErrMessage = response.[return].receiptStruktur.resultDetail
                        Return False
                    End If
                End If
            Else
                ' The production path follows the test path but skips conversion, since Content is
                ' already in the production types.
                If DMP.BBServiceProd Is Nothing Then
                    DMP.BBServiceProd = DMP.GetBBoringServiceProd20(DMP.Username, DMP.Password, ErrMessage)
                    If DMP.BBServiceProd Is Nothing Then
                        Return False
                    End If
                End If
                '*** Create a new sample
                If Exist = False Then
                    ' Me.Content itself goes into the request, not a copy, so the object the
                    ' caller holds is the one sent.
                    Dim CreateStruktur As New BBoringProd20.airSampleCreateStruktur
                    CreateStruktur.airSampleContentStruktur = Me.Content

                    Dim response = DMP.BBServiceProd.AirSampleCreate(New BBoringProd20.AirSampleCreateRequest(CreateStruktur))
                    If response.[return].receiptStruktur.resultCode = 0 Then
                        ' Same id hand-back as the test create. SampleId changes, while Exist and
                        ' Content's identifier do not.
                        Me.SampleId = response.[return].airSampleReadStruktur.sampleIdentifierStruktur.sampleId
                        Return True
                    Else
                        ErrMessage = response.[return].receiptStruktur.resultDetail
                        Return False
                    End If

                Else
                    '*** Update sample
                    Dim airSampleUpdateStruktur As New BBoringProd20.airSampleUpdateStruktur
                    airSampleUpdateStruktur.airSampleContentStruktur = Me.Content

                    ' The update is sent with the same content object. Success is judged only by
                    ' resultCode being 0.
                    Dim response = DMP.BBServiceProd.AirSampleUpdate(New BBoringProd20.AirSampleUpdateRequest(airSampleUpdateStruktur))
                    If response.[return].receiptStruktur.resultCode = 0 Then

                        Return True
                    Else
                        ErrMessage = response.[return].receiptStruktur.resultDetail
                        Return False
                    End If
                End If
            End If

        Catch ex As Exception
            ' The full exception text is returned, including any failure inside the converter call
            ' above that escaped its own handler.
            ErrMessage = ex.ToString
            Return False
        End Try

    End Function

    ''' <summary>
    ''' Sends a finished notice for Project and SampleId to the selected service, passing CheckOnly
    ''' through unchanged. Only the receipt is inspected: 0 returns True, and any other code returns
    ''' False with resultDetail. Content and Exist are neither read nor changed, so the method
    ''' depends only on the two key fields and the mode.
    ''' </summary>
    Public Function SampleFinished(ByVal CheckOnly As Boolean, ByRef ErrMessage As String) As Boolean
        Try
            If UseTestServices Then
                If DMP.BBServiceTest Is Nothing Then
                    DMP.BBServiceTest = DMP.GetBBoringServiceTest20(DMP.Username, DMP.Password, ErrMessage)
                    If DMP.BBServiceTest Is Nothing Then
                        Return False
                    End If
                End If

                Dim sampleFinishedStruktur As New BBoringTest20.sampleFinishedStruktur
                ' CheckOnly is forwarded as given. This method does not look at what the service
                ' does with it; it reads only the result code.
                sampleFinishedStruktur.checkOnly = CheckOnly
                sampleFinishedStruktur.project = Me.Project
                ' The identity comes from the fields at call time, so a SampleId set by an earlier
                ' create is the one used here.
                sampleFinishedStruktur.sampleId = Me.SampleId

                Dim response As BBoringTest20.SampleFinishedResponse1
                response = DMP.BBServiceTest.SampleFinished(New BBoringTest20.SampleFinishedRequest(sampleFinishedStruktur))
                ' A code of 0 is success. Any other code passes the service's explanation back
                ' through ErrMessage.
                If response.[return].receiptStruktur.resultCode = 0 Then
                    Return True
                Else
                    ErrMessage = response.[return].receiptStruktur.resultDetail
                    Return False
                End If
            Else
                ' Production branch: the same lazy client creation and the same request fields,
                ' using the production types.
                If DMP.BBServiceProd Is Nothing Then
                    DMP.BBServiceProd = DMP.GetBBoringServiceProd20(DMP.Username, DMP.Password, ErrMessage)
                    If DMP.BBServiceProd Is Nothing Then
                        Return False
                    End If
                End If

                Dim sampleFinishedStruktur As New BBoringProd20.sampleFinishedStruktur
                sampleFinishedStruktur.checkOnly = CheckOnly
                sampleFinishedStruktur.project = Me.Project
                sampleFinishedStruktur.sampleId = Me.SampleId

                Dim response As BBoringProd20.SampleFinishedResponse1
                ' Same receipt handling as the test branch above.
                response = DMP.BBServiceProd.SampleFinished(New BBoringProd20.SampleFinishedRequest(sampleFinishedStruktur))
                If response.[return].receiptStruktur.resultCode = 0 Then
                    Return True
                Else
                    ErrMessage = response.[return].receiptStruktur.resultDetail
                    Return False
                End If
            End If

        Catch ex As Exception
            ErrMessage = ex.ToString
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Sends an approval or rejection, with a free-text remark, for Project and SampleId to the
    ''' selected service. Like SampleFinished, it reads only the receipt: resultCode 0 returns True
    ''' and anything else returns False with resultDetail. No local state changes.
    ''' </summary>
    Public Function SampleApproval(ByVal Approve As Boolean, ByVal Remark As String, ByRef ErrMessage As String) As Boolean
        Try
            If UseTestServices Then
                If DMP.BBServiceTest Is Nothing Then
                    DMP.BBServiceTest = DMP.GetBBoringServiceTest20(DMP.Username, DMP.Password, ErrMessage)
                    If DMP.BBServiceTest Is Nothing Then
                        Return False
                    End If
                End If

                Dim sampleApprovalStruktur As New BBoringTest20.sampleApprovalStruktur
                sampleApprovalStruktur.project = Me.Project
                sampleApprovalStruktur.sampleId = Me.SampleId
                ' Remark is passed exactly as given. Nothing here checks for Nothing or empty
                ' text.
                sampleApprovalStruktur.remark = Remark
                ' Approve chooses between approval and rejection. The same request type carries
                ' both.
                sampleApprovalStruktur.approve = Approve


                Dim response As BBoringTest20.SampleApprovalResponse1
                ' The request wraps the approval structure; the reply's receipt decides the
                ' outcome.
                response = DMP.BBServiceTest.SampleApproval(New BBoringTest20.SampleApprovalRequest(sampleApprovalStruktur))
                If response.[return].receiptStruktur.resultCode = 0 Then
                    Return True
                Else
                    ErrMessage = response.[return].receiptStruktur.resultDetail
                    Return False
                End If
            Else
                If DMP.BBServiceProd Is Nothing Then
                    DMP.BBServiceProd = DMP.GetBBoringServiceProd20(DMP.Username, DMP.Password, ErrMessage)
                    If DMP.BBServiceProd Is Nothing Then
                        Return False
                    End If
                End If

                ' Production branch: the same four fields, using the production approval type.
                Dim sampleApprovalStruktur As New BBoringProd20.sampleApprovalStruktur
                sampleApprovalStruktur.project = Me.Project
                sampleApprovalStruktur.sampleId = Me.SampleId
                sampleApprovalStruktur.remark = Remark
                sampleApprovalStruktur.approve = Approve


                Dim response As BBoringProd20.SampleApprovalResponse1
                ' Same reply handling as the test branch.
                response = DMP.BBServiceProd.SampleApproval(New BBoringProd20.SampleApprovalRequest(sampleApprovalStruktur))
                If response.[return].receiptStruktur.resultCode = 0 Then
                    Return True
                Else
                    ErrMessage = response.[return].receiptStruktur.resultDetail
                    Return False
                End If
            End If

        Catch ex As Exception
            ErrMessage = ex.ToString
            Return False
        End Try
    End Function


    ''' <summary>
    ''' Creates a sample filled with fixed example values, attaches it to the given sample site and
    ''' stores the new id in SampleId. It acts only when UseTestServices is True; in production mode
    ''' it returns True without contacting any service. Content and Exist are left untouched, so the
    ''' created data is not reflected in this object.
    ''' </summary>
    Public Function CreateTESTSample(ByVal SampleSiteId As Integer, ByRef ErrMessage As String) As Boolean
        '   Returnerer false hvis Login ikke virker
        Try
            ' Only the test mode builds and sends anything. The Else at the end reports success
            ' without making a call.
            If UseTestServices Then
                If DMP.BBServiceTest Is Nothing Then
                    DMP.BBServiceTest = DMP.GetBBoringServiceTest20(DMP.Username, DMP.Password, ErrMessage)
                    If DMP.BBServiceTest Is Nothing Then
                        Return False
                    End If
                End If

                'Medsend variablen (airSampleContentStruktur) vi skal bruge til at oprette en ny prøve.
                Dim airSampleContentStruktur As New BBoringTest20.airSampleContentStruktur

                'Her tilføjer vi prøvens identifikationsdata (sampleIdentifierStruktur).
                Dim sampleIdentifierStruktur As New BBoringTest20.sampleIdentifierStruktur
                ' Only the project is set. No sampleId is given; the id the service assigns is
                ' read back from the reply further down.
                sampleIdentifierStruktur.project = Me.Project

                'Her tilføjer vi en borehul (sampleSiteIdentifierStruktur) identifikationsdata så prøven kobles på en borehul. -  Denne burde først oprettes 
                Dim sampleSiteIdentifierStruktur As New BBoringTest20.sampleSiteIdentifierStruktur
                ' SampleSiteId is the only caller-supplied value in the request. The site type
                ' comes from the enum, and each typed value has its Specified flag set so that it
                ' is sent.
                sampleSiteIdentifierStruktur.sampleSiteId = SampleSiteId
                sampleSiteIdentifierStruktur.measuringSiteType = BBoringTest20.measuringSite.Borehole
                sampleSiteIdentifierStruktur.measuringSiteTypeSpecified = True
                ' Both depths are fixed literals, each paired with its Specified flag so that the
                ' value is actually sent.
                sampleSiteIdentifierStruktur.sampleBottom = 2.0
                sampleSiteIdentifierStruktur.sampleBottomSpecified = True
                sampleSiteIdentifierStruktur.sampleTop = 3.0
                sampleSiteIdentifierStruktur.sampleTopSpecified = True

                'Her tilføjer vi prøvens generelle oplysninger.
                Dim sampleStruktur As New BBoringTest20.sampleStruktur
                ' All general sample fields are fixed literals. Every field that has a Specified
                ' companion gets that flag set to True so that the value is sent.
                sampleStruktur.client = 9
                sampleStruktur.clientSpecified = True
                sampleStruktur.clientName = "Testklient"
                sampleStruktur.laboratory = BBoringTest20.laboratory.Rotterdam
                sampleStruktur.laboratoryReceivedDate = "18-01-2014"
                sampleStruktur.laboratoryReceivedDateSpecified = True
                sampleStruktur.referenceNo = "67257/13"
                sampleStruktur.remark = "Laboratoriet vurderert eller varmebehandlet m.m."
                sampleStruktur.resampleStatus = "0"
                sampleStruktur.resampleStatusSpecified = True
                sampleStruktur.sampleDate = "11-02-2016"
                sampleStruktur.sampleLocality = "Et sted"
                sampleStruktur.sampledBy = "Testperson"

                'Et prøve kan have enten 0 eller mange bemærkninger. Sådan tilføjes bemærkningerne til prøven.
                Dim isr(0) As BBoringTest20.supplRemarksStruktur
                ' Dim isr(0) makes a one-element array (upper bound 0), so exactly one extra
                ' remark is sent. The slot must be filled with a new object before its fields can
                ' be set.
                isr(0) = New BBoringTest20.supplRemarksStruktur
                isr(0).remarkId = 1
                isr(0).remark = "min bemærkning"
                isr(0).remarkType = BBoringTest20.supplRemarkType.ActivitetUdført
                ' The remark array is attached to the sample structure, where the converters also
                ' look for supplRemarks.
                sampleStruktur.supplRemarks = isr

                'Her tilføjer vi specifikke oplysninger for luftprøven.
                Dim airSampleStruktur As New BBoringTest20.airSampleStruktur
                ' Only the atmospheric pressure field of the air-specific part is filled, together
                ' with its Specified flag.
                airSampleStruktur.atmosPresshPa = 101
                airSampleStruktur.atmosPresshPaSpecified = True

                'Alt samles til en prøve "content"
                airSampleContentStruktur.SampleIdentifierStruktur = sampleIdentifierStruktur
                ' The four parts are assembled into one content object, the same shape that
                ' LoadContent reads and Save sends.
                airSampleContentStruktur.SampleSiteIdentifierStruktur = sampleSiteIdentifierStruktur
                airSampleContentStruktur.SampleStruktur = sampleStruktur
                airSampleContentStruktur.AirSampleStruktur = (airSampleStruktur)

                'Prøven pakkes ind i en create request som er den variable vi skal bruge til at sende anmodningen til Jupiterserveren.
                Dim airSampleCreateStruktur As New BBoringTest20.airSampleCreateStruktur
                ' The content is wrapped in a create structure, which is then wrapped again in the
                ' request object the client call expects.
                airSampleCreateStruktur.airSampleContentStruktur = airSampleContentStruktur

                'Sending af anmodning og svar modtages. Der oprettes en variabel for svaret.
                Dim response As BBoringTest20.AirSampleCreateResponse1

                'Her sendes anmodning til Jupiterserveren og svar lagres i variablen.
                response = DMP.BBServiceTest.AirSampleCreate(New BBoringTest20.AirSampleCreateRequest(airSampleCreateStruktur))

                'Nedenstående er blot en sikring som man også kunne have i sit program, så man kan se af koden, om kaldet gik godt. 0 = Godt 
                If response.[return].receiptStruktur.resultCode = 0 Then
                    ' On success only SampleId is updated from the reply, just as in Save's create
                    ' path.
                    Me.SampleId = response.[return].airSampleReadStruktur.sampleIdentifierStruktur.sampleId
                    Return True

                Else ' Hvis det ikke er 0 der kommer i resultCode så er der sket en fejl. 
                    ErrMessage = response.[return].receiptStruktur.resultDetail
                    Return False
                End If
            Else
                ' In production mode nothing is sent, yet True is still returned.
                Return True
            End If
        Catch ex As Exception
            ' Only the exception message is kept here, without the stack trace.
            ErrMessage = ex.Message
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Copies test-type air sample content into a new production-type object by matching public
    ''' property names through reflection. A top-level property is copied when its source value is
    ''' not Nothing and the target can be written. The known nested structures are rebuilt field by
    ''' field, AnalysisStruktur is copied element by element, and any other array makes the method
    ''' fail. ToStructure is assigned only after the loop finishes, so on failure the caller's
    ''' object stays as it was and ErrMessage holds the reason.
    ''' </summary>
    Public Function ConvertAirSampleContentTestToProd(ByVal FromStructure As BBoringTest20.airSampleContentStruktur, ByRef ToStructure As BBoringProd20.airSampleContentStruktur, ByRef ErrMessage As String) As Boolean
        Try
            '*** Create tmp object
            Dim ToStructureTMP As New BBoringProd20.airSampleContentStruktur

            '*** Get reflection of ToStructure
            Dim ToStructureTMPType As Type = ToStructureTMP.GetType
            ' Each property list is read once. The outer loop walks the target's properties and
            ' the inner loop searches the source's list for the same name, so every target
            ' property costs one scan of the source list.
            Dim ToStructureTMPProperties As System.Reflection.PropertyInfo() = ToStructureTMPType.GetProperties()

            '*** Get reflection of FromStructure
            Dim FromStructureType As Type = FromStructure.GetType
            ' The source's runtime type is used, so a source of Nothing throws here and the method
            ' returns False with the exception message.
            Dim FromStructureProperties As System.Reflection.PropertyInfo() = FromStructureType.GetProperties()

            '*** Step thtough To properties
            For Each Topropertie As System.Reflection.PropertyInfo In ToStructureTMPProperties
                '*** Step thtough From properties
                For Each Fromproperty As System.Reflection.PropertyInfo In FromStructureProperties
                    '*** See if propertie exist in ToStrukture
                    If Topropertie.Name = Fromproperty.Name Then
                        ' Source values of Nothing are skipped, and that target property keeps
                        ' whatever the new object's constructor gave it.
                        If Not Fromproperty.GetValue(FromStructure, Nothing) Is Nothing Then
                            ' Read-only target properties are also skipped. The inner loop then
                            ' moves on without copying anything for that name.
                            If Topropertie.CanWrite Then
                                '*** If Pproperty is a array
                                If Fromproperty.PropertyType.IsArray Then
                                    ' Because of Option Compare Text, these Select Case labels and
                                    ' the name comparisons above ignore case.
                                    Select Case Fromproperty.Name
                                        Case "AnalysisStruktur"
                                            '*** Create instance of array
                                            Dim FromPropertyArray As Object = Array.CreateInstance(Fromproperty.PropertyType.GetElementType, FromStructure.AnalysisStruktur.Length)
                                            ' The upper bound is Length - 1, so a source of 3
                                            ' elements gives indices 0 to 2. An empty source gives
                                            ' an empty array, which is still assigned to the
                                            ' target.
                                            Dim ToPropertyArray(FromStructure.AnalysisStruktur.Length - 1) As BBoringProd20.analysisStruktur

                                            ' Each element is rebuilt as a new production
                                            ' analysisStruktur and filled from the source
                                            ' element's same-named properties. A source element of
                                            ' Nothing makes GetType throw, which ends the
                                            ' conversion with False.
                                            For i As Integer = 0 To FromPropertyArray.Length - 1
                                                'Put element into array
                                                FromPropertyArray(i) = Fromproperty.GetValue(FromStructure, Nothing)(i)
                                                'Create instance of object in ToPropertyArray
                                                ToPropertyArray(i) = New BBoringProd20.analysisStruktur
                                                'From object
                                                Dim FromObjectType As Type = FromPropertyArray(i).GetType
                                                Dim FromObjectTypeproperties As System.Reflection.PropertyInfo() = FromObjectType.GetProperties()
                                                'To object
                                                Dim ToObjectType As Type = ToPropertyArray(i).GetType
                                                Dim ToObjectTypeProperties As System.Reflection.PropertyInfo() = ToObjectType.GetProperties()
                                                ' Despite the names, the outer loop walks the source
                                                ' element's properties and the inner loop the
                                                ' target's. Exit For stops at the first name match.
                                                ' Values are assigned as they are, so matching
                                                ' properties need compatible types, or SetValue
                                                ' throws.
                                                For Each ToObjectTypeproperty As System.Reflection.PropertyInfo In FromObjectTypeproperties
                                                    For Each FromObjectTypepropertie As System.Reflection.PropertyInfo In ToObjectTypeProperties
                                                        If ToObjectTypeproperty.Name = FromObjectTypepropertie.Name Then
                                                            FromObjectTypepropertie.SetValue(ToPropertyArray(i), ToObjectTypeproperty.GetValue(FromPropertyArray(i), Nothing), Nothing)
                                                            Exit For
                                                        End If
                                                    Next
                                                Next
                                            Next
                                            ' The whole rebuilt array replaces the target property
                                            ' in one assignment.
                                            Topropertie.SetValue(ToStructureTMP, ToPropertyArray, Nothing)
                                        ' Any other array-typed top-level property is rejected
                                        ' with a message naming it, and the conversion stops
                                        ' without touching ToStructure.
                                        Case Else
                                            ErrMessage = "Ugyldigt array i airSampleeContentStruktur: " & Topropertie.Name
                                            Return False
                                    End Select
                                Else
                                    '*** Set up objects
                                    Select Case Fromproperty.Name
                                        ' The nested structures are each rebuilt as a new
                                        ' production object and filled by name match one level
                                        ' deep. Values found inside them are assigned directly,
                                        ' without further conversion.
                                        Case "AirSampleStruktur"
                                            ' The value is known not to be Nothing here, because
                                            ' the check above already passed for this property.
                                            Dim FromStrukture As BBoringTest20.airSampleStruktur = Fromproperty.GetValue(FromStructure, Nothing)
                                            Dim ToStrukture As New BBoringProd20.airSampleStruktur

                                            '*** Get reflection of From object
                                            Dim FromStrukturType As Type = FromStrukture.GetType
                                            Dim FromStruktureProperties As System.Reflection.PropertyInfo() = FromStrukturType.GetProperties()

                                            '*** Get reflection of To object
                                            Dim ToStruktureType As Type = ToStrukture.GetType
                                            Dim ToStruktureProperties As System.Reflection.PropertyInfo() = ToStruktureType.GetProperties()

                                            '*** Step thtough To properties
                                            For Each ToStruktureproperty As System.Reflection.PropertyInfo In FromStruktureProperties
                                                '*** Step thtough From properties
                                                For Each Fromstrukturepropertie As System.Reflection.PropertyInfo In ToStruktureProperties
                                                    '*** See if propertie exist in ToStrukture
                                                    If ToStruktureproperty.Name = Fromstrukturepropertie.Name Then
                                                        '*** Update value in TpStruktur
                                                        Fromstrukturepropertie.SetValue(ToStrukture, ToStruktureproperty.GetValue(FromStrukture, Nothing), Nothing)
                                                        ' Only the first target property with the matching
                                                        ' name is written; the search then moves on to the
                                                        ' next source property.
                                                        Exit For
                                                    End If
                                                Next
                                            Next
                                            ' The rebuilt object replaces the target property.
                                            ' Only properties present on both types are copied;
                                            ' the others keep their defaults.
                                            Topropertie.SetValue(ToStructureTMP, ToStrukture, Nothing)
                                        ' Same one-level copy as for the air sample part, applied
                                        ' to the borehole identifier.
                                        Case "BoreholeIdentifierStruktur"
                                            Dim FromStrukture As BBoringTest20.boreholeIdentifierStruktur = Fromproperty.GetValue(FromStructure, Nothing)
                                            Dim ToStrukture As New BBoringProd20.boreholeIdentifierStruktur

                                            '*** Get reflection of From object
                                            Dim FromStrukturType As Type = FromStrukture.GetType
                                            Dim FromStruktureProperties As System.Reflection.PropertyInfo() = FromStrukturType.GetProperties()

                                            '*** Get reflection of To object
                                            Dim ToStruktureType As Type = ToStrukture.GetType
                                            Dim ToStruktureProperties As System.Reflection.PropertyInfo() = ToStruktureType.GetProperties()

                                            '*** Step thtough To properties
                                            For Each ToStruktureproperty As System.Reflection.PropertyInfo In FromStruktureProperties
                                                '*** Step thtough From properties
                                                For Each Fromstrukturepropertie As System.Reflection.PropertyInfo In ToStruktureProperties
                                                    '*** See if propertie exist in ToStrukture
                                                    If ToStruktureproperty.Name = Fromstrukturepropertie.Name Then
                                                        '*** Update value in TpStruktur
                                                        Fromstrukturepropertie.SetValue(ToStrukture, ToStruktureproperty.GetValue(FromStrukture, Nothing), Nothing)
                                                        Exit For
                                                    End If
                                                Next
                                            Next
                                            Topropertie.SetValue(ToStructureTMP, ToStrukture, Nothing)
                                        ' Same one-level copy, using the same source and target
                                        ' types as the borehole identifier case above.
                                        Case "PlantIdentifierStruktur"
                                            Dim FromStrukture As BBoringTest20.boreholeIdentifierStruktur = Fromproperty.GetValue(FromStructure, Nothing)
                                            Dim ToStrukture As New BBoringProd20.boreholeIdentifierStruktur

                                            '*** Get reflection of From object
                                            Dim FromStrukturType As Type = FromStrukture.GetType
                                            Dim FromStruktureProperties As System.Reflection.PropertyInfo() = FromStrukturType.GetProperties()

                                            '*** Get reflection of To object
                                            Dim ToStruktureType As Type = ToStrukture.GetType
                                            Dim ToStruktureProperties As System.Reflection.PropertyInfo() = ToStruktureType.GetProperties()

                                            '*** Step thtough To properties
                                            For Each ToStruktureproperty As System.Reflection.PropertyInfo In FromStruktureProperties
                                                '*** Step thtough From properties
                                                For Each Fromstrukturepropertie As System.Reflection.PropertyInfo In ToStruktureProperties
                                                    '*** See if propertie exist in ToStrukture
                                                    If ToStruktureproperty.Name = Fromstrukturepropertie.Name Then
                                                        '*** Update value in TpStruktur
                                                        Fromstrukturepropertie.SetValue(ToStrukture, ToStruktureproperty.GetValue(FromStrukture, Nothing), Nothing)
                                                        Exit For
                                                    End If
                                                Next
                                            Next
                                            Topropertie.SetValue(ToStructureTMP, ToStrukture, Nothing)
                                        ' The sample identifier is copied one level deep, which
                                        ' carries over project, sampleId and any Specified flags
                                        ' the two types share by name.
                                        Case "SampleIdentifierStruktur"
                                            Dim FromStrukture As BBoringTest20.sampleIdentifierStruktur = Fromproperty.GetValue(FromStructure, Nothing)
                                            Dim ToStrukture As New BBoringProd20.sampleIdentifierStruktur

                                            '*** Get reflection of From object
                                            Dim FromStrukturType As Type = FromStrukture.GetType
                                            Dim FromStruktureProperties As System.Reflection.PropertyInfo() = FromStrukturType.GetProperties()

                                            '*** Get reflection of To object
                                            Dim ToStruktureType As Type = ToStrukture.GetType
                                            Dim ToStruktureProperties As System.Reflection.PropertyInfo() = ToStruktureType.GetProperties()

                                            '*** Step thtough To properties
                                            For Each ToStruktureproperty As System.Reflection.PropertyInfo In FromStruktureProperties
                                                '*** Step thtough From properties
                                                For Each Fromstrukturepropertie As System.Reflection.PropertyInfo In ToStruktureProperties
                                                    '*** See if propertie exist in ToStrukture
                                                    If ToStruktureproperty.Name = Fromstrukturepropertie.Name Then
                                                        '*** Update value in TpStruktur
                                                        Fromstrukturepropertie.SetValue(ToStrukture, ToStruktureproperty.GetValue(FromStrukture, Nothing), Nothing)
                                                        Exit For
                                                    End If
                                                Next
                                            Next
                                            Topropertie.SetValue(ToStructureTMP, ToStrukture, Nothing)
                                        ' Same one-level copy as the other nested cases, plus the
                                        ' numeric adjustment below.
                                        Case "SampleSiteIdentifierStruktur"
                                            Dim FromStrukture As BBoringTest20.sampleSiteIdentifierStruktur = Fromproperty.GetValue(FromStructure, Nothing)
                                            Dim ToStrukture As New BBoringProd20.sampleSiteIdentifierStruktur

                                            '*** Get reflection of From object
                                            Dim FromStrukturType As Type = FromStrukture.GetType
                                            Dim FromStruktureProperties As System.Reflection.PropertyInfo() = FromStrukturType.GetProperties()

                                            '*** Get reflection of To object
                                            Dim ToStruktureType As Type = ToStrukture.GetType
                                            Dim ToStruktureProperties As System.Reflection.PropertyInfo() = ToStruktureType.GetProperties()

                                            '*** Step thtough To properties
                                            For Each ToStruktureproperty As System.Reflection.PropertyInfo In FromStruktureProperties
                                                '*** Step thtough From properties
                                                For Each Fromstrukturepropertie As System.Reflection.PropertyInfo In ToStruktureProperties
                                                    '*** See if propertie exist in ToStrukture
                                                    If ToStruktureproperty.Name = Fromstrukturepropertie.Name Then
                                                        '*** Update value in TpStruktur
                                                        If ToStruktureproperty.PropertyType.Name = "Double" AndAlso Fromstrukturepropertie.PropertyType.Name = "Int32" Then
                                                            ' When the source value is a Double and the target
                                                            ' is an Int32, CInt converts it, rounding to the
                                                            ' nearest integer with halves going to the even
                                                            ' neighbour: 2.4 becomes 2, 2.5 becomes 2 and 3.5
                                                            ' becomes 4. A value outside the Int32 range throws
                                                            ' OverflowException, which ends the conversion with
                                                            ' False.
                                                            Fromstrukturepropertie.SetValue(ToStrukture, CInt(ToStruktureproperty.GetValue(FromStrukture, Nothing)), Nothing)
                                                        Else
                                                            ' All other same-named pairs are copied unchanged,
                                                            ' so their types must already match.
                                                            Fromstrukturepropertie.SetValue(ToStrukture, ToStruktureproperty.GetValue(FromStrukture, Nothing), Nothing)
                                                        End If
                                                        Exit For
                                                    End If
                                                Next
                                            Next
                                            Topropertie.SetValue(ToStructureTMP, ToStrukture, Nothing)
                                        Case "SampleStruktur"
                                            ' The sample part gets the most detailed handling:
                                            ' null fields are skipped, and its supplRemarks array
                                            ' is rebuilt element by element.
                                            Dim FromStrukture As BBoringTest20.sampleStruktur = Fromproperty.GetValue(FromStructure, Nothing)
                                            Dim ToStrukture As New BBoringProd20.sampleStruktur

                                            '*** Get reflection of From object
                                            Dim FromStrukturType As Type = FromStrukture.GetType
                                            Dim FromStruktureProperties As System.Reflection.PropertyInfo() = FromStrukturType.GetProperties()

                                            '*** Get reflection of To object
                                            Dim ToStruktureType As Type = ToStrukture.GetType
                                            Dim ToStruktureProperties As System.Reflection.PropertyInfo() = ToStruktureType.GetProperties()

                                            '*** Step thtough To properties
                                            For Each ToStruktureproperty As System.Reflection.PropertyInfo In FromStruktureProperties
                                                '*** Step thtough From properties
                                                For Each Fromstrukturepropertie As System.Reflection.PropertyInfo In ToStruktureProperties
                                                    '*** See if propertie exist in ToStrukture
                                                    If ToStruktureproperty.Name = Fromstrukturepropertie.Name Then
                                                        '*** Update value in TpStruktur
                                                        If Not ToStruktureproperty.GetValue(FromStructure.SampleStruktur, Nothing) Is Nothing Then


                                                            ' The null check above reads
                                                            ' FromStructure.SampleStruktur, the same object as
                                                            ' FromStrukture, so fields that are Nothing are
                                                            ' skipped and the target keeps its defaults. The
                                                            ' only array accepted in this part is supplRemarks.
                                                            If ToStruktureproperty.PropertyType.IsArray Then
                                                                Select Case ToStruktureproperty.Name
                                                                    Case "supplRemarks"
                                                                        '*** Create instance of array
                                                                        Dim FromPropertyArray As Object = Array.CreateInstance(ToStruktureproperty.PropertyType.GetElementType, FromStructure.SampleStruktur.supplRemarks.Length)
                                                                        ' Remarks are copied the same way as
                                                                        ' AnalysisStruktur: one new production remark per
                                                                        ' source element, filled from the source element's
                                                                        ' same-named properties.
                                                                        Dim ToPropertyArray(FromStructure.SampleStruktur.supplRemarks.Length - 1) As BBoringProd20.supplRemarksStruktur

                                                                        ' The loop runs over the target array's length,
                                                                        ' which equals the source's. With 1 remark it runs
                                                                        ' once, with i = 0.
                                                                        For i As Integer = 0 To ToPropertyArray.Length - 1
                                                                            'Put element into array
                                                                            FromPropertyArray(i) = ToStruktureproperty.GetValue(FromStructure.SampleStruktur, Nothing)(i)
                                                                            'Create instance of object in ToPropertyArray
                                                                            ToPropertyArray(i) = New BBoringProd20.supplRemarksStruktur
                                                                            'From object
                                                                            Dim FromObjectType As Type = FromPropertyArray(i).GetType
                                                                            Dim FromObjectTypeproperties As System.Reflection.PropertyInfo() = FromObjectType.GetProperties()
                                                                            'To object
                                                                            Dim ToObjectType As Type = ToPropertyArray(i).GetType
                                                                            Dim ToObjectTypeProperties As System.Reflection.PropertyInfo() = ToObjectType.GetProperties()
                                                                            For Each ToObjectTypeproperty As System.Reflection.PropertyInfo In FromObjectTypeproperties
                                                                                For Each FromObjectTypepropertie As System.Reflection.PropertyInfo In ToObjectTypeProperties
                                                                                    If ToObjectTypeproperty.Name = FromObjectTypepropertie.Name Then
                                                                                        FromObjectTypepropertie.SetValue(ToPropertyArray(i), ToObjectTypeproperty.GetValue(FromPropertyArray(i), Nothing), Nothing)
                                                                                        Exit For
                                                                                    End If
                                                                                Next
                                                                            Next
                                                                            ' The finished array is assigned on every pass, so
                                                                            ' after the last pass the target holds the fully
                                                                            ' filled array. With zero remarks the loop body
                                                                            ' never runs, and the target's supplRemarks keeps
                                                                            ' its default.
                                                                            Fromstrukturepropertie.SetValue(ToStrukture, ToPropertyArray, Nothing)
                                                                        Next
                                                                    ' Any other array in the sample part fails the
                                                                    ' conversion. The name added to the message is that
                                                                    ' of the outer property being handled, which is
                                                                    ' SampleStruktur.
                                                                    Case Else
                                                                        ErrMessage = "Ugyldigt array i AirSampleContentStruktur->SampleStruktur: " & Topropertie.Name
                                                                        Return False
                                                                End Select
                                                            Else
                                                                ' Non-array fields of the sample part are assigned
                                                                ' directly from the source value.
                                                                Fromstrukturepropertie.SetValue(ToStrukture, ToStruktureproperty.GetValue(FromStrukture, Nothing), Nothing)
                                                            End If

                                                            ' This Exit For sits inside the null check. For a
                                                            ' source value of Nothing the inner loop keeps
                                                            ' scanning, finds no second match and writes
                                                            ' nothing.
                                                            Exit For
                                                        End If
                                                    End If
                                                Next
                                            Next
                                            Topropertie.SetValue(ToStructureTMP, ToStrukture, Nothing)
                                        ' Any top-level non-array property without its own case is
                                        ' assigned directly. If the test and production types of
                                        ' that property differ, SetValue throws and the method
                                        ' returns False.
                                        Case Else
                                            Topropertie.SetValue(ToStructureTMP, Fromproperty.GetValue(FromStructure, Nothing), Nothing)
                                    End Select
                                End If
                                ' Stops searching the source list once the matching name has been
                                ' handled, whichever branch was taken.
                                Exit For
                            End If
                        End If
                    End If
                Next

            Next
            ' Reached only after every property was handled. ToStructure is replaced with the new
            ' object, so in LoadContent Me.Content changes only on full success.
            ToStructure = ToStructureTMP


            Return True
        Catch ex As Exception
            ' Only the message is kept, which is what Save or LoadContent then pass on to their
            ' callers.
            ErrMessage = ex.Message
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Counterpart of ConvertAirSampleContentTestToProd in the other direction, used by Save on the
    ''' test path. It has the same matching rules, the same rejections and the same
    ''' assign-at-the-end behaviour. In the sample site part, values are copied without the
    ''' Double-to-Int32 step, so every same-named value must already fit the test type.
    ''' </summary>
    Public Function ConvertAirSampleContentProdToTest(ByVal FromStructure As BBoringProd20.airSampleContentStruktur, ByRef ToStructure As BBoringTest20.airSampleContentStruktur, ByRef ErrMessage As String) As Boolean
        Try
            '*** Create tmp object
            Dim ToStructureTMP As New BBoringTest20.airSampleContentStruktur

            '*** Get reflection of ToStructure
            Dim ToStructureTMPType As Type = ToStructureTMP.GetType
            ' Property lists of the new test object and of the production source, scanned in the
            ' same nested way as in the other converter.
            Dim ToStructureTMPProperties As System.Reflection.PropertyInfo() = ToStructureTMPType.GetProperties()

            '*** Get reflection of FromStructure
            Dim FromStructureType As Type = FromStructure.GetType
            Dim FromStructureProperties As System.Reflection.PropertyInfo() = FromStructureType.GetProperties()

            '*** Step thtough To properties
            For Each Topropertie As System.Reflection.PropertyInfo In ToStructureTMPProperties
                '*** Step thtough From properties
                For Each Fromproperty As System.Reflection.PropertyInfo In FromStructureProperties
                    '*** See if propertie exist in ToStrukture
                    If Topropertie.Name = Fromproperty.Name Then
                        ' As in the other direction, source values of Nothing and read-only
                        ' targets are skipped without error.
                        If Not Fromproperty.GetValue(FromStructure, Nothing) Is Nothing Then
                            If Topropertie.CanWrite Then
                                '*** If Pproperty is a array
                                If Fromproperty.PropertyType.IsArray Then
                                    Select Case Fromproperty.Name
                                        ' AnalysisStruktur is again the only top-level array
                                        ' accepted. Any other array makes the method return False
                                        ' with its name.
                                        Case "AnalysisStruktur"
                                            '*** Create instance of array
                                            Dim FromPropertyArray As Object = Array.CreateInstance(Fromproperty.PropertyType.GetElementType, FromStructure.AnalysisStruktur.Length)
                                            ' Same sizing rule as before: the upper bound is
                                            ' Length - 1, so an empty source yields an empty test
                                            ' array that is still assigned.
                                            Dim ToPropertyArray(FromStructure.AnalysisStruktur.Length - 1) As BBoringTest20.analysisStruktur

                                            For i As Integer = 0 To FromPropertyArray.Length - 1
                                                'Put element into array
                                                FromPropertyArray(i) = Fromproperty.GetValue(FromStructure, Nothing)(i)
                                                'Create instance of object in ToPropertyArray
                                                ToPropertyArray(i) = New BBoringTest20.analysisStruktur
                                                'From object
                                                Dim FromObjectType As Type = FromPropertyArray(i).GetType
                                                Dim FromObjectTypeproperties As System.Reflection.PropertyInfo() = FromObjectType.GetProperties()
                                                'To object
                                                Dim ToObjectType As Type = ToPropertyArray(i).GetType
                                                Dim ToObjectTypeProperties As System.Reflection.PropertyInfo() = ToObjectType.GetProperties()
                                                For Each ToObjectTypeproperty As System.Reflection.PropertyInfo In FromObjectTypeproperties
                                                    For Each FromObjectTypepropertie As System.Reflection.PropertyInfo In ToObjectTypeProperties
                                                        If ToObjectTypeproperty.Name = FromObjectTypepropertie.Name Then
                                                            FromObjectTypepropertie.SetValue(ToPropertyArray(i), ToObjectTypeproperty.GetValue(FromPropertyArray(i), Nothing), Nothing)
                                                            Exit For
                                                        End If
                                                    Next
                                                Next
                                            Next
                                            Topropertie.SetValue(ToStructureTMP, ToPropertyArray, Nothing)
                                        Case Else
                                            ErrMessage = "Ugyldigt array i airSampleeContentStruktur: " & Topropertie.Name
                                            Return False
                                    End Select
                                Else
                                    '*** Set up objects
                                    Select Case Fromproperty.Name
                                        ' The nested structures are rebuilt as new test objects
                                        ' and filled by name match one level deep.
                                        Case "AirSampleStruktur"
                                            Dim FromStrukture As BBoringProd20.airSampleStruktur = Fromproperty.GetValue(FromStructure, Nothing)
                                            Dim ToStrukture As New BBoringTest20.airSampleStruktur

                                            '*** Get reflection of From object
                                            Dim FromStrukturType As Type = FromStrukture.GetType
                                            Dim FromStruktureProperties As System.Reflection.PropertyInfo() = FromStrukturType.GetProperties()

                                            '*** Get reflection of To object
                                            Dim ToStruktureType As Type = ToStrukture.GetType
                                            Dim ToStruktureProperties As System.Reflection.PropertyInfo() = ToStruktureType.GetProperties()

                                            '*** Step thtough To properties
                                            For Each ToStruktureproperty As System.Reflection.PropertyInfo In FromStruktureProperties
                                                '*** Step thtough From properties
                                                For Each Fromstrukturepropertie As System.Reflection.PropertyInfo In ToStruktureProperties
                                                    '*** See if propertie exist in ToStrukture
                                                    If ToStruktureproperty.Name = Fromstrukturepropertie.Name Then
                                                        '*** Update value in TpStruktur
                                                        Fromstrukturepropertie.SetValue(ToStrukture, ToStruktureproperty.GetValue(FromStrukture, Nothing), Nothing)
                                                        Exit For
                                                    End If
                                                Next
                                            Next
                                            Topropertie.SetValue(ToStructureTMP, ToStrukture, Nothing)
                                        Case "BoreholeIdentifierStruktur"
                                            Dim FromStrukture As BBoringProd20.boreholeIdentifierStruktur = Fromproperty.GetValue(FromStructure, Nothing)
                                            Dim ToStrukture As New BBoringTest20.boreholeIdentifierStruktur

                                            '*** Get reflection of From object
                                            Dim FromStrukturType As Type = FromStrukture.GetType
                                            Dim FromStruktureProperties As System.Reflection.PropertyInfo() = FromStrukturType.GetProperties()

                                            '*** Get reflection of To object
                                            Dim ToStruktureType As Type = ToStrukture.GetType
                                            Dim ToStruktureProperties As System.Reflection.PropertyInfo() = ToStruktureType.GetProperties()

                                            '*** Step thtough To properties
                                            For Each ToStruktureproperty As System.Reflection.PropertyInfo In FromStruktureProperties
                                                '*** Step thtough From properties
                                                For Each Fromstrukturepropertie As System.Reflection.PropertyInfo In ToStruktureProperties
                                                    '*** See if propertie exist in ToStrukture
                                                    If ToStruktureproperty.Name = Fromstrukturepropertie.Name Then
                                                        '*** Update value in TpStruktur
                                                        Fromstrukturepropertie.SetValue(ToStrukture, ToStruktureproperty.GetValue(FromStrukture, Nothing), Nothing)
                                                        Exit For
                                                    End If
                                                Next
                                            Next
                                            Topropertie.SetValue(ToStructureTMP, ToStrukture, Nothing)
                                        ' Same one-level copy, using the same production and test
                                        ' types as the borehole identifier case above.
                                        Case "PlantIdentifierStruktur"
                                            Dim FromStrukture As BBoringProd20.boreholeIdentifierStruktur = Fromproperty.GetValue(FromStructure, Nothing)
                                            Dim ToStrukture As New BBoringTest20.boreholeIdentifierStruktur

                                            '*** Get reflection of From object
                                            Dim FromStrukturType As Type = FromStrukture.GetType
                                            Dim FromStruktureProperties As System.Reflection.PropertyInfo() = FromStrukturType.GetProperties()

                                            '*** Get reflection of To object
                                            Dim ToStruktureType As Type = ToStrukture.GetType
                                            Dim ToStruktureProperties As System.Reflection.PropertyInfo() = ToStruktureType.GetProperties()

                                            '*** Step thtough To properties
                                            For Each ToStruktureproperty As System.Reflection.PropertyInfo In FromStruktureProperties
                                                '*** Step thtough From properties
                                                For Each Fromstrukturepropertie As System.Reflection.PropertyInfo In ToStruktureProperties
                                                    '*** See if propertie exist in ToStrukture
                                                    If ToStruktureproperty.Name = Fromstrukturepropertie.Name Then
                                                        '*** Update value in TpStruktur
                                                        Fromstrukturepropertie.SetValue(ToStrukture, ToStruktureproperty.GetValue(FromStrukture, Nothing), Nothing)
                                                        Exit For
                                                    End If
                                                Next
                                            Next
                                            Topropertie.SetValue(ToStructureTMP, ToStrukture, Nothing)
                                        Case "SampleIdentifierStruktur"
                                            Dim FromStrukture As BBoringProd20.sampleIdentifierStruktur = Fromproperty.GetValue(FromStructure, Nothing)
                                            Dim ToStrukture As New BBoringTest20.sampleIdentifierStruktur

                                            '*** Get reflection of From object
                                            Dim FromStrukturType As Type = FromStrukture.GetType
                                            Dim FromStruktureProperties As System.Reflection.PropertyInfo() = FromStrukturType.GetProperties()

                                            '*** Get reflection of To object
                                            Dim ToStruktureType As Type = ToStrukture.GetType
                                            Dim ToStruktureProperties As System.Reflection.PropertyInfo() = ToStruktureType.GetProperties()

                                            '*** Step thtough To properties
                                            For Each ToStruktureproperty As System.Reflection.PropertyInfo In FromStruktureProperties
                                                '*** Step thtough From properties
                                                For Each Fromstrukturepropertie As System.Reflection.PropertyInfo In ToStruktureProperties
                                                    '*** See if propertie exist in ToStrukture
                                                    If ToStruktureproperty.Name = Fromstrukturepropertie.Name Then
                                                        '*** Update value in TpStruktur
                                                        Fromstrukturepropertie.SetValue(ToStrukture, ToStruktureproperty.GetValue(FromStrukture, Nothing), Nothing)
                                                        Exit For
                                                    End If
                                                Next
                                            Next
                                            Topropertie.SetValue(ToStructureTMP, ToStrukture, Nothing)
                                        ' Plain name-matched copy of the sample site part. Unlike
                                        ' the other direction there is no numeric conversion, so
                                        ' differing types make SetValue throw, and the method
                                        ' returns False.
                                        Case "SampleSiteIdentifierStruktur"
                                            Dim FromStrukture As BBoringProd20.sampleSiteIdentifierStruktur = Fromproperty.GetValue(FromStructure, Nothing)
                                            Dim ToStrukture As New BBoringTest20.sampleSiteIdentifierStruktur

                                            '*** Get reflection of From object
                                            Dim FromStrukturType As Type = FromStrukture.GetType
                                            Dim FromStruktureProperties As System.Reflection.PropertyInfo() = FromStrukturType.GetProperties()

                                            '*** Get reflection of To object
                                            Dim ToStruktureType As Type = ToStrukture.GetType
                                            Dim ToStruktureProperties As System.Reflection.PropertyInfo() = ToStruktureType.GetProperties()

                                            '*** Step thtough To properties
                                            For Each ToStruktureproperty As System.Reflection.PropertyInfo In FromStruktureProperties
                                                '*** Step thtough From properties
                                                For Each Fromstrukturepropertie As System.Reflection.PropertyInfo In ToStruktureProperties
                                                    '*** See if propertie exist in ToStrukture
                                                    If ToStruktureproperty.Name = Fromstrukturepropertie.Name Then
                                                        '*** Update value in TpStruktur
                                                        Fromstrukturepropertie.SetValue(ToStrukture, ToStruktureproperty.GetValue(FromStrukture, Nothing), Nothing)
                                                        Exit For
                                                    End If
                                                Next
                                            Next
                                            Topropertie.SetValue(ToStructureTMP, ToStrukture, Nothing)
                                        ' The sample part is handled as in the other converter:
                                        ' fields that are Nothing are skipped and supplRemarks is
                                        ' rebuilt element by element into test remarks.
                                        Case "SampleStruktur"
                                            Dim FromStrukture As BBoringProd20.sampleStruktur = Fromproperty.GetValue(FromStructure, Nothing)
                                            Dim ToStrukture As New BBoringTest20.sampleStruktur

                                            '*** Get reflection of From object
                                            Dim FromStrukturType As Type = FromStrukture.GetType
                                            Dim FromStruktureProperties As System.Reflection.PropertyInfo() = FromStrukturType.GetProperties()

                                            '*** Get reflection of To object
                                            Dim ToStruktureType As Type = ToStrukture.GetType
                                            Dim ToStruktureProperties As System.Reflection.PropertyInfo() = ToStruktureType.GetProperties()

                                            '*** Step thtough To properties
                                            For Each ToStruktureproperty As System.Reflection.PropertyInfo In FromStruktureProperties
                                                '*** Step thtough From properties
                                                For Each Fromstrukturepropertie As System.Reflection.PropertyInfo In ToStruktureProperties
                                                    '*** See if propertie exist in ToStrukture
                                                    If ToStruktureproperty.Name = Fromstrukturepropertie.Name Then
                                                        '*** Update value in TpStruktur
                                                        If Not ToStruktureproperty.GetValue(FromStructure.SampleStruktur, Nothing) Is Nothing Then


                                                            ' Among array properties of the sample part, only
                                                            ' supplRemarks is accepted. Any other array fails
                                                            ' with the outer property's name in the message.
                                                            If ToStruktureproperty.PropertyType.IsArray Then
                                                                Select Case ToStruktureproperty.Name
                                                                    Case "supplRemarks"
                                                                        '*** Create instance of array
                                                                        Dim FromPropertyArray As Object = Array.CreateInstance(ToStruktureproperty.PropertyType.GetElementType, FromStructure.SampleStruktur.supplRemarks.Length)
                                                                        Dim ToPropertyArray(FromStructure.SampleStruktur.supplRemarks.Length - 1) As BBoringTest20.supplRemarksStruktur

                                                                        ' One test remark is built per production remark and
                                                                        ' filled from its same-named properties.
                                                                        For i As Integer = 0 To ToPropertyArray.Length - 1
                                                                            'Put element into array
                                                                            FromPropertyArray(i) = ToStruktureproperty.GetValue(FromStructure.SampleStruktur, Nothing)(i)
                                                                            'Create instance of object in ToPropertyArray
                                                                            ToPropertyArray(i) = New BBoringTest20.supplRemarksStruktur
                                                                            'From object
                                                                            Dim FromObjectType As Type = FromPropertyArray(i).GetType
                                                                            Dim FromObjectTypeproperties As System.Reflection.PropertyInfo() = FromObjectType.GetProperties()
                                                                            'To object
                                                                            Dim ToObjectType As Type = ToPropertyArray(i).GetType
                                                                            Dim ToObjectTypeProperties As System.Reflection.PropertyInfo() = ToObjectType.GetProperties()
                                                                            For Each ToObjectTypeproperty As System.Reflection.PropertyInfo In FromObjectTypeproperties
                                                                                For Each FromObjectTypepropertie As System.Reflection.PropertyInfo In ToObjectTypeProperties
                                                                                    If ToObjectTypeproperty.Name = FromObjectTypepropertie.Name Then
                                                                                        FromObjectTypepropertie.SetValue(ToPropertyArray(i), ToObjectTypeproperty.GetValue(FromPropertyArray(i), Nothing), Nothing)
                                                                                        Exit For
                                                                                    End If
                                                                                Next
                                                                            Next
                                                                            ' Assigned on every pass, so the last pass leaves
                                                                            ' the complete array. With zero remarks the target
                                                                            ' keeps its default.
                                                                            Fromstrukturepropertie.SetValue(ToStrukture, ToPropertyArray, Nothing)
                                                                        Next
                                                                    Case Else
                                                                        ErrMessage = "Ugyldigt array i AirSampleContentStruktur->SampleStruktur: " & Topropertie.Name
                                                                        Return False
                                                                End Select
                                                            Else
                                                                ' Non-array fields of the sample part are assigned
                                                                ' as they are.
                                                                Fromstrukturepropertie.SetValue(ToStrukture, ToStruktureproperty.GetValue(FromStrukture, Nothing), Nothing)
                                                            End If

                                                            Exit For
                                                        End If
                                                    End If
                                                Next
                                            Next
                                            Topropertie.SetValue(ToStructureTMP, ToStrukture, Nothing)
                                        ' The remaining top-level properties are assigned
                                        ' directly. They must be compatible across the two type
                                        ' sets, or the conversion fails.
                                        Case Else
                                            Topropertie.SetValue(ToStructureTMP, Fromproperty.GetValue(FromStructure, Nothing), Nothing)
                                    End Select
                                End If
                                ' Ends the source search for this target property once its name
                                ' has been handled.
                                Exit For
                            End If
                        End If
                    End If
                Next

            Next
            ' ToStructure is written only on success. Save relies on this, having set its local to
            ' Nothing beforehand and stopping on False.
            ToStructure = ToStructureTMP


            Return True
        Catch ex As Exception
            ' The exception message becomes ErrMessage, which Save hands back to its caller
            ' unchanged.
            ErrMessage = ex.Message
            Return False
        End Try
    End Function
End Class
