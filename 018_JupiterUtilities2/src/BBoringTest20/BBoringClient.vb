' Gives the program a typed way to call a remote borehole, locality, sample, project-phase and
' analysis-result service over WCF. Each operation appears twice on BBoringClient. The first copy
' is a forwarding member that implements the BBoring contract and hands its request message
' straight to the channel that ClientBase supplies. The second is a public wrapper that builds
' that request from plain arguments, calls the forwarding member through the BBoring interface,
' and unwraps the reply. Data therefore flows from wrapper to request object, interface member,
' channel, response object and finally the single member handed back. The only shared state is the
' inherited channel, so a caller constructs the client, makes calls, and then closes it, or aborts
' it once it has faulted.
Namespace BBoringTest20
    
    ''' <summary>
    ''' BBoringClient declares no fields of its own; everything rests on the channel, endpoint and
    ''' communication state inherited from ClientBase(Of BBoring). DebuggerStepThrough makes the
    ''' debugger step over these members instead of into them, so to inspect a failing call, break
    ''' in the caller or examine the exception. Once a communication exception has put an instance
    ''' into the Faulted state, that instance cannot make further calls and a new client has to be
    ''' created.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute()>  _
    Public Class BBoringClient
        Inherits System.ServiceModel.ClientBase(Of JupiterUtilities2.BBoringTest20.BBoring)
        Implements JupiterUtilities2.BBoringTest20.BBoring
        
        ''' <summary>
        ''' Uses the client endpoint in application configuration that names the BBoring contract;
        ''' WCF fails when configuration offers no such endpoint or more than one, in which case the
        ''' overload taking an endpoint name has to be used.
        ''' </summary>
        Public Sub New()
            MyBase.New
        End Sub
        
        ''' <summary>
        ''' Selects the configured endpoint whose name matches endpointConfigurationName and takes
        ''' binding, address and behaviours from that entry; a name matching no entry makes WCF
        ''' throw.
        ''' </summary>
        Public Sub New(ByVal endpointConfigurationName As String)
            MyBase.New(endpointConfigurationName)
        End Sub
        
        ''' <summary>
        ''' Same named-endpoint lookup, but remoteAddress, given as a URI string, replaces the
        ''' configured address while the binding still comes from the named entry, so the address
        ''' scheme has to suit that binding.
        ''' </summary>
        Public Sub New(ByVal endpointConfigurationName As String, ByVal remoteAddress As String)
            MyBase.New(endpointConfigurationName, remoteAddress)
        End Sub
        
        ''' <summary>
        ''' As the string overload, except that the address arrives as an EndpointAddress, which can
        ''' carry an identity and headers along with the URI.
        ''' </summary>
        Public Sub New(ByVal endpointConfigurationName As String, ByVal remoteAddress As System.ServiceModel.EndpointAddress)
            MyBase.New(endpointConfigurationName, remoteAddress)
        End Sub
        
        ''' <summary>
        ''' Builds the client without reading configuration: binding and remoteAddress alone decide
        ''' how and where messages go, which suits endpoints assembled at run time or in tests.
        ''' </summary>
        Public Sub New(ByVal binding As System.ServiceModel.Channels.Binding, ByVal remoteAddress As System.ServiceModel.EndpointAddress)
            MyBase.New(binding, remoteAddress)
        End Sub
        
        ''' <summary>
        ''' Contract member for isAlive: passes the whole request message to MyBase.Channel, the
        ''' proxy ClientBase creates on first access, and returns the response message untouched.
        ''' EditorBrowsable Advanced hides it from IntelliSense by default, yet code holding the
        ''' client typed as BBoring lands here directly.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Function isAlive(ByVal request As JupiterUtilities2.BBoringTest20.isAliveRequest) As JupiterUtilities2.BBoringTest20.isAliveResponse Implements JupiterUtilities2.BBoringTest20.BBoring.isAlive
            Return MyBase.Channel.isAlive(request)
        End Function
        
        ''' <summary>
        ''' Takes no arguments because nothing in the request is set by the caller: an empty
        ''' isAliveRequest is sent and the receiptStruktur from the reply is handed back. Transport
        ''' and fault exceptions pass through uncaught, so a caller probing availability has to
        ''' catch them to treat the service as unreachable.
        ''' </summary>
        Public Function isAlive() As JupiterUtilities2.BBoringTest20.receiptStruktur
            Dim inValue As JupiterUtilities2.BBoringTest20.isAliveRequest = New JupiterUtilities2.BBoringTest20.isAliveRequest()
            ' Casting Me to BBoring routes the call through the interface, so it reaches whichever
            ' member carries Implements BBoring.isAlive, whatever that member is called; the other
            ' wrappers depend on the same cast to reach their prefixed forwarding members.
            Dim retVal As JupiterUtilities2.BBoringTest20.isAliveResponse = CType(Me,JupiterUtilities2.BBoringTest20.BBoring).isAlive(inValue)
            ' return is a VB keyword, so the response member of that name has to be written in
            ' brackets; wrappers with a single payload read it this way, while FindResults and
            ' DeactivateResults read AnalysisStructure instead.
            Return retVal.[return]
        End Function
        
        ''' <summary>
        ''' Implements BBoring.BoreholeRead under a prefixed name, leaving the plain name
        ''' BoreholeRead to the wrapper that takes the payload type. Callers using a BBoring
        ''' reference reach this member by its interface name, so renaming it here changes nothing
        ''' for them as long as the Implements clause stays.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Function BBoringTest20_BBoring_BoreholeRead(ByVal request As JupiterUtilities2.BBoringTest20.BoreholeReadRequest) As JupiterUtilities2.BBoringTest20.BoreholeReadResponse1 Implements JupiterUtilities2.BBoringTest20.BBoring.BoreholeRead
            Return MyBase.Channel.BoreholeRead(request)
        End Function
        
        ''' <summary>
        ''' Places boreholeReadStruktur into a new BoreholeReadRequest and returns the
        ''' boreholeReadResponse payload. The reply wrapper is BoreholeReadResponse1 because VB
        ''' identifiers ignore case, so BoreholeReadResponse would name the same type as
        ''' boreholeReadResponse; the trailing 1 keeps message wrapper and payload apart. A Nothing
        ''' argument is not checked and goes into the request as it is.
        ''' </summary>
        Public Function BoreholeRead(ByVal boreholeReadStruktur As JupiterUtilities2.BBoringTest20.boreholeReadStruktur) As JupiterUtilities2.BBoringTest20.boreholeReadResponse
            Dim inValue As JupiterUtilities2.BBoringTest20.BoreholeReadRequest = New JupiterUtilities2.BBoringTest20.BoreholeReadRequest()
            inValue.boreholeReadStruktur = boreholeReadStruktur
            Dim retVal As JupiterUtilities2.BBoringTest20.BoreholeReadResponse1 = CType(Me,JupiterUtilities2.BBoringTest20.BBoring).BoreholeRead(inValue)
            Return retVal.[return]
        End Function
        
        ''' <summary>
        ''' LocalityRead contract member: one request message in, one response message out, with no
        ''' translation; service faults arrive as FaultException and other channel errors as
        ''' CommunicationException, both unchanged.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Function BBoringTest20_BBoring_LocalityRead(ByVal request As JupiterUtilities2.BBoringTest20.LocalityReadRequest) As JupiterUtilities2.BBoringTest20.LocalityReadResponse1 Implements JupiterUtilities2.BBoringTest20.BBoring.LocalityRead
            Return MyBase.Channel.LocalityRead(request)
        End Function
        
        ''' <summary>
        ''' The request member here is readStruktur rather than a name built from the payload type,
        ''' as with ProjectPhaseRead and two geotechnical reads, so request member names follow no
        ''' single pattern and have to be checked per operation. The payload localityReadResponse
        ''' comes from LocalityReadResponse1.
        ''' </summary>
        Public Function LocalityRead(ByVal readStruktur As JupiterUtilities2.BBoringTest20.localityReadStruktur) As JupiterUtilities2.BBoringTest20.localityReadResponse
            Dim inValue As JupiterUtilities2.BBoringTest20.LocalityReadRequest = New JupiterUtilities2.BBoringTest20.LocalityReadRequest()
            inValue.readStruktur = readStruktur
            Dim retVal As JupiterUtilities2.BBoringTest20.LocalityReadResponse1 = CType(Me,JupiterUtilities2.BBoringTest20.BBoring).LocalityRead(inValue)
            Return retVal.[return]
        End Function
        
        ''' <summary>
        ''' SaveResults contract member; like isAlive, FindResults and DeactivateResults it keeps
        ''' the interface name itself, and VB tells it apart from the same-named wrapper by the
        ''' parameter list.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Function SaveResults(ByVal request As JupiterUtilities2.BBoringTest20.SaveResultsRequest) As JupiterUtilities2.BBoringTest20.SaveResultsResponse Implements JupiterUtilities2.BBoringTest20.BBoring.SaveResults
            Return MyBase.Channel.SaveResults(request)
        End Function
        
        ''' <summary>
        ''' Sends SystemText, AnalysisTypeText and the analysis array in one SaveResultsRequest and
        ''' returns no value; the result comes back through the ByRef AnalysisStructure argument.
        ''' Example: a caller whose variable holds three AnalysisStructureType entries finds that
        ''' variable pointing, after the call, at whatever array the reply carries, so any other
        ''' reference it kept to the old array no longer matches what the variable shows.
        ''' </summary>
        Public Sub SaveResults(ByVal SystemText As String, ByVal AnalysisTypeText As String, ByRef AnalysisStructure() As JupiterUtilities2.BBoringTest20.AnalysisStructureType)
            Dim inValue As JupiterUtilities2.BBoringTest20.SaveResultsRequest = New JupiterUtilities2.BBoringTest20.SaveResultsRequest()
            inValue.SystemText = SystemText
            inValue.AnalysisTypeText = AnalysisTypeText
            inValue.AnalysisStructure = AnalysisStructure
            Dim retVal As JupiterUtilities2.BBoringTest20.SaveResultsResponse = CType(Me,JupiterUtilities2.BBoringTest20.BBoring).SaveResults(inValue)
            ' Writing the reply back into the ByRef parameter is the only way the saved state
            ' reaches the caller; without it the caller keeps just what it sent. If the call
            ' throws, this assignment never runs and the caller's variable still holds its
            ' original array.
            AnalysisStructure = retVal.AnalysisStructure
        End Sub
        
        ''' <summary>
        ''' FindResults contract member: forwards the FindResultsRequest carrying all fifteen search
        ''' inputs and returns the FindResultsResponse message whole.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Function FindResults(ByVal request As JupiterUtilities2.BBoringTest20.FindResultsRequest) As JupiterUtilities2.BBoringTest20.FindResultsResponse Implements JupiterUtilities2.BBoringTest20.BBoring.FindResults
            Return MyBase.Channel.FindResults(request)
        End Function
        
        ''' <summary>
        ''' Flattens a search into fifteen positional arguments and copies each into the matching
        ''' FindResultsRequest member one to one, with no defaults, checks or reordering. Many
        ''' arguments share a type (five String arrays, three FindExecutorStructureType values), so
        ''' swapping two of the same type compiles cleanly and silently changes the query; named
        ''' arguments such as FromDate:= at the call site guard against that. Matching analyses come
        ''' back as an AnalysisStructureType array.
        ''' </summary>
        Public Function FindResults(ByVal SystemText As String, ByVal AnalysisTypeText As String, ByVal AnalysisIdentifier() As String, ByVal ReportReference() As String, ByVal PointSourceReference() As String, ByVal Sc1079AnalysisSiteCode() As String, ByVal StartDateTime() As Date, ByVal FromDate As Date, ByVal ToDate As Date, ByVal IncludeOnlyAnalysisIndicator As Boolean, ByVal FindOrderedByStructure As JupiterUtilities2.BBoringTest20.FindExecutorStructureType, ByVal FindExecutedByStructure As JupiterUtilities2.BBoringTest20.FindExecutorStructureType, ByVal FindAnalysisResponsibleStructure As JupiterUtilities2.BBoringTest20.FindExecutorStructureType, ByVal FindSampleStructure() As String, ByVal FindAnalysisResultStructure As JupiterUtilities2.BBoringTest20.FindAnalysisResultStructureType) As JupiterUtilities2.BBoringTest20.AnalysisStructureType()
            Dim inValue As JupiterUtilities2.BBoringTest20.FindResultsRequest = New JupiterUtilities2.BBoringTest20.FindResultsRequest()
            inValue.SystemText = SystemText
            inValue.AnalysisTypeText = AnalysisTypeText
            inValue.AnalysisIdentifier = AnalysisIdentifier
            inValue.ReportReference = ReportReference
            inValue.PointSourceReference = PointSourceReference
            inValue.Sc1079AnalysisSiteCode = Sc1079AnalysisSiteCode
            inValue.StartDateTime = StartDateTime
            ' FromDate and ToDate are Date values and can never be Nothing; a caller passing
            ' Nothing gets Date.MinValue, 1 January 0001, and that is the value the request then
            ' holds.
            inValue.FromDate = FromDate
            inValue.ToDate = ToDate
            ' A Boolean cannot be left unset, so this member is always assigned; a caller passing
            ' Nothing sends False.
            inValue.IncludeOnlyAnalysisIndicator = IncludeOnlyAnalysisIndicator
            inValue.FindOrderedByStructure = FindOrderedByStructure
            inValue.FindExecutedByStructure = FindExecutedByStructure
            inValue.FindAnalysisResponsibleStructure = FindAnalysisResponsibleStructure
            inValue.FindSampleStructure = FindSampleStructure
            inValue.FindAnalysisResultStructure = FindAnalysisResultStructure
            Dim retVal As JupiterUtilities2.BBoringTest20.FindResultsResponse = CType(Me,JupiterUtilities2.BBoringTest20.BBoring).FindResults(inValue)
            ' The matches are read from AnalysisStructure rather than a return member, the same
            ' shape SaveResults writes back and DeactivateResults returns.
            Return retVal.AnalysisStructure
        End Function
        
        ''' <summary>
        ''' BoreholeUpdate contract member. Every operation whose wrapper takes exactly one argument
        ''' has a forwarding member with the BBoringTest20_BBoring_ prefix, and calls made through
        ''' the wrapper or through a BBoring reference both pass here, so code that must apply to
        ''' both belongs in this kind of member.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Function BBoringTest20_BBoring_BoreholeUpdate(ByVal request As JupiterUtilities2.BBoringTest20.BoreholeUpdateRequest) As JupiterUtilities2.BBoringTest20.BoreholeUpdateResponse1 Implements JupiterUtilities2.BBoringTest20.BBoring.BoreholeUpdate
            Return MyBase.Channel.BoreholeUpdate(request)
        End Function
        
        ''' <summary>
        ''' Sends updateStruktur in a BoreholeUpdateRequest and returns boreholeUpdateResponse;
        ''' whether the update took effect is known only from that payload or from an exception,
        ''' since nothing here inspects the reply.
        ''' </summary>
        Public Function BoreholeUpdate(ByVal updateStruktur As JupiterUtilities2.BBoringTest20.boreholeUpdateStruktur) As JupiterUtilities2.BBoringTest20.boreholeUpdateResponse
            Dim inValue As JupiterUtilities2.BBoringTest20.BoreholeUpdateRequest = New JupiterUtilities2.BBoringTest20.BoreholeUpdateRequest()
            inValue.updateStruktur = updateStruktur
            Dim retVal As JupiterUtilities2.BBoringTest20.BoreholeUpdateResponse1 = CType(Me,JupiterUtilities2.BBoringTest20.BBoring).BoreholeUpdate(inValue)
            Return retVal.[return]
        End Function
        
        ''' <summary>
        ''' BoreholeDelete contract member; the channel call is synchronous, so this member holds
        ''' the calling thread for the full round trip.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Function BBoringTest20_BBoring_BoreholeDelete(ByVal request As JupiterUtilities2.BBoringTest20.BoreholeDeleteRequest) As JupiterUtilities2.BBoringTest20.BoreholeDeleteResponse1 Implements JupiterUtilities2.BBoringTest20.BBoring.BoreholeDelete
            Return MyBase.Channel.BoreholeDelete(request)
        End Function
        
        ''' <summary>
        ''' Wraps deleteStruktur in a BoreholeDeleteRequest and waits for boreholeDeleteResponse; if
        ''' the binding's send timeout expires first, a TimeoutException surfaces here and no
        ''' payload is returned.
        ''' </summary>
        Public Function BoreholeDelete(ByVal deleteStruktur As JupiterUtilities2.BBoringTest20.boreholeDeleteStruktur) As JupiterUtilities2.BBoringTest20.boreholeDeleteResponse
            Dim inValue As JupiterUtilities2.BBoringTest20.BoreholeDeleteRequest = New JupiterUtilities2.BBoringTest20.BoreholeDeleteRequest()
            inValue.deleteStruktur = deleteStruktur
            Dim retVal As JupiterUtilities2.BBoringTest20.BoreholeDeleteResponse1 = CType(Me,JupiterUtilities2.BBoringTest20.BBoring).BoreholeDelete(inValue)
            Return retVal.[return]
        End Function
        
        ''' <summary>
        ''' BorhLocalityDelete contract member; the 1 on BorhLocalityDeleteResponse1 again marks the
        ''' message wrapper, whose plain name would clash with the payload
        ''' borhLocalityDeleteResponse.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Function BBoringTest20_BBoring_BorhLocalityDelete(ByVal request As JupiterUtilities2.BBoringTest20.BorhLocalityDeleteRequest) As JupiterUtilities2.BBoringTest20.BorhLocalityDeleteResponse1 Implements JupiterUtilities2.BBoringTest20.BBoring.BorhLocalityDelete
            Return MyBase.Channel.BorhLocalityDelete(request)
        End Function
        
        ''' <summary>
        ''' Deletes through BorhLocalityDeleteRequest.deleteStruktur. Several delete requests use
        ''' that member name, but each sits on a different request type and takes a different
        ''' Struktur type, so the compiler rejects a mismatched argument.
        ''' </summary>
        Public Function BorhLocalityDelete(ByVal deleteStruktur As JupiterUtilities2.BBoringTest20.borhLocalityDeleteStruktur) As JupiterUtilities2.BBoringTest20.borhLocalityDeleteResponse
            Dim inValue As JupiterUtilities2.BBoringTest20.BorhLocalityDeleteRequest = New JupiterUtilities2.BBoringTest20.BorhLocalityDeleteRequest()
            inValue.deleteStruktur = deleteStruktur
            Dim retVal As JupiterUtilities2.BBoringTest20.BorhLocalityDeleteResponse1 = CType(Me,JupiterUtilities2.BBoringTest20.BBoring).BorhLocalityDelete(inValue)
            Return retVal.[return]
        End Function
        
        ''' <summary>
        ''' LocalityCreate contract member; each call is one round trip, and this class neither
        ''' batches nor caches.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Function BBoringTest20_BBoring_LocalityCreate(ByVal request As JupiterUtilities2.BBoringTest20.LocalityCreateRequest) As JupiterUtilities2.BBoringTest20.LocalityCreateResponse1 Implements JupiterUtilities2.BBoringTest20.BBoring.LocalityCreate
            Return MyBase.Channel.LocalityCreate(request)
        End Function
        
        ''' <summary>
        ''' Sends a localityCreateStruktur and returns localityCreateResponse; only the return
        ''' member of LocalityCreateResponse1 reaches the caller.
        ''' </summary>
        Public Function LocalityCreate(ByVal createStruktur As JupiterUtilities2.BBoringTest20.localityCreateStruktur) As JupiterUtilities2.BBoringTest20.localityCreateResponse
            Dim inValue As JupiterUtilities2.BBoringTest20.LocalityCreateRequest = New JupiterUtilities2.BBoringTest20.LocalityCreateRequest()
            inValue.createStruktur = createStruktur
            Dim retVal As JupiterUtilities2.BBoringTest20.LocalityCreateResponse1 = CType(Me,JupiterUtilities2.BBoringTest20.BBoring).LocalityCreate(inValue)
            Return retVal.[return]
        End Function
        
        ''' <summary>
        ''' LocalityUpdate contract member, forwarding the request message unchanged and returning
        ''' the reply message as received.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Function BBoringTest20_BBoring_LocalityUpdate(ByVal request As JupiterUtilities2.BBoringTest20.LocalityUpdateRequest) As JupiterUtilities2.BBoringTest20.LocalityUpdateResponse1 Implements JupiterUtilities2.BBoringTest20.BBoring.LocalityUpdate
            Return MyBase.Channel.LocalityUpdate(request)
        End Function
        
        ''' <summary>
        ''' Sends updateStruktur as the LocalityUpdateRequest member, the same member name used by
        ''' BoreholeUpdate, ProjectPhaseUpdate and two geotechnical updates, and returns
        ''' localityUpdateResponse.
        ''' </summary>
        Public Function LocalityUpdate(ByVal updateStruktur As JupiterUtilities2.BBoringTest20.localityUpdateStruktur) As JupiterUtilities2.BBoringTest20.localityUpdateResponse
            Dim inValue As JupiterUtilities2.BBoringTest20.LocalityUpdateRequest = New JupiterUtilities2.BBoringTest20.LocalityUpdateRequest()
            inValue.updateStruktur = updateStruktur
            Dim retVal As JupiterUtilities2.BBoringTest20.LocalityUpdateResponse1 = CType(Me,JupiterUtilities2.BBoringTest20.BBoring).LocalityUpdate(inValue)
            Return retVal.[return]
        End Function
        
        ''' <summary>
        ''' LocalityDelete contract member; code holding the client as BBoring calls this under the
        ''' name LocalityDelete and never goes through the wrapper below.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Function BBoringTest20_BBoring_LocalityDelete(ByVal request As JupiterUtilities2.BBoringTest20.LocalityDeleteRequest) As JupiterUtilities2.BBoringTest20.LocalityDeleteResponse1 Implements JupiterUtilities2.BBoringTest20.BBoring.LocalityDelete
            Return MyBase.Channel.LocalityDelete(request)
        End Function
        
        ''' <summary>
        ''' Wraps deleteStruktur in a LocalityDeleteRequest and returns the localityDeleteResponse
        ''' payload; a Nothing argument leaves that request member as Nothing, and the outcome then
        ''' depends on the service.
        ''' </summary>
        Public Function LocalityDelete(ByVal deleteStruktur As JupiterUtilities2.BBoringTest20.localityDeleteStruktur) As JupiterUtilities2.BBoringTest20.localityDeleteResponse
            Dim inValue As JupiterUtilities2.BBoringTest20.LocalityDeleteRequest = New JupiterUtilities2.BBoringTest20.LocalityDeleteRequest()
            inValue.deleteStruktur = deleteStruktur
            Dim retVal As JupiterUtilities2.BBoringTest20.LocalityDeleteResponse1 = CType(Me,JupiterUtilities2.BBoringTest20.BBoring).LocalityDelete(inValue)
            Return retVal.[return]
        End Function
        
        ''' <summary>
        ''' PlantLocalityDelete contract member; its reply type PlantLocalityDeleteResponse needs no
        ''' 1 suffix, because the payload localityPlantDeleteResponse orders its words differently
        ''' and so does not clash.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Function BBoringTest20_BBoring_PlantLocalityDelete(ByVal request As JupiterUtilities2.BBoringTest20.PlantLocalityDeleteRequest) As JupiterUtilities2.BBoringTest20.PlantLocalityDeleteResponse Implements JupiterUtilities2.BBoringTest20.BBoring.PlantLocalityDelete
            Return MyBase.Channel.PlantLocalityDelete(request)
        End Function
        
        ''' <summary>
        ''' Takes a localityPlantDeleteStruktur, stores it in
        ''' PlantLocalityDeleteRequest.deleteStruktur and returns localityPlantDeleteResponse;
        ''' operation and payload names put Plant and Locality in opposite orders, so tracing this
        ''' call means searching for both spellings.
        ''' </summary>
        Public Function PlantLocalityDelete(ByVal deleteStruktur As JupiterUtilities2.BBoringTest20.localityPlantDeleteStruktur) As JupiterUtilities2.BBoringTest20.localityPlantDeleteResponse
            Dim inValue As JupiterUtilities2.BBoringTest20.PlantLocalityDeleteRequest = New JupiterUtilities2.BBoringTest20.PlantLocalityDeleteRequest()
            inValue.deleteStruktur = deleteStruktur
            Dim retVal As JupiterUtilities2.BBoringTest20.PlantLocalityDeleteResponse = CType(Me,JupiterUtilities2.BBoringTest20.BBoring).PlantLocalityDelete(inValue)
            Return retVal.[return]
        End Function
        
        ''' <summary>
        ''' SearchBoreholeBoundingBox contract member; its reply wrapper
        ''' SearchBoreholeBoundingBoxResponse needs no suffix because the payload is named
        ''' boreholeBoundingBoxSearchResponse.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Function BBoringTest20_BBoring_SearchBoreholeBoundingBox(ByVal request As JupiterUtilities2.BBoringTest20.SearchBoreholeBoundingBoxRequest) As JupiterUtilities2.BBoringTest20.SearchBoreholeBoundingBoxResponse Implements JupiterUtilities2.BBoringTest20.BBoring.SearchBoreholeBoundingBox
            Return MyBase.Channel.SearchBoreholeBoundingBox(request)
        End Function
        
        ''' <summary>
        ''' Sends a boreholeBoundingBoxSearchStruktur as the request's boundingbox member and
        ''' returns boreholeBoundingBoxSearchResponse; the box goes out exactly as given, with no
        ''' check on its contents here.
        ''' </summary>
        Public Function SearchBoreholeBoundingBox(ByVal boundingbox As JupiterUtilities2.BBoringTest20.boreholeBoundingBoxSearchStruktur) As JupiterUtilities2.BBoringTest20.boreholeBoundingBoxSearchResponse
            Dim inValue As JupiterUtilities2.BBoringTest20.SearchBoreholeBoundingBoxRequest = New JupiterUtilities2.BBoringTest20.SearchBoreholeBoundingBoxRequest()
            inValue.boundingbox = boundingbox
            Dim retVal As JupiterUtilities2.BBoringTest20.SearchBoreholeBoundingBoxResponse = CType(Me,JupiterUtilities2.BBoringTest20.BBoring).SearchBoreholeBoundingBox(inValue)
            Return retVal.[return]
        End Function
        
        ''' <summary>
        ''' BoreholeEnvironmentRead contract member, first of the three environment operations, each
        ''' with its own Struktur and Response1 pair.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Function BBoringTest20_BBoring_BoreholeEnvironmentRead(ByVal request As JupiterUtilities2.BBoringTest20.BoreholeEnvironmentReadRequest) As JupiterUtilities2.BBoringTest20.BoreholeEnvironmentReadResponse1 Implements JupiterUtilities2.BBoringTest20.BBoring.BoreholeEnvironmentRead
            Return MyBase.Channel.BoreholeEnvironmentRead(request)
        End Function
        
        ''' <summary>
        ''' Returns boreholeEnvironmentReadResponse for the given boreholeEnvironmentReadStruktur;
        ''' unlike LocalityRead, the request member is named after the payload type, the pattern
        ''' most operations below follow.
        ''' </summary>
        Public Function BoreholeEnvironmentRead(ByVal boreholeEnvironmentReadStruktur As JupiterUtilities2.BBoringTest20.boreholeEnvironmentReadStruktur) As JupiterUtilities2.BBoringTest20.boreholeEnvironmentReadResponse
            Dim inValue As JupiterUtilities2.BBoringTest20.BoreholeEnvironmentReadRequest = New JupiterUtilities2.BBoringTest20.BoreholeEnvironmentReadRequest()
            inValue.boreholeEnvironmentReadStruktur = boreholeEnvironmentReadStruktur
            Dim retVal As JupiterUtilities2.BBoringTest20.BoreholeEnvironmentReadResponse1 = CType(Me,JupiterUtilities2.BBoringTest20.BBoring).BoreholeEnvironmentRead(inValue)
            Return retVal.[return]
        End Function
        
        ''' <summary>
        ''' BoreholeEnvironmentUpdate contract member; the channel it calls opens the client
        ''' automatically on first use if Open has not been called.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Function BBoringTest20_BBoring_BoreholeEnvironmentUpdate(ByVal request As JupiterUtilities2.BBoringTest20.BoreholeEnvironmentUpdateRequest) As JupiterUtilities2.BBoringTest20.BoreholeEnvironmentUpdateResponse1 Implements JupiterUtilities2.BBoringTest20.BBoring.BoreholeEnvironmentUpdate
            Return MyBase.Channel.BoreholeEnvironmentUpdate(request)
        End Function
        
        ''' <summary>
        ''' Sends boreholeEnvironmentUpdateStruktur and returns boreholeEnvironmentUpdateResponse.
        ''' Read and update are separate, independent round trips, so a read-modify-write sequence
        ''' built from them is not atomic at this level.
        ''' </summary>
        Public Function BoreholeEnvironmentUpdate(ByVal boreholeEnvironmentUpdateStruktur As JupiterUtilities2.BBoringTest20.boreholeEnvironmentUpdateStruktur) As JupiterUtilities2.BBoringTest20.boreholeEnvironmentUpdateResponse
            Dim inValue As JupiterUtilities2.BBoringTest20.BoreholeEnvironmentUpdateRequest = New JupiterUtilities2.BBoringTest20.BoreholeEnvironmentUpdateRequest()
            inValue.boreholeEnvironmentUpdateStruktur = boreholeEnvironmentUpdateStruktur
            Dim retVal As JupiterUtilities2.BBoringTest20.BoreholeEnvironmentUpdateResponse1 = CType(Me,JupiterUtilities2.BBoringTest20.BBoring).BoreholeEnvironmentUpdate(inValue)
            Return retVal.[return]
        End Function
        
        ''' <summary>
        ''' BoreholeEnvironmentCreate contract member; a service fault reaches the caller as an
        ''' exception from this channel call, never as a returned value.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Function BBoringTest20_BBoring_BoreholeEnvironmentCreate(ByVal request As JupiterUtilities2.BBoringTest20.BoreholeEnvironmentCreateRequest) As JupiterUtilities2.BBoringTest20.BoreholeEnvironmentCreateResponse1 Implements JupiterUtilities2.BBoringTest20.BBoring.BoreholeEnvironmentCreate
            Return MyBase.Channel.BoreholeEnvironmentCreate(request)
        End Function
        
        ''' <summary>
        ''' Sends a boreholeEnvironmentCreateStruktur in a BoreholeEnvironmentCreateRequest and
        ''' returns boreholeEnvironmentCreateResponse from the reply.
        ''' </summary>
        Public Function BoreholeEnvironmentCreate(ByVal boreholeEnvironmentCreateStruktur As JupiterUtilities2.BBoringTest20.boreholeEnvironmentCreateStruktur) As JupiterUtilities2.BBoringTest20.boreholeEnvironmentCreateResponse
            Dim inValue As JupiterUtilities2.BBoringTest20.BoreholeEnvironmentCreateRequest = New JupiterUtilities2.BBoringTest20.BoreholeEnvironmentCreateRequest()
            inValue.boreholeEnvironmentCreateStruktur = boreholeEnvironmentCreateStruktur
            Dim retVal As JupiterUtilities2.BBoringTest20.BoreholeEnvironmentCreateResponse1 = CType(Me,JupiterUtilities2.BBoringTest20.BBoring).BoreholeEnvironmentCreate(inValue)
            Return retVal.[return]
        End Function
        
        ''' <summary>
        ''' BoreholeConstructionRead contract member, forwarding the read request message to the
        ''' channel.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Function BBoringTest20_BBoring_BoreholeConstructionRead(ByVal request As JupiterUtilities2.BBoringTest20.BoreholeConstructionReadRequest) As JupiterUtilities2.BBoringTest20.BoreholeConstructionReadResponse1 Implements JupiterUtilities2.BBoringTest20.BBoring.BoreholeConstructionRead
            Return MyBase.Channel.BoreholeConstructionRead(request)
        End Function
        
        ''' <summary>
        ''' Reads construction data for the given boreholeConstructionReadStruktur; the read, create
        ''' and update wrappers for construction share this layout, while eight separate
        ''' construction delete operations follow near the end of the class.
        ''' </summary>
        Public Function BoreholeConstructionRead(ByVal boreholeConstructionReadStruktur As JupiterUtilities2.BBoringTest20.boreholeConstructionReadStruktur) As JupiterUtilities2.BBoringTest20.boreholeConstructionReadResponse
            Dim inValue As JupiterUtilities2.BBoringTest20.BoreholeConstructionReadRequest = New JupiterUtilities2.BBoringTest20.BoreholeConstructionReadRequest()
            inValue.boreholeConstructionReadStruktur = boreholeConstructionReadStruktur
            Dim retVal As JupiterUtilities2.BBoringTest20.BoreholeConstructionReadResponse1 = CType(Me,JupiterUtilities2.BBoringTest20.BBoring).BoreholeConstructionRead(inValue)
            Return retVal.[return]
        End Function
        
        ''' <summary>
        ''' BoreholeConstructionCreate contract member; its response wrapper carries the 1 suffix
        ''' because boreholeConstructionCreateResponse is the payload's name.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Function BBoringTest20_BBoring_BoreholeConstructionCreate(ByVal request As JupiterUtilities2.BBoringTest20.BoreholeConstructionCreateRequest) As JupiterUtilities2.BBoringTest20.BoreholeConstructionCreateResponse1 Implements JupiterUtilities2.BBoringTest20.BBoring.BoreholeConstructionCreate
            Return MyBase.Channel.BoreholeConstructionCreate(request)
        End Function
        
        ''' <summary>
        ''' Sends a boreholeConstructionCreateStruktur and returns
        ''' boreholeConstructionCreateResponse; nothing is retried on failure, so a timeout leaves
        ''' the caller unsure whether the service created the record.
        ''' </summary>
        Public Function BoreholeConstructionCreate(ByVal boreholeConstructionCreateStruktur As JupiterUtilities2.BBoringTest20.boreholeConstructionCreateStruktur) As JupiterUtilities2.BBoringTest20.boreholeConstructionCreateResponse
            Dim inValue As JupiterUtilities2.BBoringTest20.BoreholeConstructionCreateRequest = New JupiterUtilities2.BBoringTest20.BoreholeConstructionCreateRequest()
            inValue.boreholeConstructionCreateStruktur = boreholeConstructionCreateStruktur
            Dim retVal As JupiterUtilities2.BBoringTest20.BoreholeConstructionCreateResponse1 = CType(Me,JupiterUtilities2.BBoringTest20.BBoring).BoreholeConstructionCreate(inValue)
            Return retVal.[return]
        End Function
        
        ''' <summary>
        ''' BoreholeConstructionUpdate contract member; it passes the request through without
        ''' touching it.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Function BBoringTest20_BBoring_BoreholeConstructionUpdate(ByVal request As JupiterUtilities2.BBoringTest20.BoreholeConstructionUpdateRequest) As JupiterUtilities2.BBoringTest20.BoreholeConstructionUpdateResponse1 Implements JupiterUtilities2.BBoringTest20.BBoring.BoreholeConstructionUpdate
            Return MyBase.Channel.BoreholeConstructionUpdate(request)
        End Function
        
        ''' <summary>
        ''' Sends boreholeConstructionUpdateStruktur and returns boreholeConstructionUpdateResponse;
        ''' parts removed through the construction delete operations below are separate calls from
        ''' this update.
        ''' </summary>
        Public Function BoreholeConstructionUpdate(ByVal boreholeConstructionUpdateStruktur As JupiterUtilities2.BBoringTest20.boreholeConstructionUpdateStruktur) As JupiterUtilities2.BBoringTest20.boreholeConstructionUpdateResponse
            Dim inValue As JupiterUtilities2.BBoringTest20.BoreholeConstructionUpdateRequest = New JupiterUtilities2.BBoringTest20.BoreholeConstructionUpdateRequest()
            inValue.boreholeConstructionUpdateStruktur = boreholeConstructionUpdateStruktur
            Dim retVal As JupiterUtilities2.BBoringTest20.BoreholeConstructionUpdateResponse1 = CType(Me,JupiterUtilities2.BBoringTest20.BBoring).BoreholeConstructionUpdate(inValue)
            Return retVal.[return]
        End Function
        
        ''' <summary>
        ''' BoreholeGeologyRead contract member, first of the geology read, create and update trio.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Function BBoringTest20_BBoring_BoreholeGeologyRead(ByVal request As JupiterUtilities2.BBoringTest20.BoreholeGeologyReadRequest) As JupiterUtilities2.BBoringTest20.BoreholeGeologyReadResponse1 Implements JupiterUtilities2.BBoringTest20.BBoring.BoreholeGeologyRead
            Return MyBase.Channel.BoreholeGeologyRead(request)
        End Function
        
        ''' <summary>
        ''' Returns boreholeGeologyReadResponse for a boreholeGeologyReadStruktur, unwrapped from
        ''' BoreholeGeologyReadResponse1.
        ''' </summary>
        Public Function BoreholeGeologyRead(ByVal boreholeGeologyReadStruktur As JupiterUtilities2.BBoringTest20.boreholeGeologyReadStruktur) As JupiterUtilities2.BBoringTest20.boreholeGeologyReadResponse
            Dim inValue As JupiterUtilities2.BBoringTest20.BoreholeGeologyReadRequest = New JupiterUtilities2.BBoringTest20.BoreholeGeologyReadRequest()
            inValue.boreholeGeologyReadStruktur = boreholeGeologyReadStruktur
            Dim retVal As JupiterUtilities2.BBoringTest20.BoreholeGeologyReadResponse1 = CType(Me,JupiterUtilities2.BBoringTest20.BBoring).BoreholeGeologyRead(inValue)
            Return retVal.[return]
        End Function
        
        ''' <summary>
        ''' BoreholeGeologyCreate contract member; exceptions from the channel propagate because no
        ''' member of this class catches anything.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Function BBoringTest20_BBoring_BoreholeGeologyCreate(ByVal request As JupiterUtilities2.BBoringTest20.BoreholeGeologyCreateRequest) As JupiterUtilities2.BBoringTest20.BoreholeGeologyCreateResponse1 Implements JupiterUtilities2.BBoringTest20.BBoring.BoreholeGeologyCreate
            Return MyBase.Channel.BoreholeGeologyCreate(request)
        End Function
        
        ''' <summary>
        ''' Sends a boreholeGeologyCreateStruktur and returns boreholeGeologyCreateResponse; the
        ''' argument is not validated on the client before sending.
        ''' </summary>
        Public Function BoreholeGeologyCreate(ByVal boreholeGeologyCreateStruktur As JupiterUtilities2.BBoringTest20.boreholeGeologyCreateStruktur) As JupiterUtilities2.BBoringTest20.boreholeGeologyCreateResponse
            Dim inValue As JupiterUtilities2.BBoringTest20.BoreholeGeologyCreateRequest = New JupiterUtilities2.BBoringTest20.BoreholeGeologyCreateRequest()
            inValue.boreholeGeologyCreateStruktur = boreholeGeologyCreateStruktur
            Dim retVal As JupiterUtilities2.BBoringTest20.BoreholeGeologyCreateResponse1 = CType(Me,JupiterUtilities2.BBoringTest20.BBoring).BoreholeGeologyCreate(inValue)
            Return retVal.[return]
        End Function
        
        ''' <summary>
        ''' BoreholeGeologyUpdate contract member, forwarding the update request message whole.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Function BBoringTest20_BBoring_BoreholeGeologyUpdate(ByVal request As JupiterUtilities2.BBoringTest20.BoreholeGeologyUpdateRequest) As JupiterUtilities2.BBoringTest20.BoreholeGeologyUpdateResponse1 Implements JupiterUtilities2.BBoringTest20.BBoring.BoreholeGeologyUpdate
            Return MyBase.Channel.BoreholeGeologyUpdate(request)
        End Function
        
        ''' <summary>
        ''' Sends boreholeGeologyUpdateStruktur and returns boreholeGeologyUpdateResponse; fossils,
        ''' lithology samples, minerals, minor components and analyses each have their own geology
        ''' delete operation below.
        ''' </summary>
        Public Function BoreholeGeologyUpdate(ByVal boreholeGeologyUpdateStruktur As JupiterUtilities2.BBoringTest20.boreholeGeologyUpdateStruktur) As JupiterUtilities2.BBoringTest20.boreholeGeologyUpdateResponse
            Dim inValue As JupiterUtilities2.BBoringTest20.BoreholeGeologyUpdateRequest = New JupiterUtilities2.BBoringTest20.BoreholeGeologyUpdateRequest()
            inValue.boreholeGeologyUpdateStruktur = boreholeGeologyUpdateStruktur
            Dim retVal As JupiterUtilities2.BBoringTest20.BoreholeGeologyUpdateResponse1 = CType(Me,JupiterUtilities2.BBoringTest20.BBoring).BoreholeGeologyUpdate(inValue)
            Return retVal.[return]
        End Function
        
        ''' <summary>
        ''' BoreholeGeologyFossilsDelete contract member; its reply
        ''' BoreholeGeologyFossilsDeleteResponse has no suffix because the payload is
        ''' boreholeFossilsDeleteResponse, without Geology in the name.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Function BBoringTest20_BBoring_BoreholeGeologyFossilsDelete(ByVal request As JupiterUtilities2.BBoringTest20.BoreholeGeologyFossilsDeleteRequest) As JupiterUtilities2.BBoringTest20.BoreholeGeologyFossilsDeleteResponse Implements JupiterUtilities2.BBoringTest20.BBoring.BoreholeGeologyFossilsDelete
            Return MyBase.Channel.BoreholeGeologyFossilsDelete(request)
        End Function
        
        ''' <summary>
        ''' The request member is boreholeGeologyFossilsDeleteStruktur while its type is
        ''' boreholeFossilsDeleteStruktur, so member and type names differ; the fossil delete
        ''' payload boreholeFossilsDeleteResponse is returned.
        ''' </summary>
        Public Function BoreholeGeologyFossilsDelete(ByVal boreholeGeologyFossilsDeleteStruktur As JupiterUtilities2.BBoringTest20.boreholeFossilsDeleteStruktur) As JupiterUtilities2.BBoringTest20.boreholeFossilsDeleteResponse
            Dim inValue As JupiterUtilities2.BBoringTest20.BoreholeGeologyFossilsDeleteRequest = New JupiterUtilities2.BBoringTest20.BoreholeGeologyFossilsDeleteRequest()
            inValue.boreholeGeologyFossilsDeleteStruktur = boreholeGeologyFossilsDeleteStruktur
            Dim retVal As JupiterUtilities2.BBoringTest20.BoreholeGeologyFossilsDeleteResponse = CType(Me,JupiterUtilities2.BBoringTest20.BBoring).BoreholeGeologyFossilsDelete(inValue)
            Return retVal.[return]
        End Function
        
        ''' <summary>
        ''' SampleSiteCreate contract member, the first of four sample-site operations plus a
        ''' separate locality unlink delete.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Function BBoringTest20_BBoring_SampleSiteCreate(ByVal request As JupiterUtilities2.BBoringTest20.SampleSiteCreateRequest) As JupiterUtilities2.BBoringTest20.SampleSiteCreateResponse1 Implements JupiterUtilities2.BBoringTest20.BBoring.SampleSiteCreate
            Return MyBase.Channel.SampleSiteCreate(request)
        End Function
        
        ''' <summary>
        ''' Sends a sampleSiteCreateStruktur and returns sampleSiteCreateResponse from
        ''' SampleSiteCreateResponse1.
        ''' </summary>
        Public Function SampleSiteCreate(ByVal sampleSiteCreateStruktur As JupiterUtilities2.BBoringTest20.sampleSiteCreateStruktur) As JupiterUtilities2.BBoringTest20.sampleSiteCreateResponse
            Dim inValue As JupiterUtilities2.BBoringTest20.SampleSiteCreateRequest = New JupiterUtilities2.BBoringTest20.SampleSiteCreateRequest()
            inValue.sampleSiteCreateStruktur = sampleSiteCreateStruktur
            Dim retVal As JupiterUtilities2.BBoringTest20.SampleSiteCreateResponse1 = CType(Me,JupiterUtilities2.BBoringTest20.BBoring).SampleSiteCreate(inValue)
            Return retVal.[return]
        End Function
        
        ''' <summary>
        ''' SampleSiteRead contract member; the call blocks the calling thread until the reply or a
        ''' timeout.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Function BBoringTest20_BBoring_SampleSiteRead(ByVal request As JupiterUtilities2.BBoringTest20.SampleSiteReadRequest) As JupiterUtilities2.BBoringTest20.SampleSiteReadResponse1 Implements JupiterUtilities2.BBoringTest20.BBoring.SampleSiteRead
            Return MyBase.Channel.SampleSiteRead(request)
        End Function
        
        ''' <summary>
        ''' Wraps sampleSiteReadStruktur in a SampleSiteReadRequest and returns the
        ''' sampleSiteReadResponse payload.
        ''' </summary>
        Public Function SampleSiteRead(ByVal sampleSiteReadStruktur As JupiterUtilities2.BBoringTest20.sampleSiteReadStruktur) As JupiterUtilities2.BBoringTest20.sampleSiteReadResponse
            Dim inValue As JupiterUtilities2.BBoringTest20.SampleSiteReadRequest = New JupiterUtilities2.BBoringTest20.SampleSiteReadRequest()
            inValue.sampleSiteReadStruktur = sampleSiteReadStruktur
            Dim retVal As JupiterUtilities2.BBoringTest20.SampleSiteReadResponse1 = CType(Me,JupiterUtilities2.BBoringTest20.BBoring).SampleSiteRead(inValue)
            Return retVal.[return]
        End Function
        
        ''' <summary>
        ''' SampleSiteUpdate contract member; reachable under its interface name through a BBoring
        ''' reference.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Function BBoringTest20_BBoring_SampleSiteUpdate(ByVal request As JupiterUtilities2.BBoringTest20.SampleSiteUpdateRequest) As JupiterUtilities2.BBoringTest20.SampleSiteUpdateResponse1 Implements JupiterUtilities2.BBoringTest20.BBoring.SampleSiteUpdate
            Return MyBase.Channel.SampleSiteUpdate(request)
        End Function
        
        ''' <summary>
        ''' Sends sampleSiteUpdateStruktur and returns sampleSiteUpdateResponse; the reply's other
        ''' members, if any, are not surfaced.
        ''' </summary>
        Public Function SampleSiteUpdate(ByVal sampleSiteUpdateStruktur As JupiterUtilities2.BBoringTest20.sampleSiteUpdateStruktur) As JupiterUtilities2.BBoringTest20.sampleSiteUpdateResponse
            Dim inValue As JupiterUtilities2.BBoringTest20.SampleSiteUpdateRequest = New JupiterUtilities2.BBoringTest20.SampleSiteUpdateRequest()
            inValue.sampleSiteUpdateStruktur = sampleSiteUpdateStruktur
            Dim retVal As JupiterUtilities2.BBoringTest20.SampleSiteUpdateResponse1 = CType(Me,JupiterUtilities2.BBoringTest20.BBoring).SampleSiteUpdate(inValue)
            Return retVal.[return]
        End Function
        
        ''' <summary>
        ''' SampleSiteDelete contract member, forwarding the delete request message unchanged.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Function BBoringTest20_BBoring_SampleSiteDelete(ByVal request As JupiterUtilities2.BBoringTest20.SampleSiteDeleteRequest) As JupiterUtilities2.BBoringTest20.SampleSiteDeleteResponse1 Implements JupiterUtilities2.BBoringTest20.BBoring.SampleSiteDelete
            Return MyBase.Channel.SampleSiteDelete(request)
        End Function
        
        ''' <summary>
        ''' Wraps sampleSiteDeleteStruktur in a SampleSiteDeleteRequest and returns
        ''' sampleSiteDeleteResponse; a failed delete surfaces only as an exception or in that
        ''' payload.
        ''' </summary>
        Public Function SampleSiteDelete(ByVal sampleSiteDeleteStruktur As JupiterUtilities2.BBoringTest20.sampleSiteDeleteStruktur) As JupiterUtilities2.BBoringTest20.sampleSiteDeleteResponse
            Dim inValue As JupiterUtilities2.BBoringTest20.SampleSiteDeleteRequest = New JupiterUtilities2.BBoringTest20.SampleSiteDeleteRequest()
            inValue.sampleSiteDeleteStruktur = sampleSiteDeleteStruktur
            Dim retVal As JupiterUtilities2.BBoringTest20.SampleSiteDeleteResponse1 = CType(Me,JupiterUtilities2.BBoringTest20.BBoring).SampleSiteDelete(inValue)
            Return retVal.[return]
        End Function
        
        ''' <summary>
        ''' SampleSiteLocalityDelete contract member; request and response use the Request and
        ''' Response1 pair.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Function BBoringTest20_BBoring_SampleSiteLocalityDelete(ByVal request As JupiterUtilities2.BBoringTest20.SampleSiteLocalityDeleteRequest) As JupiterUtilities2.BBoringTest20.SampleSiteLocalityDeleteResponse1 Implements JupiterUtilities2.BBoringTest20.BBoring.SampleSiteLocalityDelete
            Return MyBase.Channel.SampleSiteLocalityDelete(request)
        End Function
        
        ''' <summary>
        ''' Sends sampleSiteLocalityDeleteStruktur and returns sampleSiteLocalityDeleteResponse; it
        ''' is a different operation from SampleSiteDelete and LocalityDelete, with its own payload
        ''' type.
        ''' </summary>
        Public Function SampleSiteLocalityDelete(ByVal sampleSiteLocalityDeleteStruktur As JupiterUtilities2.BBoringTest20.sampleSiteLocalityDeleteStruktur) As JupiterUtilities2.BBoringTest20.sampleSiteLocalityDeleteResponse
            Dim inValue As JupiterUtilities2.BBoringTest20.SampleSiteLocalityDeleteRequest = New JupiterUtilities2.BBoringTest20.SampleSiteLocalityDeleteRequest()
            inValue.sampleSiteLocalityDeleteStruktur = sampleSiteLocalityDeleteStruktur
            Dim retVal As JupiterUtilities2.BBoringTest20.SampleSiteLocalityDeleteResponse1 = CType(Me,JupiterUtilities2.BBoringTest20.BBoring).SampleSiteLocalityDelete(inValue)
            Return retVal.[return]
        End Function
        
        ''' <summary>
        ''' WaterSampleCreate contract member, first of the water, soil and air sample groups, which
        ''' all follow the same create, read, update and delete layout.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Function BBoringTest20_BBoring_WaterSampleCreate(ByVal request As JupiterUtilities2.BBoringTest20.WaterSampleCreateRequest) As JupiterUtilities2.BBoringTest20.WaterSampleCreateResponse1 Implements JupiterUtilities2.BBoringTest20.BBoring.WaterSampleCreate
            Return MyBase.Channel.WaterSampleCreate(request)
        End Function
        
        ''' <summary>
        ''' Sends a waterSampleCreateStruktur in a WaterSampleCreateRequest and returns
        ''' waterSampleCreateResponse.
        ''' </summary>
        Public Function WaterSampleCreate(ByVal waterSampleCreateStruktur As JupiterUtilities2.BBoringTest20.waterSampleCreateStruktur) As JupiterUtilities2.BBoringTest20.waterSampleCreateResponse
            Dim inValue As JupiterUtilities2.BBoringTest20.WaterSampleCreateRequest = New JupiterUtilities2.BBoringTest20.WaterSampleCreateRequest()
            inValue.waterSampleCreateStruktur = waterSampleCreateStruktur
            Dim retVal As JupiterUtilities2.BBoringTest20.WaterSampleCreateResponse1 = CType(Me,JupiterUtilities2.BBoringTest20.BBoring).WaterSampleCreate(inValue)
            Return retVal.[return]
        End Function
        
        ''' <summary>
        ''' WaterSampleRead contract member, passing the request message to the channel.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Function BBoringTest20_BBoring_WaterSampleRead(ByVal request As JupiterUtilities2.BBoringTest20.WaterSampleReadRequest) As JupiterUtilities2.BBoringTest20.WaterSampleReadResponse1 Implements JupiterUtilities2.BBoringTest20.BBoring.WaterSampleRead
            Return MyBase.Channel.WaterSampleRead(request)
        End Function
        
        ''' <summary>
        ''' Returns waterSampleReadResponse for the given waterSampleReadStruktur, unwrapped from
        ''' WaterSampleReadResponse1.
        ''' </summary>
        Public Function WaterSampleRead(ByVal waterSampleReadStruktur As JupiterUtilities2.BBoringTest20.waterSampleReadStruktur) As JupiterUtilities2.BBoringTest20.waterSampleReadResponse
            Dim inValue As JupiterUtilities2.BBoringTest20.WaterSampleReadRequest = New JupiterUtilities2.BBoringTest20.WaterSampleReadRequest()
            inValue.waterSampleReadStruktur = waterSampleReadStruktur
            Dim retVal As JupiterUtilities2.BBoringTest20.WaterSampleReadResponse1 = CType(Me,JupiterUtilities2.BBoringTest20.BBoring).WaterSampleRead(inValue)
            Return retVal.[return]
        End Function
        
        ''' <summary>
        ''' WaterSampleUpdate contract member; no caching happens, so each read after an update goes
        ''' back to the service.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Function BBoringTest20_BBoring_WaterSampleUpdate(ByVal request As JupiterUtilities2.BBoringTest20.WaterSampleUpdateRequest) As JupiterUtilities2.BBoringTest20.WaterSampleUpdateResponse1 Implements JupiterUtilities2.BBoringTest20.BBoring.WaterSampleUpdate
            Return MyBase.Channel.WaterSampleUpdate(request)
        End Function
        
        ''' <summary>
        ''' Sends waterSampleUpdateStruktur and returns waterSampleUpdateResponse; the argument goes
        ''' into the request member as given.
        ''' </summary>
        Public Function WaterSampleUpdate(ByVal waterSampleUpdateStruktur As JupiterUtilities2.BBoringTest20.waterSampleUpdateStruktur) As JupiterUtilities2.BBoringTest20.waterSampleUpdateResponse
            Dim inValue As JupiterUtilities2.BBoringTest20.WaterSampleUpdateRequest = New JupiterUtilities2.BBoringTest20.WaterSampleUpdateRequest()
            inValue.waterSampleUpdateStruktur = waterSampleUpdateStruktur
            Dim retVal As JupiterUtilities2.BBoringTest20.WaterSampleUpdateResponse1 = CType(Me,JupiterUtilities2.BBoringTest20.BBoring).WaterSampleUpdate(inValue)
            Return retVal.[return]
        End Function
        
        ''' <summary>
        ''' WaterSampleDelete contract member, returning the reply message as received.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Function BBoringTest20_BBoring_WaterSampleDelete(ByVal request As JupiterUtilities2.BBoringTest20.WaterSampleDeleteRequest) As JupiterUtilities2.BBoringTest20.WaterSampleDeleteResponse1 Implements JupiterUtilities2.BBoringTest20.BBoring.WaterSampleDelete
            Return MyBase.Channel.WaterSampleDelete(request)
        End Function
        
        ''' <summary>
        ''' Wraps waterSampleDeleteStruktur in a WaterSampleDeleteRequest and returns
        ''' waterSampleDeleteResponse.
        ''' </summary>
        Public Function WaterSampleDelete(ByVal waterSampleDeleteStruktur As JupiterUtilities2.BBoringTest20.waterSampleDeleteStruktur) As JupiterUtilities2.BBoringTest20.waterSampleDeleteResponse
            Dim inValue As JupiterUtilities2.BBoringTest20.WaterSampleDeleteRequest = New JupiterUtilities2.BBoringTest20.WaterSampleDeleteRequest()
            inValue.waterSampleDeleteStruktur = waterSampleDeleteStruktur
            Dim retVal As JupiterUtilities2.BBoringTest20.WaterSampleDeleteResponse1 = CType(Me,JupiterUtilities2.BBoringTest20.BBoring).WaterSampleDelete(inValue)
            Return retVal.[return]
        End Function
        
        ''' <summary>
        ''' SoilSampleCreate contract member; same shape as the water sample create above.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Function BBoringTest20_BBoring_SoilSampleCreate(ByVal request As JupiterUtilities2.BBoringTest20.SoilSampleCreateRequest) As JupiterUtilities2.BBoringTest20.SoilSampleCreateResponse1 Implements JupiterUtilities2.BBoringTest20.BBoring.SoilSampleCreate
            Return MyBase.Channel.SoilSampleCreate(request)
        End Function
        
        ''' <summary>
        ''' Sends a soilSampleCreateStruktur and returns soilSampleCreateResponse from
        ''' SoilSampleCreateResponse1.
        ''' </summary>
        Public Function SoilSampleCreate(ByVal soilSampleCreateStruktur As JupiterUtilities2.BBoringTest20.soilSampleCreateStruktur) As JupiterUtilities2.BBoringTest20.soilSampleCreateResponse
            Dim inValue As JupiterUtilities2.BBoringTest20.SoilSampleCreateRequest = New JupiterUtilities2.BBoringTest20.SoilSampleCreateRequest()
            inValue.soilSampleCreateStruktur = soilSampleCreateStruktur
            Dim retVal As JupiterUtilities2.BBoringTest20.SoilSampleCreateResponse1 = CType(Me,JupiterUtilities2.BBoringTest20.BBoring).SoilSampleCreate(inValue)
            Return retVal.[return]
        End Function
        
        ''' <summary>
        ''' SoilSampleRead contract member, forwarding the read request.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Function BBoringTest20_BBoring_SoilSampleRead(ByVal request As JupiterUtilities2.BBoringTest20.SoilSampleReadRequest) As JupiterUtilities2.BBoringTest20.SoilSampleReadResponse1 Implements JupiterUtilities2.BBoringTest20.BBoring.SoilSampleRead
            Return MyBase.Channel.SoilSampleRead(request)
        End Function
        
        ''' <summary>
        ''' Returns soilSampleReadResponse for a soilSampleReadStruktur; nothing here checks that
        ''' the reply actually holds a sample.
        ''' </summary>
        Public Function SoilSampleRead(ByVal soilSampleReadStruktur As JupiterUtilities2.BBoringTest20.soilSampleReadStruktur) As JupiterUtilities2.BBoringTest20.soilSampleReadResponse
            Dim inValue As JupiterUtilities2.BBoringTest20.SoilSampleReadRequest = New JupiterUtilities2.BBoringTest20.SoilSampleReadRequest()
            inValue.soilSampleReadStruktur = soilSampleReadStruktur
            Dim retVal As JupiterUtilities2.BBoringTest20.SoilSampleReadResponse1 = CType(Me,JupiterUtilities2.BBoringTest20.BBoring).SoilSampleRead(inValue)
            Return retVal.[return]
        End Function
        
        ''' <summary>
        ''' SoilSampleUpdate contract member; a service fault here leaves the client usable, while a
        ''' transport failure faults it.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Function BBoringTest20_BBoring_SoilSampleUpdate(ByVal request As JupiterUtilities2.BBoringTest20.SoilSampleUpdateRequest) As JupiterUtilities2.BBoringTest20.SoilSampleUpdateResponse1 Implements JupiterUtilities2.BBoringTest20.BBoring.SoilSampleUpdate
            Return MyBase.Channel.SoilSampleUpdate(request)
        End Function
        
        ''' <summary>
        ''' Sends soilSampleUpdateStruktur and returns soilSampleUpdateResponse.
        ''' </summary>
        Public Function SoilSampleUpdate(ByVal soilSampleUpdateStruktur As JupiterUtilities2.BBoringTest20.soilSampleUpdateStruktur) As JupiterUtilities2.BBoringTest20.soilSampleUpdateResponse
            Dim inValue As JupiterUtilities2.BBoringTest20.SoilSampleUpdateRequest = New JupiterUtilities2.BBoringTest20.SoilSampleUpdateRequest()
            inValue.soilSampleUpdateStruktur = soilSampleUpdateStruktur
            Dim retVal As JupiterUtilities2.BBoringTest20.SoilSampleUpdateResponse1 = CType(Me,JupiterUtilities2.BBoringTest20.BBoring).SoilSampleUpdate(inValue)
            Return retVal.[return]
        End Function
        
        ''' <summary>
        ''' SoilSampleDelete contract member, forwarding the delete request message.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Function BBoringTest20_BBoring_SoilSampleDelete(ByVal request As JupiterUtilities2.BBoringTest20.SoilSampleDeleteRequest) As JupiterUtilities2.BBoringTest20.SoilSampleDeleteResponse1 Implements JupiterUtilities2.BBoringTest20.BBoring.SoilSampleDelete
            Return MyBase.Channel.SoilSampleDelete(request)
        End Function
        
        ''' <summary>
        ''' Wraps soilSampleDeleteStruktur in a SoilSampleDeleteRequest and returns
        ''' soilSampleDeleteResponse.
        ''' </summary>
        Public Function SoilSampleDelete(ByVal soilSampleDeleteStruktur As JupiterUtilities2.BBoringTest20.soilSampleDeleteStruktur) As JupiterUtilities2.BBoringTest20.soilSampleDeleteResponse
            Dim inValue As JupiterUtilities2.BBoringTest20.SoilSampleDeleteRequest = New JupiterUtilities2.BBoringTest20.SoilSampleDeleteRequest()
            inValue.soilSampleDeleteStruktur = soilSampleDeleteStruktur
            Dim retVal As JupiterUtilities2.BBoringTest20.SoilSampleDeleteResponse1 = CType(Me,JupiterUtilities2.BBoringTest20.BBoring).SoilSampleDelete(inValue)
            Return retVal.[return]
        End Function
        
        ''' <summary>
        ''' AirSampleCreate contract member; its request is the one in this class whose payload
        ''' member is named arg0.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Function BBoringTest20_BBoring_AirSampleCreate(ByVal request As JupiterUtilities2.BBoringTest20.AirSampleCreateRequest) As JupiterUtilities2.BBoringTest20.AirSampleCreateResponse1 Implements JupiterUtilities2.BBoringTest20.BBoring.AirSampleCreate
            Return MyBase.Channel.AirSampleCreate(request)
        End Function
        
        ''' <summary>
        ''' Takes the airSampleCreateStruktur as arg0 and stores it in the request member of the
        ''' same name, unlike the other create wrappers, whose members are named after the payload;
        ''' airSampleCreateResponse is returned.
        ''' </summary>
        Public Function AirSampleCreate(ByVal arg0 As JupiterUtilities2.BBoringTest20.airSampleCreateStruktur) As JupiterUtilities2.BBoringTest20.airSampleCreateResponse
            Dim inValue As JupiterUtilities2.BBoringTest20.AirSampleCreateRequest = New JupiterUtilities2.BBoringTest20.AirSampleCreateRequest()
            inValue.arg0 = arg0
            Dim retVal As JupiterUtilities2.BBoringTest20.AirSampleCreateResponse1 = CType(Me,JupiterUtilities2.BBoringTest20.BBoring).AirSampleCreate(inValue)
            Return retVal.[return]
        End Function
        
        ''' <summary>
        ''' AirSampleRead contract member; unlike create, read uses a member named after its payload
        ''' type.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Function BBoringTest20_BBoring_AirSampleRead(ByVal request As JupiterUtilities2.BBoringTest20.AirSampleReadRequest) As JupiterUtilities2.BBoringTest20.AirSampleReadResponse1 Implements JupiterUtilities2.BBoringTest20.BBoring.AirSampleRead
            Return MyBase.Channel.AirSampleRead(request)
        End Function
        
        ''' <summary>
        ''' Returns airSampleReadResponse for a given airSampleReadStruktur, read from
        ''' AirSampleReadResponse1.
        ''' </summary>
        Public Function AirSampleRead(ByVal airSampleReadStruktur As JupiterUtilities2.BBoringTest20.airSampleReadStruktur) As JupiterUtilities2.BBoringTest20.airSampleReadResponse
            Dim inValue As JupiterUtilities2.BBoringTest20.AirSampleReadRequest = New JupiterUtilities2.BBoringTest20.AirSampleReadRequest()
            inValue.airSampleReadStruktur = airSampleReadStruktur
            Dim retVal As JupiterUtilities2.BBoringTest20.AirSampleReadResponse1 = CType(Me,JupiterUtilities2.BBoringTest20.BBoring).AirSampleRead(inValue)
            Return retVal.[return]
        End Function
        
        ''' <summary>
        ''' AirSampleUpdate contract member, forwarding the update request.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Function BBoringTest20_BBoring_AirSampleUpdate(ByVal request As JupiterUtilities2.BBoringTest20.AirSampleUpdateRequest) As JupiterUtilities2.BBoringTest20.AirSampleUpdateResponse1 Implements JupiterUtilities2.BBoringTest20.BBoring.AirSampleUpdate
            Return MyBase.Channel.AirSampleUpdate(request)
        End Function
        
        ''' <summary>
        ''' Sends airSampleUpdateStruktur and returns airSampleUpdateResponse.
        ''' </summary>
        Public Function AirSampleUpdate(ByVal airSampleUpdateStruktur As JupiterUtilities2.BBoringTest20.airSampleUpdateStruktur) As JupiterUtilities2.BBoringTest20.airSampleUpdateResponse
            Dim inValue As JupiterUtilities2.BBoringTest20.AirSampleUpdateRequest = New JupiterUtilities2.BBoringTest20.AirSampleUpdateRequest()
            inValue.airSampleUpdateStruktur = airSampleUpdateStruktur
            Dim retVal As JupiterUtilities2.BBoringTest20.AirSampleUpdateResponse1 = CType(Me,JupiterUtilities2.BBoringTest20.BBoring).AirSampleUpdate(inValue)
            Return retVal.[return]
        End Function
        
        ''' <summary>
        ''' AirSampleDelete contract member, forwarding the delete request.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Function BBoringTest20_BBoring_AirSampleDelete(ByVal request As JupiterUtilities2.BBoringTest20.AirSampleDeleteRequest) As JupiterUtilities2.BBoringTest20.AirSampleDeleteResponse1 Implements JupiterUtilities2.BBoringTest20.BBoring.AirSampleDelete
            Return MyBase.Channel.AirSampleDelete(request)
        End Function
        
        ''' <summary>
        ''' Wraps airSampleDeleteStruktur in an AirSampleDeleteRequest and returns
        ''' airSampleDeleteResponse, closing the air sample group.
        ''' </summary>
        Public Function AirSampleDelete(ByVal airSampleDeleteStruktur As JupiterUtilities2.BBoringTest20.airSampleDeleteStruktur) As JupiterUtilities2.BBoringTest20.airSampleDeleteResponse
            Dim inValue As JupiterUtilities2.BBoringTest20.AirSampleDeleteRequest = New JupiterUtilities2.BBoringTest20.AirSampleDeleteRequest()
            inValue.airSampleDeleteStruktur = airSampleDeleteStruktur
            Dim retVal As JupiterUtilities2.BBoringTest20.AirSampleDeleteResponse1 = CType(Me,JupiterUtilities2.BBoringTest20.BBoring).AirSampleDelete(inValue)
            Return retVal.[return]
        End Function
        
        ''' <summary>
        ''' SampleSupplRemarksDelete contract member; its reply wrapper needs no suffix because the
        ''' payload is supplRemarksDeleteResponse.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Function BBoringTest20_BBoring_SampleSupplRemarksDelete(ByVal request As JupiterUtilities2.BBoringTest20.SampleSupplRemarksDeleteRequest) As JupiterUtilities2.BBoringTest20.SampleSupplRemarksDeleteResponse Implements JupiterUtilities2.BBoringTest20.BBoring.SampleSupplRemarksDelete
            Return MyBase.Channel.SampleSupplRemarksDelete(request)
        End Function
        
        ''' <summary>
        ''' Sends a supplRemarksDeleteStruktur through the supplRemarksDeleteStruktur request member
        ''' and returns supplRemarksDeleteResponse.
        ''' </summary>
        Public Function SampleSupplRemarksDelete(ByVal supplRemarksDeleteStruktur As JupiterUtilities2.BBoringTest20.supplRemarksDeleteStruktur) As JupiterUtilities2.BBoringTest20.supplRemarksDeleteResponse
            Dim inValue As JupiterUtilities2.BBoringTest20.SampleSupplRemarksDeleteRequest = New JupiterUtilities2.BBoringTest20.SampleSupplRemarksDeleteRequest()
            inValue.supplRemarksDeleteStruktur = supplRemarksDeleteStruktur
            Dim retVal As JupiterUtilities2.BBoringTest20.SampleSupplRemarksDeleteResponse = CType(Me,JupiterUtilities2.BBoringTest20.BBoring).SampleSupplRemarksDelete(inValue)
            Return retVal.[return]
        End Function
        
        ''' <summary>
        ''' SampleApproval contract member; approval, quality mark and finished status are three
        ''' separate calls.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Function BBoringTest20_BBoring_SampleApproval(ByVal request As JupiterUtilities2.BBoringTest20.SampleApprovalRequest) As JupiterUtilities2.BBoringTest20.SampleApprovalResponse1 Implements JupiterUtilities2.BBoringTest20.BBoring.SampleApproval
            Return MyBase.Channel.SampleApproval(request)
        End Function
        
        ''' <summary>
        ''' Sends a sampleApprovalStruktur and returns sampleApprovalResponse from
        ''' SampleApprovalResponse1.
        ''' </summary>
        Public Function SampleApproval(ByVal sampleApprovalStruktur As JupiterUtilities2.BBoringTest20.sampleApprovalStruktur) As JupiterUtilities2.BBoringTest20.sampleApprovalResponse
            Dim inValue As JupiterUtilities2.BBoringTest20.SampleApprovalRequest = New JupiterUtilities2.BBoringTest20.SampleApprovalRequest()
            inValue.sampleApprovalStruktur = sampleApprovalStruktur
            Dim retVal As JupiterUtilities2.BBoringTest20.SampleApprovalResponse1 = CType(Me,JupiterUtilities2.BBoringTest20.BBoring).SampleApproval(inValue)
            Return retVal.[return]
        End Function
        
        ''' <summary>
        ''' SampleQualityMark contract member; SampleQualityMarkResponse needs no suffix because the
        ''' payload is named sampleQualityMarkUpdateResponse.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Function BBoringTest20_BBoring_SampleQualityMark(ByVal request As JupiterUtilities2.BBoringTest20.SampleQualityMarkRequest) As JupiterUtilities2.BBoringTest20.SampleQualityMarkResponse Implements JupiterUtilities2.BBoringTest20.BBoring.SampleQualityMark
            Return MyBase.Channel.SampleQualityMark(request)
        End Function
        
        ''' <summary>
        ''' The operation is called SampleQualityMark, but its argument and payload carry Update in
        ''' their names: it sends a sampleQualityMarkUpdateStruktur and returns
        ''' sampleQualityMarkUpdateResponse.
        ''' </summary>
        Public Function SampleQualityMark(ByVal sampleQualityMarkUpdateStruktur As JupiterUtilities2.BBoringTest20.sampleQualityMarkUpdateStruktur) As JupiterUtilities2.BBoringTest20.sampleQualityMarkUpdateResponse
            Dim inValue As JupiterUtilities2.BBoringTest20.SampleQualityMarkRequest = New JupiterUtilities2.BBoringTest20.SampleQualityMarkRequest()
            inValue.sampleQualityMarkUpdateStruktur = sampleQualityMarkUpdateStruktur
            Dim retVal As JupiterUtilities2.BBoringTest20.SampleQualityMarkResponse = CType(Me,JupiterUtilities2.BBoringTest20.BBoring).SampleQualityMark(inValue)
            Return retVal.[return]
        End Function
        
        ''' <summary>
        ''' SampleFinished contract member, forwarding the request message.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Function BBoringTest20_BBoring_SampleFinished(ByVal request As JupiterUtilities2.BBoringTest20.SampleFinishedRequest) As JupiterUtilities2.BBoringTest20.SampleFinishedResponse1 Implements JupiterUtilities2.BBoringTest20.BBoring.SampleFinished
            Return MyBase.Channel.SampleFinished(request)
        End Function
        
        ''' <summary>
        ''' Sends a sampleFinishedStruktur and returns sampleFinishedResponse; no order among
        ''' approval, quality mark and finished is enforced on this side.
        ''' </summary>
        Public Function SampleFinished(ByVal sampleFinishedStruktur As JupiterUtilities2.BBoringTest20.sampleFinishedStruktur) As JupiterUtilities2.BBoringTest20.sampleFinishedResponse
            Dim inValue As JupiterUtilities2.BBoringTest20.SampleFinishedRequest = New JupiterUtilities2.BBoringTest20.SampleFinishedRequest()
            inValue.sampleFinishedStruktur = sampleFinishedStruktur
            Dim retVal As JupiterUtilities2.BBoringTest20.SampleFinishedResponse1 = CType(Me,JupiterUtilities2.BBoringTest20.BBoring).SampleFinished(inValue)
            Return retVal.[return]
        End Function
        
        ''' <summary>
        ''' ProjectPhaseCreate contract member, first of four project-phase operations listed
        ''' create, update, read, delete.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Function BBoringTest20_BBoring_ProjectPhaseCreate(ByVal request As JupiterUtilities2.BBoringTest20.ProjectPhaseCreateRequest) As JupiterUtilities2.BBoringTest20.ProjectPhaseCreateResponse1 Implements JupiterUtilities2.BBoringTest20.BBoring.ProjectPhaseCreate
            Return MyBase.Channel.ProjectPhaseCreate(request)
        End Function
        
        ''' <summary>
        ''' Sends createStruktur as the ProjectPhaseCreateRequest member and returns
        ''' projectPhaseCreateResponse.
        ''' </summary>
        Public Function ProjectPhaseCreate(ByVal createStruktur As JupiterUtilities2.BBoringTest20.projectPhaseCreateStruktur) As JupiterUtilities2.BBoringTest20.projectPhaseCreateResponse
            Dim inValue As JupiterUtilities2.BBoringTest20.ProjectPhaseCreateRequest = New JupiterUtilities2.BBoringTest20.ProjectPhaseCreateRequest()
            inValue.createStruktur = createStruktur
            Dim retVal As JupiterUtilities2.BBoringTest20.ProjectPhaseCreateResponse1 = CType(Me,JupiterUtilities2.BBoringTest20.BBoring).ProjectPhaseCreate(inValue)
            Return retVal.[return]
        End Function
        
        ''' <summary>
        ''' ProjectPhaseUpdate contract member, forwarding the update request.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Function BBoringTest20_BBoring_ProjectPhaseUpdate(ByVal request As JupiterUtilities2.BBoringTest20.ProjectPhaseUpdateRequest) As JupiterUtilities2.BBoringTest20.ProjectPhaseUpdateResponse1 Implements JupiterUtilities2.BBoringTest20.BBoring.ProjectPhaseUpdate
            Return MyBase.Channel.ProjectPhaseUpdate(request)
        End Function
        
        ''' <summary>
        ''' Sends updateStruktur and returns projectPhaseUpdateResponse; member name and type match
        ''' those of other update requests only in name, not in type.
        ''' </summary>
        Public Function ProjectPhaseUpdate(ByVal updateStruktur As JupiterUtilities2.BBoringTest20.projectPhaseUpdateStruktur) As JupiterUtilities2.BBoringTest20.projectPhaseUpdateResponse
            Dim inValue As JupiterUtilities2.BBoringTest20.ProjectPhaseUpdateRequest = New JupiterUtilities2.BBoringTest20.ProjectPhaseUpdateRequest()
            inValue.updateStruktur = updateStruktur
            Dim retVal As JupiterUtilities2.BBoringTest20.ProjectPhaseUpdateResponse1 = CType(Me,JupiterUtilities2.BBoringTest20.BBoring).ProjectPhaseUpdate(inValue)
            Return retVal.[return]
        End Function
        
        ''' <summary>
        ''' ProjectPhaseRead contract member, forwarding the read request.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Function BBoringTest20_BBoring_ProjectPhaseRead(ByVal request As JupiterUtilities2.BBoringTest20.ProjectPhaseReadRequest) As JupiterUtilities2.BBoringTest20.ProjectPhaseReadResponse1 Implements JupiterUtilities2.BBoringTest20.BBoring.ProjectPhaseRead
            Return MyBase.Channel.ProjectPhaseRead(request)
        End Function
        
        ''' <summary>
        ''' Returns projectPhaseReadResponse for a projectPhaseReadStruktur passed as readStruktur.
        ''' </summary>
        Public Function ProjectPhaseRead(ByVal readStruktur As JupiterUtilities2.BBoringTest20.projectPhaseReadStruktur) As JupiterUtilities2.BBoringTest20.projectPhaseReadResponse
            Dim inValue As JupiterUtilities2.BBoringTest20.ProjectPhaseReadRequest = New JupiterUtilities2.BBoringTest20.ProjectPhaseReadRequest()
            inValue.readStruktur = readStruktur
            Dim retVal As JupiterUtilities2.BBoringTest20.ProjectPhaseReadResponse1 = CType(Me,JupiterUtilities2.BBoringTest20.BBoring).ProjectPhaseRead(inValue)
            Return retVal.[return]
        End Function
        
        ''' <summary>
        ''' ProjectPhaseDelete contract member, forwarding the delete request.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Function BBoringTest20_BBoring_ProjectPhaseDelete(ByVal request As JupiterUtilities2.BBoringTest20.ProjectPhaseDeleteRequest) As JupiterUtilities2.BBoringTest20.ProjectPhaseDeleteResponse1 Implements JupiterUtilities2.BBoringTest20.BBoring.ProjectPhaseDelete
            Return MyBase.Channel.ProjectPhaseDelete(request)
        End Function
        
        ''' <summary>
        ''' Wraps deleteStruktur in a ProjectPhaseDeleteRequest and returns
        ''' projectPhaseDeleteResponse.
        ''' </summary>
        Public Function ProjectPhaseDelete(ByVal deleteStruktur As JupiterUtilities2.BBoringTest20.projectPhaseDeleteStruktur) As JupiterUtilities2.BBoringTest20.projectPhaseDeleteResponse
            Dim inValue As JupiterUtilities2.BBoringTest20.ProjectPhaseDeleteRequest = New JupiterUtilities2.BBoringTest20.ProjectPhaseDeleteRequest()
            inValue.deleteStruktur = deleteStruktur
            Dim retVal As JupiterUtilities2.BBoringTest20.ProjectPhaseDeleteResponse1 = CType(Me,JupiterUtilities2.BBoringTest20.BBoring).ProjectPhaseDelete(inValue)
            Return retVal.[return]
        End Function
        
        ''' <summary>
        ''' SampleSearchByProjectPhase contract member; the reply wrapper has no suffix because its
        ''' payload is the shared sampleSearchResponse.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Function BBoringTest20_BBoring_SampleSearchByProjectPhase(ByVal request As JupiterUtilities2.BBoringTest20.SampleSearchByProjectPhaseRequest) As JupiterUtilities2.BBoringTest20.SampleSearchByProjectPhaseResponse Implements JupiterUtilities2.BBoringTest20.BBoring.SampleSearchByProjectPhase
            Return MyBase.Channel.SampleSearchByProjectPhase(request)
        End Function
        
        ''' <summary>
        ''' Searches samples with a sampleSearchByProjectPhaseStruktur passed as sampleSearch and
        ''' returns sampleSearchResponse, the same payload type as SampleSearchByLocality, so
        ''' results from both can go through the same handling code.
        ''' </summary>
        Public Function SampleSearchByProjectPhase(ByVal sampleSearch As JupiterUtilities2.BBoringTest20.sampleSearchByProjectPhaseStruktur) As JupiterUtilities2.BBoringTest20.sampleSearchResponse
            Dim inValue As JupiterUtilities2.BBoringTest20.SampleSearchByProjectPhaseRequest = New JupiterUtilities2.BBoringTest20.SampleSearchByProjectPhaseRequest()
            inValue.sampleSearch = sampleSearch
            Dim retVal As JupiterUtilities2.BBoringTest20.SampleSearchByProjectPhaseResponse = CType(Me,JupiterUtilities2.BBoringTest20.BBoring).SampleSearchByProjectPhase(inValue)
            Return retVal.[return]
        End Function
        
        ''' <summary>
        ''' SampleSearchByLocality contract member, forwarding the search request.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Function BBoringTest20_BBoring_SampleSearchByLocality(ByVal request As JupiterUtilities2.BBoringTest20.SampleSearchByLocalityRequest) As JupiterUtilities2.BBoringTest20.SampleSearchByLocalityResponse Implements JupiterUtilities2.BBoringTest20.BBoring.SampleSearchByLocality
            Return MyBase.Channel.SampleSearchByLocality(request)
        End Function
        
        ''' <summary>
        ''' Searches samples with a sampleSearchByLocalityStruktur and returns the shared
        ''' sampleSearchResponse type.
        ''' </summary>
        Public Function SampleSearchByLocality(ByVal sampleSearch As JupiterUtilities2.BBoringTest20.sampleSearchByLocalityStruktur) As JupiterUtilities2.BBoringTest20.sampleSearchResponse
            Dim inValue As JupiterUtilities2.BBoringTest20.SampleSearchByLocalityRequest = New JupiterUtilities2.BBoringTest20.SampleSearchByLocalityRequest()
            inValue.sampleSearch = sampleSearch
            Dim retVal As JupiterUtilities2.BBoringTest20.SampleSearchByLocalityResponse = CType(Me,JupiterUtilities2.BBoringTest20.BBoring).SampleSearchByLocality(inValue)
            Return retVal.[return]
        End Function
        
        ''' <summary>
        ''' DeactivateResults contract member; like SaveResults and FindResults it keeps the
        ''' interface name and differs from its wrapper only in parameters.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Function DeactivateResults(ByVal request As JupiterUtilities2.BBoringTest20.DeactivateResultsRequest) As JupiterUtilities2.BBoringTest20.DeactivateResultsResponse Implements JupiterUtilities2.BBoringTest20.BBoring.DeactivateResults
            Return MyBase.Channel.DeactivateResults(request)
        End Function
        
        ''' <summary>
        ''' Sends system text, analysis type and two identifier arrays, one for analyses and one for
        ''' analysis results, and returns the affected analyses as an AnalysisStructureType array
        ''' read from AnalysisStructure. Both arrays are String arrays, so swapping them compiles
        ''' without complaint; naming the arguments at the call site avoids that.
        ''' </summary>
        Public Function DeactivateResults(ByVal SystemText As String, ByVal AnalysisTypeText As String, ByVal AnalysisIdentifier() As String, ByVal AnalysisResultIdentifier() As String) As JupiterUtilities2.BBoringTest20.AnalysisStructureType()
            Dim inValue As JupiterUtilities2.BBoringTest20.DeactivateResultsRequest = New JupiterUtilities2.BBoringTest20.DeactivateResultsRequest()
            inValue.SystemText = SystemText
            inValue.AnalysisTypeText = AnalysisTypeText
            inValue.AnalysisIdentifier = AnalysisIdentifier
            inValue.AnalysisResultIdentifier = AnalysisResultIdentifier
            Dim retVal As JupiterUtilities2.BBoringTest20.DeactivateResultsResponse = CType(Me,JupiterUtilities2.BBoringTest20.BBoring).DeactivateResults(inValue)
            Return retVal.AnalysisStructure
        End Function
        
        ''' <summary>
        ''' AnalysisProcessingUpdate contract member, forwarding the update request message.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Function BBoringTest20_BBoring_AnalysisProcessingUpdate(ByVal request As JupiterUtilities2.BBoringTest20.AnalysisProcessingUpdateRequest) As JupiterUtilities2.BBoringTest20.AnalysisProcessingUpdateResponse1 Implements JupiterUtilities2.BBoringTest20.BBoring.AnalysisProcessingUpdate
            Return MyBase.Channel.AnalysisProcessingUpdate(request)
        End Function
        
        ''' <summary>
        ''' Sends an analysisProcessingUpdateStruktur and returns analysisProcessingUpdateResponse
        ''' from AnalysisProcessingUpdateResponse1.
        ''' </summary>
        Public Function AnalysisProcessingUpdate(ByVal analysisProcessingUpdateStruktur As JupiterUtilities2.BBoringTest20.analysisProcessingUpdateStruktur) As JupiterUtilities2.BBoringTest20.analysisProcessingUpdateResponse
            Dim inValue As JupiterUtilities2.BBoringTest20.AnalysisProcessingUpdateRequest = New JupiterUtilities2.BBoringTest20.AnalysisProcessingUpdateRequest()
            inValue.analysisProcessingUpdateStruktur = analysisProcessingUpdateStruktur
            Dim retVal As JupiterUtilities2.BBoringTest20.AnalysisProcessingUpdateResponse1 = CType(Me,JupiterUtilities2.BBoringTest20.BBoring).AnalysisProcessingUpdate(inValue)
            Return retVal.[return]
        End Function
        
        ''' <summary>
        ''' BoreholeGeotechReportRead contract member, first of five report operations: read,
        ''' create, update, delete and list.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Function BBoringTest20_BBoring_BoreholeGeotechReportRead(ByVal request As JupiterUtilities2.BBoringTest20.BoreholeGeotechReportReadRequest) As JupiterUtilities2.BBoringTest20.BoreholeGeotechReportReadResponse1 Implements JupiterUtilities2.BBoringTest20.BBoring.BoreholeGeotechReportRead
            Return MyBase.Channel.BoreholeGeotechReportRead(request)
        End Function
        
        ''' <summary>
        ''' Returns boreholeGeotechReportReadResponse for a boreholeGeotechReportReadStruktur passed
        ''' as readStruktur.
        ''' </summary>
        Public Function BoreholeGeotechReportRead(ByVal readStruktur As JupiterUtilities2.BBoringTest20.boreholeGeotechReportReadStruktur) As JupiterUtilities2.BBoringTest20.boreholeGeotechReportReadResponse
            Dim inValue As JupiterUtilities2.BBoringTest20.BoreholeGeotechReportReadRequest = New JupiterUtilities2.BBoringTest20.BoreholeGeotechReportReadRequest()
            inValue.readStruktur = readStruktur
            Dim retVal As JupiterUtilities2.BBoringTest20.BoreholeGeotechReportReadResponse1 = CType(Me,JupiterUtilities2.BBoringTest20.BBoring).BoreholeGeotechReportRead(inValue)
            Return retVal.[return]
        End Function
        
        ''' <summary>
        ''' BoreholeGeotechReportCreate contract member, forwarding the create request.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Function BBoringTest20_BBoring_BoreholeGeotechReportCreate(ByVal request As JupiterUtilities2.BBoringTest20.BoreholeGeotechReportCreateRequest) As JupiterUtilities2.BBoringTest20.BoreholeGeotechReportCreateResponse1 Implements JupiterUtilities2.BBoringTest20.BBoring.BoreholeGeotechReportCreate
            Return MyBase.Channel.BoreholeGeotechReportCreate(request)
        End Function
        
        ''' <summary>
        ''' Sends createStruktur and returns boreholeGeotechReportCreateResponse.
        ''' </summary>
        Public Function BoreholeGeotechReportCreate(ByVal createStruktur As JupiterUtilities2.BBoringTest20.boreholeGeotechReportCreateStruktur) As JupiterUtilities2.BBoringTest20.boreholeGeotechReportCreateResponse
            Dim inValue As JupiterUtilities2.BBoringTest20.BoreholeGeotechReportCreateRequest = New JupiterUtilities2.BBoringTest20.BoreholeGeotechReportCreateRequest()
            inValue.createStruktur = createStruktur
            Dim retVal As JupiterUtilities2.BBoringTest20.BoreholeGeotechReportCreateResponse1 = CType(Me,JupiterUtilities2.BBoringTest20.BBoring).BoreholeGeotechReportCreate(inValue)
            Return retVal.[return]
        End Function
        
        ''' <summary>
        ''' BoreholeGeotechReportUpdate contract member, forwarding the update request.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Function BBoringTest20_BBoring_BoreholeGeotechReportUpdate(ByVal request As JupiterUtilities2.BBoringTest20.BoreholeGeotechReportUpdateRequest) As JupiterUtilities2.BBoringTest20.BoreholeGeotechReportUpdateResponse1 Implements JupiterUtilities2.BBoringTest20.BBoring.BoreholeGeotechReportUpdate
            Return MyBase.Channel.BoreholeGeotechReportUpdate(request)
        End Function
        
        ''' <summary>
        ''' Sends updateStruktur and returns boreholeGeotechReportUpdateResponse.
        ''' </summary>
        Public Function BoreholeGeotechReportUpdate(ByVal updateStruktur As JupiterUtilities2.BBoringTest20.boreholeGeotechReportUpdateStruktur) As JupiterUtilities2.BBoringTest20.boreholeGeotechReportUpdateResponse
            Dim inValue As JupiterUtilities2.BBoringTest20.BoreholeGeotechReportUpdateRequest = New JupiterUtilities2.BBoringTest20.BoreholeGeotechReportUpdateRequest()
            inValue.updateStruktur = updateStruktur
            Dim retVal As JupiterUtilities2.BBoringTest20.BoreholeGeotechReportUpdateResponse1 = CType(Me,JupiterUtilities2.BBoringTest20.BBoring).BoreholeGeotechReportUpdate(inValue)
            Return retVal.[return]
        End Function
        
        ''' <summary>
        ''' BoreholeGeotechReportDelete contract member, forwarding the delete request.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Function BBoringTest20_BBoring_BoreholeGeotechReportDelete(ByVal request As JupiterUtilities2.BBoringTest20.BoreholeGeotechReportDeleteRequest) As JupiterUtilities2.BBoringTest20.BoreholeGeotechReportDeleteResponse1 Implements JupiterUtilities2.BBoringTest20.BBoring.BoreholeGeotechReportDelete
            Return MyBase.Channel.BoreholeGeotechReportDelete(request)
        End Function
        
        ''' <summary>
        ''' Wraps deleteStruktur in a BoreholeGeotechReportDeleteRequest and returns
        ''' boreholeGeotechReportDeleteResponse.
        ''' </summary>
        Public Function BoreholeGeotechReportDelete(ByVal deleteStruktur As JupiterUtilities2.BBoringTest20.boreholeGeotechReportDeleteStruktur) As JupiterUtilities2.BBoringTest20.boreholeGeotechReportDeleteResponse
            Dim inValue As JupiterUtilities2.BBoringTest20.BoreholeGeotechReportDeleteRequest = New JupiterUtilities2.BBoringTest20.BoreholeGeotechReportDeleteRequest()
            inValue.deleteStruktur = deleteStruktur
            Dim retVal As JupiterUtilities2.BBoringTest20.BoreholeGeotechReportDeleteResponse1 = CType(Me,JupiterUtilities2.BBoringTest20.BBoring).BoreholeGeotechReportDelete(inValue)
            Return retVal.[return]
        End Function
        
        ''' <summary>
        ''' BoreholeGeotechReportList contract member; the request member is listStruktur, used only
        ''' by the two list operations.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Function BBoringTest20_BBoring_BoreholeGeotechReportList(ByVal request As JupiterUtilities2.BBoringTest20.BoreholeGeotechReportListRequest) As JupiterUtilities2.BBoringTest20.BoreholeGeotechReportListResponse1 Implements JupiterUtilities2.BBoringTest20.BBoring.BoreholeGeotechReportList
            Return MyBase.Channel.BoreholeGeotechReportList(request)
        End Function
        
        ''' <summary>
        ''' Sends a boreholeGeotechReportListStruktur and returns boreholeGeotechReportListResponse;
        ''' how much the list holds is decided entirely by the service.
        ''' </summary>
        Public Function BoreholeGeotechReportList(ByVal listStruktur As JupiterUtilities2.BBoringTest20.boreholeGeotechReportListStruktur) As JupiterUtilities2.BBoringTest20.boreholeGeotechReportListResponse
            Dim inValue As JupiterUtilities2.BBoringTest20.BoreholeGeotechReportListRequest = New JupiterUtilities2.BBoringTest20.BoreholeGeotechReportListRequest()
            inValue.listStruktur = listStruktur
            Dim retVal As JupiterUtilities2.BBoringTest20.BoreholeGeotechReportListResponse1 = CType(Me,JupiterUtilities2.BBoringTest20.BBoring).BoreholeGeotechReportList(inValue)
            Return retVal.[return]
        End Function
        
        ''' <summary>
        ''' LocalityGeotechDocRead contract member, first of five locality document operations:
        ''' read, list, create, update and delete.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Function BBoringTest20_BBoring_LocalityGeotechDocRead(ByVal request As JupiterUtilities2.BBoringTest20.LocalityGeotechDocReadRequest) As JupiterUtilities2.BBoringTest20.LocalityGeotechDocReadResponse1 Implements JupiterUtilities2.BBoringTest20.BBoring.LocalityGeotechDocRead
            Return MyBase.Channel.LocalityGeotechDocRead(request)
        End Function
        
        ''' <summary>
        ''' Returns localityGeotechDocReadResponse for a localityGeotechDocReadStruktur passed as
        ''' readStruktur.
        ''' </summary>
        Public Function LocalityGeotechDocRead(ByVal readStruktur As JupiterUtilities2.BBoringTest20.localityGeotechDocReadStruktur) As JupiterUtilities2.BBoringTest20.localityGeotechDocReadResponse
            Dim inValue As JupiterUtilities2.BBoringTest20.LocalityGeotechDocReadRequest = New JupiterUtilities2.BBoringTest20.LocalityGeotechDocReadRequest()
            inValue.readStruktur = readStruktur
            Dim retVal As JupiterUtilities2.BBoringTest20.LocalityGeotechDocReadResponse1 = CType(Me,JupiterUtilities2.BBoringTest20.BBoring).LocalityGeotechDocRead(inValue)
            Return retVal.[return]
        End Function
        
        ''' <summary>
        ''' LocalityGeotechDocList contract member, forwarding the list request.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Function BBoringTest20_BBoring_LocalityGeotechDocList(ByVal request As JupiterUtilities2.BBoringTest20.LocalityGeotechDocListRequest) As JupiterUtilities2.BBoringTest20.LocalityGeotechDocListResponse1 Implements JupiterUtilities2.BBoringTest20.BBoring.LocalityGeotechDocList
            Return MyBase.Channel.LocalityGeotechDocList(request)
        End Function
        
        ''' <summary>
        ''' Sends listStruktur and returns localityGeotechDocListResponse.
        ''' </summary>
        Public Function LocalityGeotechDocList(ByVal listStruktur As JupiterUtilities2.BBoringTest20.localityGeotechDocListStruktur) As JupiterUtilities2.BBoringTest20.localityGeotechDocListResponse
            Dim inValue As JupiterUtilities2.BBoringTest20.LocalityGeotechDocListRequest = New JupiterUtilities2.BBoringTest20.LocalityGeotechDocListRequest()
            inValue.listStruktur = listStruktur
            Dim retVal As JupiterUtilities2.BBoringTest20.LocalityGeotechDocListResponse1 = CType(Me,JupiterUtilities2.BBoringTest20.BBoring).LocalityGeotechDocList(inValue)
            Return retVal.[return]
        End Function
        
        ''' <summary>
        ''' LocalityGeotechDocCreate contract member, forwarding the create request.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Function BBoringTest20_BBoring_LocalityGeotechDocCreate(ByVal request As JupiterUtilities2.BBoringTest20.LocalityGeotechDocCreateRequest) As JupiterUtilities2.BBoringTest20.LocalityGeotechDocCreateResponse1 Implements JupiterUtilities2.BBoringTest20.BBoring.LocalityGeotechDocCreate
            Return MyBase.Channel.LocalityGeotechDocCreate(request)
        End Function
        
        ''' <summary>
        ''' Sends createStruktur and returns localityGeotechDocCreateResponse.
        ''' </summary>
        Public Function LocalityGeotechDocCreate(ByVal createStruktur As JupiterUtilities2.BBoringTest20.localityGeotechDocCreateStruktur) As JupiterUtilities2.BBoringTest20.localityGeotechDocCreateResponse
            Dim inValue As JupiterUtilities2.BBoringTest20.LocalityGeotechDocCreateRequest = New JupiterUtilities2.BBoringTest20.LocalityGeotechDocCreateRequest()
            inValue.createStruktur = createStruktur
            Dim retVal As JupiterUtilities2.BBoringTest20.LocalityGeotechDocCreateResponse1 = CType(Me,JupiterUtilities2.BBoringTest20.BBoring).LocalityGeotechDocCreate(inValue)
            Return retVal.[return]
        End Function
        
        ''' <summary>
        ''' LocalityGeotechDocUpdate contract member, forwarding the update request.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Function BBoringTest20_BBoring_LocalityGeotechDocUpdate(ByVal request As JupiterUtilities2.BBoringTest20.LocalityGeotechDocUpdateRequest) As JupiterUtilities2.BBoringTest20.LocalityGeotechDocUpdateResponse1 Implements JupiterUtilities2.BBoringTest20.BBoring.LocalityGeotechDocUpdate
            Return MyBase.Channel.LocalityGeotechDocUpdate(request)
        End Function
        
        ''' <summary>
        ''' Sends updateStruktur and returns localityGeotechDocUpdateResponse.
        ''' </summary>
        Public Function LocalityGeotechDocUpdate(ByVal updateStruktur As JupiterUtilities2.BBoringTest20.localityGeotechDocUpdateStruktur) As JupiterUtilities2.BBoringTest20.localityGeotechDocUpdateResponse
            Dim inValue As JupiterUtilities2.BBoringTest20.LocalityGeotechDocUpdateRequest = New JupiterUtilities2.BBoringTest20.LocalityGeotechDocUpdateRequest()
            inValue.updateStruktur = updateStruktur
            Dim retVal As JupiterUtilities2.BBoringTest20.LocalityGeotechDocUpdateResponse1 = CType(Me,JupiterUtilities2.BBoringTest20.BBoring).LocalityGeotechDocUpdate(inValue)
            Return retVal.[return]
        End Function
        
        ''' <summary>
        ''' LocalityGeotechDocDelete contract member, forwarding the delete request.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Function BBoringTest20_BBoring_LocalityGeotechDocDelete(ByVal request As JupiterUtilities2.BBoringTest20.LocalityGeotechDocDeleteRequest) As JupiterUtilities2.BBoringTest20.LocalityGeotechDocDeleteResponse1 Implements JupiterUtilities2.BBoringTest20.BBoring.LocalityGeotechDocDelete
            Return MyBase.Channel.LocalityGeotechDocDelete(request)
        End Function
        
        ''' <summary>
        ''' Wraps deleteStruktur in a LocalityGeotechDocDeleteRequest and returns
        ''' localityGeotechDocDeleteResponse.
        ''' </summary>
        Public Function LocalityGeotechDocDelete(ByVal deleteStruktur As JupiterUtilities2.BBoringTest20.localityGeotechDocDeleteStruktur) As JupiterUtilities2.BBoringTest20.localityGeotechDocDeleteResponse
            Dim inValue As JupiterUtilities2.BBoringTest20.LocalityGeotechDocDeleteRequest = New JupiterUtilities2.BBoringTest20.LocalityGeotechDocDeleteRequest()
            inValue.deleteStruktur = deleteStruktur
            Dim retVal As JupiterUtilities2.BBoringTest20.LocalityGeotechDocDeleteResponse1 = CType(Me,JupiterUtilities2.BBoringTest20.BBoring).LocalityGeotechDocDelete(inValue)
            Return retVal.[return]
        End Function
        
        ''' <summary>
        ''' BoreholeGeotechCreate contract member, first of four borehole geotechnical operations.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Function BBoringTest20_BBoring_BoreholeGeotechCreate(ByVal request As JupiterUtilities2.BBoringTest20.BoreholeGeotechCreateRequest) As JupiterUtilities2.BBoringTest20.BoreholeGeotechCreateResponse1 Implements JupiterUtilities2.BBoringTest20.BBoring.BoreholeGeotechCreate
            Return MyBase.Channel.BoreholeGeotechCreate(request)
        End Function
        
        ''' <summary>
        ''' Sends a boreholeGeotechCreateStruktur and returns boreholeGeotechCreateResponse; its
        ''' request member is named after the payload, unlike the report and document groups above.
        ''' </summary>
        Public Function BoreholeGeotechCreate(ByVal boreholeGeotechCreateStruktur As JupiterUtilities2.BBoringTest20.boreholeGeotechCreateStruktur) As JupiterUtilities2.BBoringTest20.boreholeGeotechCreateResponse
            Dim inValue As JupiterUtilities2.BBoringTest20.BoreholeGeotechCreateRequest = New JupiterUtilities2.BBoringTest20.BoreholeGeotechCreateRequest()
            inValue.boreholeGeotechCreateStruktur = boreholeGeotechCreateStruktur
            Dim retVal As JupiterUtilities2.BBoringTest20.BoreholeGeotechCreateResponse1 = CType(Me,JupiterUtilities2.BBoringTest20.BBoring).BoreholeGeotechCreate(inValue)
            Return retVal.[return]
        End Function
        
        ''' <summary>
        ''' BoreholeGeotechRead contract member, forwarding the read request.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Function BBoringTest20_BBoring_BoreholeGeotechRead(ByVal request As JupiterUtilities2.BBoringTest20.BoreholeGeotechReadRequest) As JupiterUtilities2.BBoringTest20.BoreholeGeotechReadResponse1 Implements JupiterUtilities2.BBoringTest20.BBoring.BoreholeGeotechRead
            Return MyBase.Channel.BoreholeGeotechRead(request)
        End Function
        
        ''' <summary>
        ''' Returns boreholeGeotechReadResponse for a boreholeGeotechReadStruktur.
        ''' </summary>
        Public Function BoreholeGeotechRead(ByVal boreholeGeotechReadStruktur As JupiterUtilities2.BBoringTest20.boreholeGeotechReadStruktur) As JupiterUtilities2.BBoringTest20.boreholeGeotechReadResponse
            Dim inValue As JupiterUtilities2.BBoringTest20.BoreholeGeotechReadRequest = New JupiterUtilities2.BBoringTest20.BoreholeGeotechReadRequest()
            inValue.boreholeGeotechReadStruktur = boreholeGeotechReadStruktur
            Dim retVal As JupiterUtilities2.BBoringTest20.BoreholeGeotechReadResponse1 = CType(Me,JupiterUtilities2.BBoringTest20.BBoring).BoreholeGeotechRead(inValue)
            Return retVal.[return]
        End Function
        
        ''' <summary>
        ''' BoreholeGeotechUpdate contract member, forwarding the update request.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Function BBoringTest20_BBoring_BoreholeGeotechUpdate(ByVal request As JupiterUtilities2.BBoringTest20.BoreholeGeotechUpdateRequest) As JupiterUtilities2.BBoringTest20.BoreholeGeotechUpdateResponse1 Implements JupiterUtilities2.BBoringTest20.BBoring.BoreholeGeotechUpdate
            Return MyBase.Channel.BoreholeGeotechUpdate(request)
        End Function
        
        ''' <summary>
        ''' Sends boreholeGeotechUpdateStruktur and returns boreholeGeotechUpdateResponse.
        ''' </summary>
        Public Function BoreholeGeotechUpdate(ByVal boreholeGeotechUpdateStruktur As JupiterUtilities2.BBoringTest20.boreholeGeotechUpdateStruktur) As JupiterUtilities2.BBoringTest20.boreholeGeotechUpdateResponse
            Dim inValue As JupiterUtilities2.BBoringTest20.BoreholeGeotechUpdateRequest = New JupiterUtilities2.BBoringTest20.BoreholeGeotechUpdateRequest()
            inValue.boreholeGeotechUpdateStruktur = boreholeGeotechUpdateStruktur
            Dim retVal As JupiterUtilities2.BBoringTest20.BoreholeGeotechUpdateResponse1 = CType(Me,JupiterUtilities2.BBoringTest20.BBoring).BoreholeGeotechUpdate(inValue)
            Return retVal.[return]
        End Function
        
        ''' <summary>
        ''' BoreholeGeotechDelete contract member, forwarding the delete request.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Function BBoringTest20_BBoring_BoreholeGeotechDelete(ByVal request As JupiterUtilities2.BBoringTest20.BoreholeGeotechDeleteRequest) As JupiterUtilities2.BBoringTest20.BoreholeGeotechDeleteResponse1 Implements JupiterUtilities2.BBoringTest20.BBoring.BoreholeGeotechDelete
            Return MyBase.Channel.BoreholeGeotechDelete(request)
        End Function
        
        ''' <summary>
        ''' Wraps boreholeGeotechDeleteStruktur in a BoreholeGeotechDeleteRequest and returns
        ''' boreholeGeotechDeleteResponse.
        ''' </summary>
        Public Function BoreholeGeotechDelete(ByVal boreholeGeotechDeleteStruktur As JupiterUtilities2.BBoringTest20.boreholeGeotechDeleteStruktur) As JupiterUtilities2.BBoringTest20.boreholeGeotechDeleteResponse
            Dim inValue As JupiterUtilities2.BBoringTest20.BoreholeGeotechDeleteRequest = New JupiterUtilities2.BBoringTest20.BoreholeGeotechDeleteRequest()
            inValue.boreholeGeotechDeleteStruktur = boreholeGeotechDeleteStruktur
            Dim retVal As JupiterUtilities2.BBoringTest20.BoreholeGeotechDeleteResponse1 = CType(Me,JupiterUtilities2.BBoringTest20.BBoring).BoreholeGeotechDelete(inValue)
            Return retVal.[return]
        End Function
        
        ''' <summary>
        ''' SampleAnalysisReportDelete contract member, forwarding the delete request.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Function BBoringTest20_BBoring_SampleAnalysisReportDelete(ByVal request As JupiterUtilities2.BBoringTest20.SampleAnalysisReportDeleteRequest) As JupiterUtilities2.BBoringTest20.SampleAnalysisReportDeleteResponse1 Implements JupiterUtilities2.BBoringTest20.BBoring.SampleAnalysisReportDelete
            Return MyBase.Channel.SampleAnalysisReportDelete(request)
        End Function
        
        ''' <summary>
        ''' Identifies the target with a sampleIdentifierStruktur rather than a dedicated delete
        ''' Struktur, and returns sampleAnalysisReportDeleteResponse.
        ''' </summary>
        Public Function SampleAnalysisReportDelete(ByVal sampleIdentifierStruktur As JupiterUtilities2.BBoringTest20.sampleIdentifierStruktur) As JupiterUtilities2.BBoringTest20.sampleAnalysisReportDeleteResponse
            Dim inValue As JupiterUtilities2.BBoringTest20.SampleAnalysisReportDeleteRequest = New JupiterUtilities2.BBoringTest20.SampleAnalysisReportDeleteRequest()
            inValue.sampleIdentifierStruktur = sampleIdentifierStruktur
            Dim retVal As JupiterUtilities2.BBoringTest20.SampleAnalysisReportDeleteResponse1 = CType(Me,JupiterUtilities2.BBoringTest20.BBoring).SampleAnalysisReportDelete(inValue)
            Return retVal.[return]
        End Function
        
        ''' <summary>
        ''' SampleRejectRequestCreate contract member; the operation name already contains Request,
        ''' hence the doubled SampleRejectRequestCreateRequest type name.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Function BBoringTest20_BBoring_SampleRejectRequestCreate(ByVal request As JupiterUtilities2.BBoringTest20.SampleRejectRequestCreateRequest) As JupiterUtilities2.BBoringTest20.SampleRejectRequestCreateResponse1 Implements JupiterUtilities2.BBoringTest20.BBoring.SampleRejectRequestCreate
            Return MyBase.Channel.SampleRejectRequestCreate(request)
        End Function
        
        ''' <summary>
        ''' Sends a sampleRejectRequestStruktur and returns sampleRejectRequestCreateResponse.
        ''' </summary>
        Public Function SampleRejectRequestCreate(ByVal sampleRejectRequestStruktur As JupiterUtilities2.BBoringTest20.sampleRejectRequestStruktur) As JupiterUtilities2.BBoringTest20.sampleRejectRequestCreateResponse
            Dim inValue As JupiterUtilities2.BBoringTest20.SampleRejectRequestCreateRequest = New JupiterUtilities2.BBoringTest20.SampleRejectRequestCreateRequest()
            inValue.sampleRejectRequestStruktur = sampleRejectRequestStruktur
            Dim retVal As JupiterUtilities2.BBoringTest20.SampleRejectRequestCreateResponse1 = CType(Me,JupiterUtilities2.BBoringTest20.BBoring).SampleRejectRequestCreate(inValue)
            Return retVal.[return]
        End Function
        
        ''' <summary>
        ''' SampleRejectRequestRead contract member, forwarding the read request.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Function BBoringTest20_BBoring_SampleRejectRequestRead(ByVal request As JupiterUtilities2.BBoringTest20.SampleRejectRequestReadRequest) As JupiterUtilities2.BBoringTest20.SampleRejectRequestReadResponse1 Implements JupiterUtilities2.BBoringTest20.BBoring.SampleRejectRequestRead
            Return MyBase.Channel.SampleRejectRequestRead(request)
        End Function
        
        ''' <summary>
        ''' Returns sampleRejectRequestReadResponse for a sampleRejectRequestReadStruktur.
        ''' </summary>
        Public Function SampleRejectRequestRead(ByVal sampleRejectRequestReadStruktur As JupiterUtilities2.BBoringTest20.sampleRejectRequestReadStruktur) As JupiterUtilities2.BBoringTest20.sampleRejectRequestReadResponse
            Dim inValue As JupiterUtilities2.BBoringTest20.SampleRejectRequestReadRequest = New JupiterUtilities2.BBoringTest20.SampleRejectRequestReadRequest()
            inValue.sampleRejectRequestReadStruktur = sampleRejectRequestReadStruktur
            Dim retVal As JupiterUtilities2.BBoringTest20.SampleRejectRequestReadResponse1 = CType(Me,JupiterUtilities2.BBoringTest20.BBoring).SampleRejectRequestRead(inValue)
            Return retVal.[return]
        End Function
        
        ''' <summary>
        ''' BoreholeBoreDocCreate contract member; one of the few operations whose request carries
        ''' an array.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Function BBoringTest20_BBoring_BoreholeBoreDocCreate(ByVal request As JupiterUtilities2.BBoringTest20.BoreholeBoreDocCreateRequest) As JupiterUtilities2.BBoringTest20.BoreholeBoreDocCreateResponse1 Implements JupiterUtilities2.BBoringTest20.BBoring.BoreholeBoreDocCreate
            Return MyBase.Channel.BoreholeBoreDocCreate(request)
        End Function
        
        ''' <summary>
        ''' Takes an array of boreholeBoreDocStruktur, so several documents travel in one request
        ''' and one round trip; an empty or Nothing array is sent as given and its handling is left
        ''' to the service.
        ''' </summary>
        Public Function BoreholeBoreDocCreate(ByVal boreholeBoreDocCreateStruktur() As JupiterUtilities2.BBoringTest20.boreholeBoreDocStruktur) As JupiterUtilities2.BBoringTest20.boreholeBoreDocCreateResponse
            Dim inValue As JupiterUtilities2.BBoringTest20.BoreholeBoreDocCreateRequest = New JupiterUtilities2.BBoringTest20.BoreholeBoreDocCreateRequest()
            inValue.boreholeBoreDocCreateStruktur = boreholeBoreDocCreateStruktur
            Dim retVal As JupiterUtilities2.BBoringTest20.BoreholeBoreDocCreateResponse1 = CType(Me,JupiterUtilities2.BBoringTest20.BBoring).BoreholeBoreDocCreate(inValue)
            Return retVal.[return]
        End Function
        
        ''' <summary>
        ''' BoreholeBoreDocDelete contract member, forwarding the delete request.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Function BBoringTest20_BBoring_BoreholeBoreDocDelete(ByVal request As JupiterUtilities2.BBoringTest20.BoreholeBoreDocDeleteRequest) As JupiterUtilities2.BBoringTest20.BoreholeBoreDocDeleteResponse1 Implements JupiterUtilities2.BBoringTest20.BBoring.BoreholeBoreDocDelete
            Return MyBase.Channel.BoreholeBoreDocDelete(request)
        End Function
        
        ''' <summary>
        ''' Deletes by an Integer array, not a Struktur type, despite the parameter name; for
        ''' example passing {4, 9} sends both numbers in one request and returns a single
        ''' boreholeBoreDocDeleteResponse for the pair.
        ''' </summary>
        Public Function BoreholeBoreDocDelete(ByVal boreholeBoreDocDeleteStruktur() As Integer) As JupiterUtilities2.BBoringTest20.boreholeBoreDocDeleteResponse
            Dim inValue As JupiterUtilities2.BBoringTest20.BoreholeBoreDocDeleteRequest = New JupiterUtilities2.BBoringTest20.BoreholeBoreDocDeleteRequest()
            inValue.boreholeBoreDocDeleteStruktur = boreholeBoreDocDeleteStruktur
            Dim retVal As JupiterUtilities2.BBoringTest20.BoreholeBoreDocDeleteResponse1 = CType(Me,JupiterUtilities2.BBoringTest20.BBoring).BoreholeBoreDocDelete(inValue)
            Return retVal.[return]
        End Function
        
        ''' <summary>
        ''' BoreholeCreate contract member, forwarding the create request.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Function BBoringTest20_BBoring_BoreholeCreate(ByVal request As JupiterUtilities2.BBoringTest20.BoreholeCreateRequest) As JupiterUtilities2.BBoringTest20.BoreholeCreateResponse1 Implements JupiterUtilities2.BBoringTest20.BBoring.BoreholeCreate
            Return MyBase.Channel.BoreholeCreate(request)
        End Function
        
        ''' <summary>
        ''' Sends createStruktur and returns boreholeCreateResponse; it sits apart from
        ''' BoreholeRead, BoreholeUpdate and BoreholeDelete near the top but follows the same
        ''' pattern.
        ''' </summary>
        Public Function BoreholeCreate(ByVal createStruktur As JupiterUtilities2.BBoringTest20.boreholeCreateStruktur) As JupiterUtilities2.BBoringTest20.boreholeCreateResponse
            Dim inValue As JupiterUtilities2.BBoringTest20.BoreholeCreateRequest = New JupiterUtilities2.BBoringTest20.BoreholeCreateRequest()
            inValue.createStruktur = createStruktur
            Dim retVal As JupiterUtilities2.BBoringTest20.BoreholeCreateResponse1 = CType(Me,JupiterUtilities2.BBoringTest20.BBoring).BoreholeCreate(inValue)
            Return retVal.[return]
        End Function
        
        ''' <summary>
        ''' BoreholeGeologyLithSampDelete contract member; this and the remaining delete operations
        ''' use reply wrappers without the 1 suffix, since their payload names differ from the
        ''' wrapper names.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Function BBoringTest20_BBoring_BoreholeGeologyLithSampDelete(ByVal request As JupiterUtilities2.BBoringTest20.BoreholeGeologyLithSampDeleteRequest) As JupiterUtilities2.BBoringTest20.BoreholeGeologyLithSampDeleteResponse Implements JupiterUtilities2.BBoringTest20.BBoring.BoreholeGeologyLithSampDelete
            Return MyBase.Channel.BoreholeGeologyLithSampDelete(request)
        End Function
        
        ''' <summary>
        ''' Sends a boreholeLithSampDeleteStruktur and returns boreholeLithSampDeleteResponse.
        ''' </summary>
        Public Function BoreholeGeologyLithSampDelete(ByVal boreholeLithSampDeleteStruktur As JupiterUtilities2.BBoringTest20.boreholeLithSampDeleteStruktur) As JupiterUtilities2.BBoringTest20.boreholeLithSampDeleteResponse
            Dim inValue As JupiterUtilities2.BBoringTest20.BoreholeGeologyLithSampDeleteRequest = New JupiterUtilities2.BBoringTest20.BoreholeGeologyLithSampDeleteRequest()
            inValue.boreholeLithSampDeleteStruktur = boreholeLithSampDeleteStruktur
            Dim retVal As JupiterUtilities2.BBoringTest20.BoreholeGeologyLithSampDeleteResponse = CType(Me,JupiterUtilities2.BBoringTest20.BBoring).BoreholeGeologyLithSampDelete(inValue)
            Return retVal.[return]
        End Function
        
        ''' <summary>
        ''' BoreholeGeologyMineralsDelete contract member, forwarding the delete request.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Function BBoringTest20_BBoring_BoreholeGeologyMineralsDelete(ByVal request As JupiterUtilities2.BBoringTest20.BoreholeGeologyMineralsDeleteRequest) As JupiterUtilities2.BBoringTest20.BoreholeGeologyMineralsDeleteResponse Implements JupiterUtilities2.BBoringTest20.BBoring.BoreholeGeologyMineralsDelete
            Return MyBase.Channel.BoreholeGeologyMineralsDelete(request)
        End Function
        
        ''' <summary>
        ''' Sends a boreholeMineralsDeleteStruktur and returns boreholeMineralsDeleteResponse.
        ''' </summary>
        Public Function BoreholeGeologyMineralsDelete(ByVal boreholeMineralsDeleteStruktur As JupiterUtilities2.BBoringTest20.boreholeMineralsDeleteStruktur) As JupiterUtilities2.BBoringTest20.boreholeMineralsDeleteResponse
            Dim inValue As JupiterUtilities2.BBoringTest20.BoreholeGeologyMineralsDeleteRequest = New JupiterUtilities2.BBoringTest20.BoreholeGeologyMineralsDeleteRequest()
            inValue.boreholeMineralsDeleteStruktur = boreholeMineralsDeleteStruktur
            Dim retVal As JupiterUtilities2.BBoringTest20.BoreholeGeologyMineralsDeleteResponse = CType(Me,JupiterUtilities2.BBoringTest20.BBoring).BoreholeGeologyMineralsDelete(inValue)
            Return retVal.[return]
        End Function
        
        ''' <summary>
        ''' BoreholeGeologyMinorCompsDelete contract member, forwarding the delete request.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Function BBoringTest20_BBoring_BoreholeGeologyMinorCompsDelete(ByVal request As JupiterUtilities2.BBoringTest20.BoreholeGeologyMinorCompsDeleteRequest) As JupiterUtilities2.BBoringTest20.BoreholeGeologyMinorCompsDeleteResponse Implements JupiterUtilities2.BBoringTest20.BBoring.BoreholeGeologyMinorCompsDelete
            Return MyBase.Channel.BoreholeGeologyMinorCompsDelete(request)
        End Function
        
        ''' <summary>
        ''' The request member here is boreholeMinorCompsDelete, without the usual Struktur ending,
        ''' though its type is boreholeMinorCompsDeleteStruktur; boreholeMinorCompsDeleteResponse is
        ''' returned.
        ''' </summary>
        Public Function BoreholeGeologyMinorCompsDelete(ByVal boreholeMinorCompsDelete As JupiterUtilities2.BBoringTest20.boreholeMinorCompsDeleteStruktur) As JupiterUtilities2.BBoringTest20.boreholeMinorCompsDeleteResponse
            Dim inValue As JupiterUtilities2.BBoringTest20.BoreholeGeologyMinorCompsDeleteRequest = New JupiterUtilities2.BBoringTest20.BoreholeGeologyMinorCompsDeleteRequest()
            inValue.boreholeMinorCompsDelete = boreholeMinorCompsDelete
            Dim retVal As JupiterUtilities2.BBoringTest20.BoreholeGeologyMinorCompsDeleteResponse = CType(Me,JupiterUtilities2.BBoringTest20.BBoring).BoreholeGeologyMinorCompsDelete(inValue)
            Return retVal.[return]
        End Function
        
        ''' <summary>
        ''' BoreholeGeologyAnalysesDelete contract member, forwarding the delete request.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Function BBoringTest20_BBoring_BoreholeGeologyAnalysesDelete(ByVal request As JupiterUtilities2.BBoringTest20.BoreholeGeologyAnalysesDeleteRequest) As JupiterUtilities2.BBoringTest20.BoreholeGeologyAnalysesDeleteResponse Implements JupiterUtilities2.BBoringTest20.BBoring.BoreholeGeologyAnalysesDelete
            Return MyBase.Channel.BoreholeGeologyAnalysesDelete(request)
        End Function
        
        ''' <summary>
        ''' The request member is boreholeGeologyAnalysesDeleteStruktur, holding a
        ''' boreholeAnalysesDeleteStruktur; boreholeAnalysesDeleteResponse is returned.
        ''' </summary>
        Public Function BoreholeGeologyAnalysesDelete(ByVal boreholeGeologyAnalysesDeleteStruktur As JupiterUtilities2.BBoringTest20.boreholeAnalysesDeleteStruktur) As JupiterUtilities2.BBoringTest20.boreholeAnalysesDeleteResponse
            Dim inValue As JupiterUtilities2.BBoringTest20.BoreholeGeologyAnalysesDeleteRequest = New JupiterUtilities2.BBoringTest20.BoreholeGeologyAnalysesDeleteRequest()
            inValue.boreholeGeologyAnalysesDeleteStruktur = boreholeGeologyAnalysesDeleteStruktur
            Dim retVal As JupiterUtilities2.BBoringTest20.BoreholeGeologyAnalysesDeleteResponse = CType(Me,JupiterUtilities2.BBoringTest20.BBoring).BoreholeGeologyAnalysesDelete(inValue)
            Return retVal.[return]
        End Function
        
        ''' <summary>
        ''' BoreholeEnvironmentChronoDelete contract member, first of three environment delete
        ''' operations.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Function BBoringTest20_BBoring_BoreholeEnvironmentChronoDelete(ByVal request As JupiterUtilities2.BBoringTest20.BoreholeEnvironmentChronoDeleteRequest) As JupiterUtilities2.BBoringTest20.BoreholeEnvironmentChronoDeleteResponse Implements JupiterUtilities2.BBoringTest20.BBoring.BoreholeEnvironmentChronoDelete
            Return MyBase.Channel.BoreholeEnvironmentChronoDelete(request)
        End Function
        
        ''' <summary>
        ''' Sends a boreholeChronoStratigraphyDeleteStruktur through the member
        ''' boreHoleChronoDeleteStruktur, whose capital H differs from the parameter names elsewhere
        ''' but means nothing to VB, and returns boreholeChronoStratigraphyDeleteResponse.
        ''' </summary>
        Public Function BoreholeEnvironmentChronoDelete(ByVal boreHoleChronoDeleteStruktur As JupiterUtilities2.BBoringTest20.boreholeChronoStratigraphyDeleteStruktur) As JupiterUtilities2.BBoringTest20.boreholeChronoStratigraphyDeleteResponse
            Dim inValue As JupiterUtilities2.BBoringTest20.BoreholeEnvironmentChronoDeleteRequest = New JupiterUtilities2.BBoringTest20.BoreholeEnvironmentChronoDeleteRequest()
            inValue.boreHoleChronoDeleteStruktur = boreHoleChronoDeleteStruktur
            Dim retVal As JupiterUtilities2.BBoringTest20.BoreholeEnvironmentChronoDeleteResponse = CType(Me,JupiterUtilities2.BBoringTest20.BBoring).BoreholeEnvironmentChronoDelete(inValue)
            Return retVal.[return]
        End Function
        
        ''' <summary>
        ''' BoreholeEnvironmentClimateDelete contract member, forwarding the delete request.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Function BBoringTest20_BBoring_BoreholeEnvironmentClimateDelete(ByVal request As JupiterUtilities2.BBoringTest20.BoreholeEnvironmentClimateDeleteRequest) As JupiterUtilities2.BBoringTest20.BoreholeEnvironmentClimateDeleteResponse Implements JupiterUtilities2.BBoringTest20.BBoring.BoreholeEnvironmentClimateDelete
            Return MyBase.Channel.BoreholeEnvironmentClimateDelete(request)
        End Function
        
        ''' <summary>
        ''' Sends a boreholeClimateStratigraphyDeleteStruktur and returns
        ''' boreholeClimateStratigraphyDeleteResponse.
        ''' </summary>
        Public Function BoreholeEnvironmentClimateDelete(ByVal boreholeClimateStratigraphyDeleteStruktur As JupiterUtilities2.BBoringTest20.boreholeClimateStratigraphyDeleteStruktur) As JupiterUtilities2.BBoringTest20.boreholeClimateStratigraphyDeleteResponse
            Dim inValue As JupiterUtilities2.BBoringTest20.BoreholeEnvironmentClimateDeleteRequest = New JupiterUtilities2.BBoringTest20.BoreholeEnvironmentClimateDeleteRequest()
            inValue.boreholeClimateStratigraphyDeleteStruktur = boreholeClimateStratigraphyDeleteStruktur
            Dim retVal As JupiterUtilities2.BBoringTest20.BoreholeEnvironmentClimateDeleteResponse = CType(Me,JupiterUtilities2.BBoringTest20.BBoring).BoreholeEnvironmentClimateDelete(inValue)
            Return retVal.[return]
        End Function
        
        ''' <summary>
        ''' BoreholeEnvironmentDepositDelete contract member, forwarding the delete request.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Function BBoringTest20_BBoring_BoreholeEnvironmentDepositDelete(ByVal request As JupiterUtilities2.BBoringTest20.BoreholeEnvironmentDepositDeleteRequest) As JupiterUtilities2.BBoringTest20.BoreholeEnvironmentDepositDeleteResponse Implements JupiterUtilities2.BBoringTest20.BBoring.BoreholeEnvironmentDepositDelete
            Return MyBase.Channel.BoreholeEnvironmentDepositDelete(request)
        End Function
        
        ''' <summary>
        ''' Sends a boreholeDepositEnvironmentDeleteStruktur and returns
        ''' boreholeDepositEnvironmentDeleteResponse.
        ''' </summary>
        Public Function BoreholeEnvironmentDepositDelete(ByVal boreholeDepositEnvironmentDeleteStruktur As JupiterUtilities2.BBoringTest20.boreholeDepositEnvironmentDeleteStruktur) As JupiterUtilities2.BBoringTest20.boreholeDepositEnvironmentDeleteResponse
            Dim inValue As JupiterUtilities2.BBoringTest20.BoreholeEnvironmentDepositDeleteRequest = New JupiterUtilities2.BBoringTest20.BoreholeEnvironmentDepositDeleteRequest()
            inValue.boreholeDepositEnvironmentDeleteStruktur = boreholeDepositEnvironmentDeleteStruktur
            Dim retVal As JupiterUtilities2.BBoringTest20.BoreholeEnvironmentDepositDeleteResponse = CType(Me,JupiterUtilities2.BBoringTest20.BBoring).BoreholeEnvironmentDepositDelete(inValue)
            Return retVal.[return]
        End Function
        
        ''' <summary>
        ''' BoreholeConstructionIntakeDelete contract member, first of the eight construction delete
        ''' operations that close the class.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Function BBoringTest20_BBoring_BoreholeConstructionIntakeDelete(ByVal request As JupiterUtilities2.BBoringTest20.BoreholeConstructionIntakeDeleteRequest) As JupiterUtilities2.BBoringTest20.BoreholeConstructionIntakeDeleteResponse Implements JupiterUtilities2.BBoringTest20.BBoring.BoreholeConstructionIntakeDelete
            Return MyBase.Channel.BoreholeConstructionIntakeDelete(request)
        End Function
        
        ''' <summary>
        ''' Sends a boreholeIntakeDeleteStruktur and returns boreholeIntakeDeleteResponse.
        ''' </summary>
        Public Function BoreholeConstructionIntakeDelete(ByVal boreholeIntakeDeleteStruktur As JupiterUtilities2.BBoringTest20.boreholeIntakeDeleteStruktur) As JupiterUtilities2.BBoringTest20.boreholeIntakeDeleteResponse
            Dim inValue As JupiterUtilities2.BBoringTest20.BoreholeConstructionIntakeDeleteRequest = New JupiterUtilities2.BBoringTest20.BoreholeConstructionIntakeDeleteRequest()
            inValue.boreholeIntakeDeleteStruktur = boreholeIntakeDeleteStruktur
            Dim retVal As JupiterUtilities2.BBoringTest20.BoreholeConstructionIntakeDeleteResponse = CType(Me,JupiterUtilities2.BBoringTest20.BBoring).BoreholeConstructionIntakeDelete(inValue)
            Return retVal.[return]
        End Function
        
        ''' <summary>
        ''' BoreholeConstructionScreenDelete contract member, forwarding the delete request.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Function BBoringTest20_BBoring_BoreholeConstructionScreenDelete(ByVal request As JupiterUtilities2.BBoringTest20.BoreholeConstructionScreenDeleteRequest) As JupiterUtilities2.BBoringTest20.BoreholeConstructionScreenDeleteResponse Implements JupiterUtilities2.BBoringTest20.BBoring.BoreholeConstructionScreenDelete
            Return MyBase.Channel.BoreholeConstructionScreenDelete(request)
        End Function
        
        ''' <summary>
        ''' Sends a boreholeScreenDeleteStruktur and returns boreholeScreenDeleteResponse.
        ''' </summary>
        Public Function BoreholeConstructionScreenDelete(ByVal boreholeScreenDeleteStruktur As JupiterUtilities2.BBoringTest20.boreholeScreenDeleteStruktur) As JupiterUtilities2.BBoringTest20.boreholeScreenDeleteResponse
            Dim inValue As JupiterUtilities2.BBoringTest20.BoreholeConstructionScreenDeleteRequest = New JupiterUtilities2.BBoringTest20.BoreholeConstructionScreenDeleteRequest()
            inValue.boreholeScreenDeleteStruktur = boreholeScreenDeleteStruktur
            Dim retVal As JupiterUtilities2.BBoringTest20.BoreholeConstructionScreenDeleteResponse = CType(Me,JupiterUtilities2.BBoringTest20.BBoring).BoreholeConstructionScreenDelete(inValue)
            Return retVal.[return]
        End Function
        
        ''' <summary>
        ''' BoreholeConstructionCasingDelete contract member, forwarding the delete request.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Function BBoringTest20_BBoring_BoreholeConstructionCasingDelete(ByVal request As JupiterUtilities2.BBoringTest20.BoreholeConstructionCasingDeleteRequest) As JupiterUtilities2.BBoringTest20.BoreholeConstructionCasingDeleteResponse Implements JupiterUtilities2.BBoringTest20.BBoring.BoreholeConstructionCasingDelete
            Return MyBase.Channel.BoreholeConstructionCasingDelete(request)
        End Function
        
        ''' <summary>
        ''' Sends a boreholeCasingDeleteStruktur and returns boreholeCasingDeleteResponse.
        ''' </summary>
        Public Function BoreholeConstructionCasingDelete(ByVal boreholeCasingDeleteStruktur As JupiterUtilities2.BBoringTest20.boreholeCasingDeleteStruktur) As JupiterUtilities2.BBoringTest20.boreholeCasingDeleteResponse
            Dim inValue As JupiterUtilities2.BBoringTest20.BoreholeConstructionCasingDeleteRequest = New JupiterUtilities2.BBoringTest20.BoreholeConstructionCasingDeleteRequest()
            inValue.boreholeCasingDeleteStruktur = boreholeCasingDeleteStruktur
            Dim retVal As JupiterUtilities2.BBoringTest20.BoreholeConstructionCasingDeleteResponse = CType(Me,JupiterUtilities2.BBoringTest20.BBoring).BoreholeConstructionCasingDelete(inValue)
            Return retVal.[return]
        End Function
        
        ''' <summary>
        ''' BoreholeConstructionWatlevMPDelete contract member, forwarding the delete request.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Function BBoringTest20_BBoring_BoreholeConstructionWatlevMPDelete(ByVal request As JupiterUtilities2.BBoringTest20.BoreholeConstructionWatlevMPDeleteRequest) As JupiterUtilities2.BBoringTest20.BoreholeConstructionWatlevMPDeleteResponse Implements JupiterUtilities2.BBoringTest20.BBoring.BoreholeConstructionWatlevMPDelete
            Return MyBase.Channel.BoreholeConstructionWatlevMPDelete(request)
        End Function
        
        ''' <summary>
        ''' The payload type is spelled boreholeWatLevMPDeleteResponse with a capital L while the
        ''' argument type uses Watlev; VB ignores the difference, so both spellings name the same
        ''' types.
        ''' </summary>
        Public Function BoreholeConstructionWatlevMPDelete(ByVal boreholeWatlevMPDeleteStruktur As JupiterUtilities2.BBoringTest20.boreholeWatlevMPDeleteStruktur) As JupiterUtilities2.BBoringTest20.boreholeWatLevMPDeleteResponse
            Dim inValue As JupiterUtilities2.BBoringTest20.BoreholeConstructionWatlevMPDeleteRequest = New JupiterUtilities2.BBoringTest20.BoreholeConstructionWatlevMPDeleteRequest()
            inValue.boreholeWatlevMPDeleteStruktur = boreholeWatlevMPDeleteStruktur
            Dim retVal As JupiterUtilities2.BBoringTest20.BoreholeConstructionWatlevMPDeleteResponse = CType(Me,JupiterUtilities2.BBoringTest20.BBoring).BoreholeConstructionWatlevMPDelete(inValue)
            Return retVal.[return]
        End Function
        
        ''' <summary>
        ''' BoreholeConstructionGroutDelete contract member, forwarding the delete request.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Function BBoringTest20_BBoring_BoreholeConstructionGroutDelete(ByVal request As JupiterUtilities2.BBoringTest20.BoreholeConstructionGroutDeleteRequest) As JupiterUtilities2.BBoringTest20.BoreholeConstructionGroutDeleteResponse Implements JupiterUtilities2.BBoringTest20.BBoring.BoreholeConstructionGroutDelete
            Return MyBase.Channel.BoreholeConstructionGroutDelete(request)
        End Function
        
        ''' <summary>
        ''' Sends a boreholeGroutDeleteStruktur and returns boreholeGroutDeleteResponse.
        ''' </summary>
        Public Function BoreholeConstructionGroutDelete(ByVal boreholeGroutDeleteStruktur As JupiterUtilities2.BBoringTest20.boreholeGroutDeleteStruktur) As JupiterUtilities2.BBoringTest20.boreholeGroutDeleteResponse
            Dim inValue As JupiterUtilities2.BBoringTest20.BoreholeConstructionGroutDeleteRequest = New JupiterUtilities2.BBoringTest20.BoreholeConstructionGroutDeleteRequest()
            inValue.boreholeGroutDeleteStruktur = boreholeGroutDeleteStruktur
            Dim retVal As JupiterUtilities2.BBoringTest20.BoreholeConstructionGroutDeleteResponse = CType(Me,JupiterUtilities2.BBoringTest20.BBoring).BoreholeConstructionGroutDelete(inValue)
            Return retVal.[return]
        End Function
        
        ''' <summary>
        ''' BoreholeConstructionBorhDiamDelete contract member, forwarding the delete request.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Function BBoringTest20_BBoring_BoreholeConstructionBorhDiamDelete(ByVal request As JupiterUtilities2.BBoringTest20.BoreholeConstructionBorhDiamDeleteRequest) As JupiterUtilities2.BBoringTest20.BoreholeConstructionBorhDiamDeleteResponse Implements JupiterUtilities2.BBoringTest20.BBoring.BoreholeConstructionBorhDiamDelete
            Return MyBase.Channel.BoreholeConstructionBorhDiamDelete(request)
        End Function
        
        ''' <summary>
        ''' Sends a boreholeBorhDiamDeleteStruktur and returns boreholeBorhDiamDeleteResponse.
        ''' </summary>
        Public Function BoreholeConstructionBorhDiamDelete(ByVal boreholeBorhDiamDeleteStruktur As JupiterUtilities2.BBoringTest20.boreholeBorhDiamDeleteStruktur) As JupiterUtilities2.BBoringTest20.boreholeBorhDiamDeleteResponse
            Dim inValue As JupiterUtilities2.BBoringTest20.BoreholeConstructionBorhDiamDeleteRequest = New JupiterUtilities2.BBoringTest20.BoreholeConstructionBorhDiamDeleteRequest()
            inValue.boreholeBorhDiamDeleteStruktur = boreholeBorhDiamDeleteStruktur
            Dim retVal As JupiterUtilities2.BBoringTest20.BoreholeConstructionBorhDiamDeleteResponse = CType(Me,JupiterUtilities2.BBoringTest20.BBoring).BoreholeConstructionBorhDiamDelete(inValue)
            Return retVal.[return]
        End Function
        
        ''' <summary>
        ''' BoreholeConstructionDrilMethDelete contract member, forwarding the delete request.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Function BBoringTest20_BBoring_BoreholeConstructionDrilMethDelete(ByVal request As JupiterUtilities2.BBoringTest20.BoreholeConstructionDrilMethDeleteRequest) As JupiterUtilities2.BBoringTest20.BoreholeConstructionDrilMethDeleteResponse Implements JupiterUtilities2.BBoringTest20.BBoring.BoreholeConstructionDrilMethDelete
            Return MyBase.Channel.BoreholeConstructionDrilMethDelete(request)
        End Function
        
        ''' <summary>
        ''' Sends a boreholeDrilMethDeleteStruktur and returns boreholeDrilMethDeleteResponse.
        ''' </summary>
        Public Function BoreholeConstructionDrilMethDelete(ByVal boreholeDrilMethDeleteStruktur As JupiterUtilities2.BBoringTest20.boreholeDrilMethDeleteStruktur) As JupiterUtilities2.BBoringTest20.boreholeDrilMethDeleteResponse
            Dim inValue As JupiterUtilities2.BBoringTest20.BoreholeConstructionDrilMethDeleteRequest = New JupiterUtilities2.BBoringTest20.BoreholeConstructionDrilMethDeleteRequest()
            inValue.boreholeDrilMethDeleteStruktur = boreholeDrilMethDeleteStruktur
            Dim retVal As JupiterUtilities2.BBoringTest20.BoreholeConstructionDrilMethDeleteResponse = CType(Me,JupiterUtilities2.BBoringTest20.BBoring).BoreholeConstructionDrilMethDelete(inValue)
            Return retVal.[return]
        End Function
        
        ''' <summary>
        ''' BoreholeConstructionGravPackDelete contract member, the last operation on the client.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Function BBoringTest20_BBoring_BoreholeConstructionGravPackDelete(ByVal request As JupiterUtilities2.BBoringTest20.BoreholeConstructionGravPackDeleteRequest) As JupiterUtilities2.BBoringTest20.BoreholeConstructionGravPackDeleteResponse Implements JupiterUtilities2.BBoringTest20.BBoring.BoreholeConstructionGravPackDelete
            Return MyBase.Channel.BoreholeConstructionGravPackDelete(request)
        End Function
        
        ''' <summary>
        ''' Sends a boreholeGravPackDeleteStruktur and returns boreholeGravPackDeleteResponse; like
        ''' every single-argument wrapper it does nothing beyond wrapping, forwarding and
        ''' unwrapping.
        ''' </summary>
        Public Function BoreholeConstructionGravPackDelete(ByVal boreholeGravPackDeleteStruktur As JupiterUtilities2.BBoringTest20.boreholeGravPackDeleteStruktur) As JupiterUtilities2.BBoringTest20.boreholeGravPackDeleteResponse
            Dim inValue As JupiterUtilities2.BBoringTest20.BoreholeConstructionGravPackDeleteRequest = New JupiterUtilities2.BBoringTest20.BoreholeConstructionGravPackDeleteRequest()
            inValue.boreholeGravPackDeleteStruktur = boreholeGravPackDeleteStruktur
            Dim retVal As JupiterUtilities2.BBoringTest20.BoreholeConstructionGravPackDeleteResponse = CType(Me,JupiterUtilities2.BBoringTest20.BBoring).BoreholeConstructionGravPackDelete(inValue)
            Return retVal.[return]
        End Function
    End Class
End Namespace
