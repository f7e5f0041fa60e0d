' Gives the rest of the program typed calls to a remote SOAP service through WCF, covering
' boreholes and their geology, construction, environment and geotechnical data, localities,
' project phases, soil, water and air samples, sample sites, geotechnical documents and analysis
' results. Every operation appears twice in BBoringClient. A hidden method implements the BBoring
' contract and passes a whole request message to the channel held by ClientBase. A public method
' builds that request from plain arguments, calls the hidden one through the interface and unwraps
' the reply. The channel is the only state and is shared by all calls on one instance, a
' constructor chooses its endpoint, and no operation has to be called before another.
Option Strict Off
Option Explicit On

Imports System
Imports System.ComponentModel
Imports System.Diagnostics
Imports System.Xml.Serialization

Namespace BBoringProd20
    
    ''' <summary>
    ''' BBoringClient is the proxy class. ClientBase(Of BBoring) creates the channel, opens it on
    ''' first use and exposes it as Channel, and the class implements BBoring so that each contract
    ''' method is met by a one-line forward. DebuggerStepThrough makes the debugger step over these
    ''' members instead of into them. The instance owns its channel and releases it through Close or
    ''' Dispose from ClientBase. Once that channel has faulted, later calls on the same instance
    ''' fail, so a new client has to be built. Option Strict Off above allows implicit narrowing in
    ''' this file, although every call here is typed.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")>  _
    Public Class BBoringClient
        Inherits System.ServiceModel.ClientBase(Of JupiterUtilities2.BBoringProd20.BBoring)
        Implements JupiterUtilities2.BBoringProd20.BBoring
        
        ''' <summary>
        ''' Builds the client purely from the application configuration, using the client endpoint
        ''' declared there for the BBoring contract. Binding, address and behaviours all come from
        ''' that entry, so ClientBase throws if no usable entry exists.
        ''' </summary>
        Public Sub New()
            MyBase.New
        End Sub
        
        ''' <summary>
        ''' Chooses the configured client endpoint whose name equals endpointConfigurationName. This
        ''' matters when the configuration declares more than one endpoint for this contract, where
        ''' the parameterless constructor cannot pick one.
        ''' </summary>
        Public Sub New(ByVal endpointConfigurationName As String)
            MyBase.New(endpointConfigurationName)
        End Sub
        
        ''' <summary>
        ''' Takes binding and behaviours from the named configuration entry but sends to
        ''' remoteAddress instead of the address written there. The string is turned into an
        ''' EndpointAddress, so it must be an absolute URI or construction fails.
        ''' </summary>
        Public Sub New(ByVal endpointConfigurationName As String, ByVal remoteAddress As String)
            MyBase.New(endpointConfigurationName, remoteAddress)
        End Sub
        
        ''' <summary>
        ''' Works like the string overload, but the caller passes a ready EndpointAddress, which can
        ''' also carry an identity or address headers along with the URI.
        ''' </summary>
        Public Sub New(ByVal endpointConfigurationName As String, ByVal remoteAddress As System.ServiceModel.EndpointAddress)
            MyBase.New(endpointConfigurationName, remoteAddress)
        End Sub
        
        ''' <summary>
        ''' Needs no client endpoint entry in the configuration, because the caller supplies both
        ''' the Binding and the address in code. Timeouts, security and message sizes then come from
        ''' that Binding object alone.
        ''' </summary>
        Public Sub New(ByVal binding As System.ServiceModel.Channels.Binding, ByVal remoteAddress As System.ServiceModel.EndpointAddress)
            MyBase.New(binding, remoteAddress)
        End Sub
        
        ''' <summary>
        ''' Implements the contract's isAlive by handing the whole isAliveRequest message to the
        ''' channel. This method and the parameterless isAlive below share a name and differ only in
        ''' their parameters, so client.isAlive() reaches the wrapper and
        ''' client.isAlive(someRequest) lands here. EditorBrowsable Advanced keeps it out of normal
        ''' IntelliSense listings.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Function isAlive(ByVal request As JupiterUtilities2.BBoringProd20.isAliveRequest) As JupiterUtilities2.BBoringProd20.isAliveResponse Implements JupiterUtilities2.BBoringProd20.BBoring.isAlive
            ' The channel serializes the request, waits for the reply and returns the response
            ' message. Service faults and communication errors surface here as exceptions, and
            ' nothing in this class catches them, so they reach whoever called the public wrapper.
            Return MyBase.Channel.isAlive(request)
        End Function
        
        ''' <summary>
        ''' Liveness check that takes no input. It sends an isAliveRequest and returns the
        ''' receiptStruktur from the reply, so a caller can test the endpoint without building any
        ''' message type.
        ''' </summary>
        Public Function isAlive() As JupiterUtilities2.BBoringProd20.receiptStruktur
            ' No field of this request is set, so it is sent exactly as constructed.
            Dim inValue As JupiterUtilities2.BBoringProd20.isAliveRequest = New JupiterUtilities2.BBoringProd20.isAliveRequest()
            ' Casting Me to BBoring routes the call through the interface mapping to the method
            ' marked Implements BBoring.isAlive. Every wrapper below reaches its hidden
            ' implementation the same way, because the hidden names differ from the public ones.
            Dim retVal As JupiterUtilities2.BBoringProd20.isAliveResponse = CType(Me,JupiterUtilities2.BBoringProd20.BBoring).isAlive(inValue)
            ' Only the return field of isAliveResponse is handed back and the message object is
            ' dropped. If that field is empty, the caller simply receives Nothing.
            Return retVal.return
        End Function
        
        ''' <summary>
        ''' The other contract methods are implemented under prefixed names such as
        ''' BBoringProd20_BBoring_ProjectPhaseUpdate, which leaves the plain name free for the
        ''' public wrapper. The reply type ends in 1 because projectPhaseUpdateResponse, differing
        ''' only in case, is the payload type, and Visual Basic names are not case sensitive, so the
        ''' two could not share a spelling.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Function BBoringProd20_BBoring_ProjectPhaseUpdate(ByVal request As JupiterUtilities2.BBoringProd20.ProjectPhaseUpdateRequest) As JupiterUtilities2.BBoringProd20.ProjectPhaseUpdateResponse1 Implements JupiterUtilities2.BBoringProd20.BBoring.ProjectPhaseUpdate
            ' Pure pass-through. This layer adds no headers, retries or timeout handling, so the
            ' binding's send and receive timeouts decide how long the call may block.
            Return MyBase.Channel.ProjectPhaseUpdate(request)
        End Function
        
        ''' <summary>
        ''' Sends an updateStruktur for a project phase and returns the projectPhaseUpdateResponse
        ''' unwrapped from ProjectPhaseUpdateResponse1. The caller never sees the message classes.
        ''' </summary>
        Public Function ProjectPhaseUpdate(ByVal updateStruktur As JupiterUtilities2.BBoringProd20.projectPhaseUpdateStruktur) As JupiterUtilities2.BBoringProd20.projectPhaseUpdateResponse
            Dim inValue As JupiterUtilities2.BBoringProd20.ProjectPhaseUpdateRequest = New JupiterUtilities2.BBoringProd20.ProjectPhaseUpdateRequest()
            ' The argument is stored without any check, so a Nothing struktur goes into the
            ' message unchanged and its handling is left to serialization and the service.
            inValue.updateStruktur = updateStruktur
            ' Calling through the interface rather than MyBase.Channel directly keeps the wrapper
            ' dependent only on the BBoring contract method it implements.
            Dim retVal As JupiterUtilities2.BBoringProd20.ProjectPhaseUpdateResponse1 = CType(Me,JupiterUtilities2.BBoringProd20.BBoring).ProjectPhaseUpdate(inValue)
            Return retVal.return
        End Function
        
        ''' <summary>
        ''' Contract side of ProjectPhaseRead: one ProjectPhaseReadRequest in, one
        ''' ProjectPhaseReadResponse1 out, with no unwrapping at this level.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Function BBoringProd20_BBoring_ProjectPhaseRead(ByVal request As JupiterUtilities2.BBoringProd20.ProjectPhaseReadRequest) As JupiterUtilities2.BBoringProd20.ProjectPhaseReadResponse1 Implements JupiterUtilities2.BBoringProd20.BBoring.ProjectPhaseRead
            Return MyBase.Channel.ProjectPhaseRead(request)
        End Function
        
        ''' <summary>
        ''' Looks up a project phase. The readStruktur becomes the only body field set on
        ''' ProjectPhaseReadRequest, and the projectPhaseReadResponse in the reply's return field is
        ''' what the caller receives.
        ''' </summary>
        Public Function ProjectPhaseRead(ByVal readStruktur As JupiterUtilities2.BBoringProd20.projectPhaseReadStruktur) As JupiterUtilities2.BBoringProd20.projectPhaseReadResponse
            Dim inValue As JupiterUtilities2.BBoringProd20.ProjectPhaseReadRequest = New JupiterUtilities2.BBoringProd20.ProjectPhaseReadRequest()
            inValue.readStruktur = readStruktur
            Dim retVal As JupiterUtilities2.BBoringProd20.ProjectPhaseReadResponse1 = CType(Me,JupiterUtilities2.BBoringProd20.BBoring).ProjectPhaseRead(inValue)
            Return retVal.return
        End Function
        
        ''' <summary>
        ''' Contract side of ProjectPhaseDelete. Like its siblings it is hidden from IntelliSense,
        ''' so callers normally see only the typed wrapper.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Function BBoringProd20_BBoring_ProjectPhaseDelete(ByVal request As JupiterUtilities2.BBoringProd20.ProjectPhaseDeleteRequest) As JupiterUtilities2.BBoringProd20.ProjectPhaseDeleteResponse1 Implements JupiterUtilities2.BBoringProd20.BBoring.ProjectPhaseDelete
            Return MyBase.Channel.ProjectPhaseDelete(request)
        End Function
        
        ''' <summary>
        ''' Deletes the project phase described by deleteStruktur. The answer comes back as a
        ''' projectPhaseDeleteResponse object rather than a Boolean, so whatever outcome the service
        ''' reports has to be read from that object.
        ''' </summary>
        Public Function ProjectPhaseDelete(ByVal deleteStruktur As JupiterUtilities2.BBoringProd20.projectPhaseDeleteStruktur) As JupiterUtilities2.BBoringProd20.projectPhaseDeleteResponse
            Dim inValue As JupiterUtilities2.BBoringProd20.ProjectPhaseDeleteRequest = New JupiterUtilities2.BBoringProd20.ProjectPhaseDeleteRequest()
            ' deleteStruktur is also the field name on the locality, borehole, plant locality,
            ' borehole locality and geotechnical document and report delete requests, but each of
            ' those request classes is separate.
            inValue.deleteStruktur = deleteStruktur
            Dim retVal As JupiterUtilities2.BBoringProd20.ProjectPhaseDeleteResponse1 = CType(Me,JupiterUtilities2.BBoringProd20.BBoring).ProjectPhaseDelete(inValue)
            Return retVal.return
        End Function
        
        ''' <summary>
        ''' This reply type is SampleSearchByProjectPhaseResponse without a 1, because its payload
        ''' is named sampleSearchResponse and no case-only clash arises.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Function BBoringProd20_BBoring_SampleSearchByProjectPhase(ByVal request As JupiterUtilities2.BBoringProd20.SampleSearchByProjectPhaseRequest) As JupiterUtilities2.BBoringProd20.SampleSearchByProjectPhaseResponse Implements JupiterUtilities2.BBoringProd20.BBoring.SampleSearchByProjectPhase
            Return MyBase.Channel.SampleSearchByProjectPhase(request)
        End Function
        
        ''' <summary>
        ''' Searches samples by project phase. The sampleSearch argument fills the request field of
        ''' the same name, and the result type sampleSearchResponse is shared with
        ''' SampleSearchByLocality, so results of both searches can go through the same handling.
        ''' </summary>
        Public Function SampleSearchByProjectPhase(ByVal sampleSearch As JupiterUtilities2.BBoringProd20.sampleSearchByProjectPhaseStruktur) As JupiterUtilities2.BBoringProd20.sampleSearchResponse
            Dim inValue As JupiterUtilities2.BBoringProd20.SampleSearchByProjectPhaseRequest = New JupiterUtilities2.BBoringProd20.SampleSearchByProjectPhaseRequest()
            inValue.sampleSearch = sampleSearch
            Dim retVal As JupiterUtilities2.BBoringProd20.SampleSearchByProjectPhaseResponse = CType(Me,JupiterUtilities2.BBoringProd20.BBoring).SampleSearchByProjectPhase(inValue)
            Return retVal.return
        End Function
        
        ''' <summary>
        ''' Hidden contract method for the locality-based sample search. It shares its reply payload
        ''' type with the project-phase search but has its own request and response message classes.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Function BBoringProd20_BBoring_SampleSearchByLocality(ByVal request As JupiterUtilities2.BBoringProd20.SampleSearchByLocalityRequest) As JupiterUtilities2.BBoringProd20.SampleSearchByLocalityResponse Implements JupiterUtilities2.BBoringProd20.BBoring.SampleSearchByLocality
            Return MyBase.Channel.SampleSearchByLocality(request)
        End Function
        
        ''' <summary>
        ''' Follows the same path as the project-phase search, with a sampleSearchByLocalityStruktur
        ''' as the criteria. The request field is also called sampleSearch, but the two request
        ''' types are distinct and cannot be swapped.
        ''' </summary>
        Public Function SampleSearchByLocality(ByVal sampleSearch As JupiterUtilities2.BBoringProd20.sampleSearchByLocalityStruktur) As JupiterUtilities2.BBoringProd20.sampleSearchResponse
            Dim inValue As JupiterUtilities2.BBoringProd20.SampleSearchByLocalityRequest = New JupiterUtilities2.BBoringProd20.SampleSearchByLocalityRequest()
            inValue.sampleSearch = sampleSearch
            Dim retVal As JupiterUtilities2.BBoringProd20.SampleSearchByLocalityResponse = CType(Me,JupiterUtilities2.BBoringProd20.BBoring).SampleSearchByLocality(inValue)
            Return retVal.return
        End Function
        
        ''' <summary>
        ''' Contract side of WaterSampleDelete. Its place among the sample searches has no effect,
        ''' because the contract is matched through the Implements clause and not through position
        ''' or name.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Function BBoringProd20_BBoring_WaterSampleDelete(ByVal request As JupiterUtilities2.BBoringProd20.WaterSampleDeleteRequest) As JupiterUtilities2.BBoringProd20.WaterSampleDeleteResponse1 Implements JupiterUtilities2.BBoringProd20.BBoring.WaterSampleDelete
            Return MyBase.Channel.WaterSampleDelete(request)
        End Function
        
        ''' <summary>
        ''' Removes a water sample. The argument and the request field share the name
        ''' waterSampleDeleteStruktur, and the waterSampleDeleteResponse is taken from the return
        ''' field of WaterSampleDeleteResponse1.
        ''' </summary>
        Public Function WaterSampleDelete(ByVal waterSampleDeleteStruktur As JupiterUtilities2.BBoringProd20.waterSampleDeleteStruktur) As JupiterUtilities2.BBoringProd20.waterSampleDeleteResponse
            Dim inValue As JupiterUtilities2.BBoringProd20.WaterSampleDeleteRequest = New JupiterUtilities2.BBoringProd20.WaterSampleDeleteRequest()
            inValue.waterSampleDeleteStruktur = waterSampleDeleteStruktur
            Dim retVal As JupiterUtilities2.BBoringProd20.WaterSampleDeleteResponse1 = CType(Me,JupiterUtilities2.BBoringProd20.BBoring).WaterSampleDelete(inValue)
            Return retVal.return
        End Function
        
        ''' <summary>
        ''' Soil sample creation on the contract side, forwarding SoilSampleCreateRequest untouched.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Function BBoringProd20_BBoring_SoilSampleCreate(ByVal request As JupiterUtilities2.BBoringProd20.SoilSampleCreateRequest) As JupiterUtilities2.BBoringProd20.SoilSampleCreateResponse1 Implements JupiterUtilities2.BBoringProd20.BBoring.SoilSampleCreate
            Return MyBase.Channel.SoilSampleCreate(request)
        End Function
        
        ''' <summary>
        ''' Creates a soil sample from soilSampleCreateStruktur and returns
        ''' soilSampleCreateResponse. Together with the read, update and delete wrappers that
        ''' follow, this gives soil samples the same four operations the class also offers for air
        ''' and water samples, localities, sample sites, project phases, boreholes and borehole
        ''' geotechnical data.
        ''' </summary>
        Public Function SoilSampleCreate(ByVal soilSampleCreateStruktur As JupiterUtilities2.BBoringProd20.soilSampleCreateStruktur) As JupiterUtilities2.BBoringProd20.soilSampleCreateResponse
            Dim inValue As JupiterUtilities2.BBoringProd20.SoilSampleCreateRequest = New JupiterUtilities2.BBoringProd20.SoilSampleCreateRequest()
            inValue.soilSampleCreateStruktur = soilSampleCreateStruktur
            Dim retVal As JupiterUtilities2.BBoringProd20.SoilSampleCreateResponse1 = CType(Me,JupiterUtilities2.BBoringProd20.BBoring).SoilSampleCreate(inValue)
            Return retVal.return
        End Function
        
        ''' <summary>
        ''' Contract entry for reading a soil sample. Its request and response messages are
        ''' forwarded unchanged.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Function BBoringProd20_BBoring_SoilSampleRead(ByVal request As JupiterUtilities2.BBoringProd20.SoilSampleReadRequest) As JupiterUtilities2.BBoringProd20.SoilSampleReadResponse1 Implements JupiterUtilities2.BBoringProd20.BBoring.SoilSampleRead
            Return MyBase.Channel.SoilSampleRead(request)
        End Function
        
        ''' <summary>
        ''' Reads the soil sample selected by soilSampleReadStruktur and returns the
        ''' soilSampleReadResponse carried in SoilSampleReadResponse1.
        ''' </summary>
        Public Function SoilSampleRead(ByVal soilSampleReadStruktur As JupiterUtilities2.BBoringProd20.soilSampleReadStruktur) As JupiterUtilities2.BBoringProd20.soilSampleReadResponse
            Dim inValue As JupiterUtilities2.BBoringProd20.SoilSampleReadRequest = New JupiterUtilities2.BBoringProd20.SoilSampleReadRequest()
            inValue.soilSampleReadStruktur = soilSampleReadStruktur
            Dim retVal As JupiterUtilities2.BBoringProd20.SoilSampleReadResponse1 = CType(Me,JupiterUtilities2.BBoringProd20.BBoring).SoilSampleRead(inValue)
            Return retVal.return
        End Function
        
        ''' <summary>
        ''' Hidden implementation of SoilSampleUpdate. The plain name belongs to the wrapper below,
        ''' which takes the payload type instead of the message.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Function BBoringProd20_BBoring_SoilSampleUpdate(ByVal request As JupiterUtilities2.BBoringProd20.SoilSampleUpdateRequest) As JupiterUtilities2.BBoringProd20.SoilSampleUpdateResponse1 Implements JupiterUtilities2.BBoringProd20.BBoring.SoilSampleUpdate
            Return MyBase.Channel.SoilSampleUpdate(request)
        End Function
        
        ''' <summary>
        ''' Updates a soil sample with the values in soilSampleUpdateStruktur. Nothing is merged
        ''' with earlier values here; the struktur is sent exactly as the caller built it.
        ''' </summary>
        Public Function SoilSampleUpdate(ByVal soilSampleUpdateStruktur As JupiterUtilities2.BBoringProd20.soilSampleUpdateStruktur) As JupiterUtilities2.BBoringProd20.soilSampleUpdateResponse
            Dim inValue As JupiterUtilities2.BBoringProd20.SoilSampleUpdateRequest = New JupiterUtilities2.BBoringProd20.SoilSampleUpdateRequest()
            inValue.soilSampleUpdateStruktur = soilSampleUpdateStruktur
            Dim retVal As JupiterUtilities2.BBoringProd20.SoilSampleUpdateResponse1 = CType(Me,JupiterUtilities2.BBoringProd20.BBoring).SoilSampleUpdate(inValue)
            Return retVal.return
        End Function
        
        ''' <summary>
        ''' Hidden implementation of SoilSampleDelete. The request message class is
        ''' SoilSampleDeleteRequest, while the argument type is the lower-case
        ''' soilSampleDeleteStruktur.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Function BBoringProd20_BBoring_SoilSampleDelete(ByVal request As JupiterUtilities2.BBoringProd20.SoilSampleDeleteRequest) As JupiterUtilities2.BBoringProd20.SoilSampleDeleteResponse1 Implements JupiterUtilities2.BBoringProd20.BBoring.SoilSampleDelete
            Return MyBase.Channel.SoilSampleDelete(request)
        End Function
        
        ''' <summary>
        ''' Deletes the soil sample identified through soilSampleDeleteStruktur and returns the
        ''' service's soilSampleDeleteResponse.
        ''' </summary>
        Public Function SoilSampleDelete(ByVal soilSampleDeleteStruktur As JupiterUtilities2.BBoringProd20.soilSampleDeleteStruktur) As JupiterUtilities2.BBoringProd20.soilSampleDeleteResponse
            Dim inValue As JupiterUtilities2.BBoringProd20.SoilSampleDeleteRequest = New JupiterUtilities2.BBoringProd20.SoilSampleDeleteRequest()
            inValue.soilSampleDeleteStruktur = soilSampleDeleteStruktur
            Dim retVal As JupiterUtilities2.BBoringProd20.SoilSampleDeleteResponse1 = CType(Me,JupiterUtilities2.BBoringProd20.BBoring).SoilSampleDelete(inValue)
            Return retVal.return
        End Function
        
        ''' <summary>
        ''' Contract side of BoreholeRead. Visual Basic makes a Function without an access modifier
        ''' Public, so this and the other Implements methods can still be called from outside even
        ''' though IntelliSense hides them.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Function BBoringProd20_BBoring_BoreholeRead(ByVal request As JupiterUtilities2.BBoringProd20.BoreholeReadRequest) As JupiterUtilities2.BBoringProd20.BoreholeReadResponse1 Implements JupiterUtilities2.BBoringProd20.BBoring.BoreholeRead
            Return MyBase.Channel.BoreholeRead(request)
        End Function
        
        ''' <summary>
        ''' Reads the borehole selected by boreholeReadStruktur and returns the boreholeReadResponse
        ''' from the reply.
        ''' </summary>
        Public Function BoreholeRead(ByVal boreholeReadStruktur As JupiterUtilities2.BBoringProd20.boreholeReadStruktur) As JupiterUtilities2.BBoringProd20.boreholeReadResponse
            Dim inValue As JupiterUtilities2.BBoringProd20.BoreholeReadRequest = New JupiterUtilities2.BBoringProd20.BoreholeReadRequest()
            inValue.boreholeReadStruktur = boreholeReadStruktur
            Dim retVal As JupiterUtilities2.BBoringProd20.BoreholeReadResponse1 = CType(Me,JupiterUtilities2.BBoringProd20.BBoring).BoreholeRead(inValue)
            Return retVal.return
        End Function
        
        ''' <summary>
        ''' LocalityRead forwards its message like the others. Its request field is named
        ''' readStruktur, the same short name used on the ProjectPhaseRead, LocalityGeotechDocRead
        ''' and BoreholeGeotechReportRead requests.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Function BBoringProd20_BBoring_LocalityRead(ByVal request As JupiterUtilities2.BBoringProd20.LocalityReadRequest) As JupiterUtilities2.BBoringProd20.LocalityReadResponse1 Implements JupiterUtilities2.BBoringProd20.BBoring.LocalityRead
            Return MyBase.Channel.LocalityRead(request)
        End Function
        
        ''' <summary>
        ''' Reads a locality using the criteria in localityReadStruktur and returns the
        ''' localityReadResponse.
        ''' </summary>
        Public Function LocalityRead(ByVal readStruktur As JupiterUtilities2.BBoringProd20.localityReadStruktur) As JupiterUtilities2.BBoringProd20.localityReadResponse
            Dim inValue As JupiterUtilities2.BBoringProd20.LocalityReadRequest = New JupiterUtilities2.BBoringProd20.LocalityReadRequest()
            inValue.readStruktur = readStruktur
            Dim retVal As JupiterUtilities2.BBoringProd20.LocalityReadResponse1 = CType(Me,JupiterUtilities2.BBoringProd20.BBoring).LocalityRead(inValue)
            Return retVal.return
        End Function
        
        ''' <summary>
        ''' Hidden BoreholeGeologyRead implementation, passing BoreholeGeologyReadRequest straight
        ''' to the channel.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Function BBoringProd20_BBoring_BoreholeGeologyRead(ByVal request As JupiterUtilities2.BBoringProd20.BoreholeGeologyReadRequest) As JupiterUtilities2.BBoringProd20.BoreholeGeologyReadResponse1 Implements JupiterUtilities2.BBoringProd20.BBoring.BoreholeGeologyRead
            Return MyBase.Channel.BoreholeGeologyRead(request)
        End Function
        
        ''' <summary>
        ''' Reads the geology of a borehole. Here the request field repeats the full parameter name
        ''' boreholeGeologyReadStruktur, unlike the short readStruktur used by LocalityRead.
        ''' </summary>
        Public Function BoreholeGeologyRead(ByVal boreholeGeologyReadStruktur As JupiterUtilities2.BBoringProd20.boreholeGeologyReadStruktur) As JupiterUtilities2.BBoringProd20.boreholeGeologyReadResponse
            Dim inValue As JupiterUtilities2.BBoringProd20.BoreholeGeologyReadRequest = New JupiterUtilities2.BBoringProd20.BoreholeGeologyReadRequest()
            inValue.boreholeGeologyReadStruktur = boreholeGeologyReadStruktur
            Dim retVal As JupiterUtilities2.BBoringProd20.BoreholeGeologyReadResponse1 = CType(Me,JupiterUtilities2.BBoringProd20.BBoring).BoreholeGeologyRead(inValue)
            Return retVal.return
        End Function
        
        ''' <summary>
        ''' Forwards BoreholeGeologyCreateRequest to the service and returns the
        ''' BoreholeGeologyCreateResponse1 message.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Function BBoringProd20_BBoring_BoreholeGeologyCreate(ByVal request As JupiterUtilities2.BBoringProd20.BoreholeGeologyCreateRequest) As JupiterUtilities2.BBoringProd20.BoreholeGeologyCreateResponse1 Implements JupiterUtilities2.BBoringProd20.BBoring.BoreholeGeologyCreate
            Return MyBase.Channel.BoreholeGeologyCreate(request)
        End Function
        
        ''' <summary>
        ''' Creates borehole geology from boreholeGeologyCreateStruktur and hands back
        ''' boreholeGeologyCreateResponse.
        ''' </summary>
        Public Function BoreholeGeologyCreate(ByVal boreholeGeologyCreateStruktur As JupiterUtilities2.BBoringProd20.boreholeGeologyCreateStruktur) As JupiterUtilities2.BBoringProd20.boreholeGeologyCreateResponse
            Dim inValue As JupiterUtilities2.BBoringProd20.BoreholeGeologyCreateRequest = New JupiterUtilities2.BBoringProd20.BoreholeGeologyCreateRequest()
            inValue.boreholeGeologyCreateStruktur = boreholeGeologyCreateStruktur
            Dim retVal As JupiterUtilities2.BBoringProd20.BoreholeGeologyCreateResponse1 = CType(Me,JupiterUtilities2.BBoringProd20.BBoring).BoreholeGeologyCreate(inValue)
            Return retVal.return
        End Function
        
        ''' <summary>
        ''' Hidden BoreholeGeologyUpdate implementation. Geology gets create, read and update as
        ''' whole operations, and its deletes are split into separate operations further down for
        ''' fossils, lithology samples, minerals, minor components and analyses.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Function BBoringProd20_BBoring_BoreholeGeologyUpdate(ByVal request As JupiterUtilities2.BBoringProd20.BoreholeGeologyUpdateRequest) As JupiterUtilities2.BBoringProd20.BoreholeGeologyUpdateResponse1 Implements JupiterUtilities2.BBoringProd20.BBoring.BoreholeGeologyUpdate
            Return MyBase.Channel.BoreholeGeologyUpdate(request)
        End Function
        
        ''' <summary>
        ''' Updates borehole geology with boreholeGeologyUpdateStruktur and returns
        ''' boreholeGeologyUpdateResponse.
        ''' </summary>
        Public Function BoreholeGeologyUpdate(ByVal boreholeGeologyUpdateStruktur As JupiterUtilities2.BBoringProd20.boreholeGeologyUpdateStruktur) As JupiterUtilities2.BBoringProd20.boreholeGeologyUpdateResponse
            Dim inValue As JupiterUtilities2.BBoringProd20.BoreholeGeologyUpdateRequest = New JupiterUtilities2.BBoringProd20.BoreholeGeologyUpdateRequest()
            inValue.boreholeGeologyUpdateStruktur = boreholeGeologyUpdateStruktur
            Dim retVal As JupiterUtilities2.BBoringProd20.BoreholeGeologyUpdateResponse1 = CType(Me,JupiterUtilities2.BBoringProd20.BBoring).BoreholeGeologyUpdate(inValue)
            Return retVal.return
        End Function
        
        ''' <summary>
        ''' The reply type BoreholeGeologyFossilsDeleteResponse has no 1, because its payload is
        ''' named boreholeFossilsDeleteResponse and the two names do not clash.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Function BBoringProd20_BBoring_BoreholeGeologyFossilsDelete(ByVal request As JupiterUtilities2.BBoringProd20.BoreholeGeologyFossilsDeleteRequest) As JupiterUtilities2.BBoringProd20.BoreholeGeologyFossilsDeleteResponse Implements JupiterUtilities2.BBoringProd20.BBoring.BoreholeGeologyFossilsDelete
            Return MyBase.Channel.BoreholeGeologyFossilsDelete(request)
        End Function
        
        ''' <summary>
        ''' Deletes fossil entries of a borehole's geology. The parameter type is
        ''' boreholeFossilsDeleteStruktur, without Geology, while the parameter and the request
        ''' field keep the longer name boreholeGeologyFossilsDeleteStruktur.
        ''' </summary>
        Public Function BoreholeGeologyFossilsDelete(ByVal boreholeGeologyFossilsDeleteStruktur As JupiterUtilities2.BBoringProd20.boreholeFossilsDeleteStruktur) As JupiterUtilities2.BBoringProd20.boreholeFossilsDeleteResponse
            Dim inValue As JupiterUtilities2.BBoringProd20.BoreholeGeologyFossilsDeleteRequest = New JupiterUtilities2.BBoringProd20.BoreholeGeologyFossilsDeleteRequest()
            inValue.boreholeGeologyFossilsDeleteStruktur = boreholeGeologyFossilsDeleteStruktur
            Dim retVal As JupiterUtilities2.BBoringProd20.BoreholeGeologyFossilsDeleteResponse = CType(Me,JupiterUtilities2.BBoringProd20.BBoring).BoreholeGeologyFossilsDelete(inValue)
            Return retVal.return
        End Function
        
        ''' <summary>
        ''' AirSampleCreate's request names its single body field arg0 rather than something
        ''' descriptive.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Function BBoringProd20_BBoring_AirSampleCreate(ByVal request As JupiterUtilities2.BBoringProd20.AirSampleCreateRequest) As JupiterUtilities2.BBoringProd20.AirSampleCreateResponse1 Implements JupiterUtilities2.BBoringProd20.BBoring.AirSampleCreate
            Return MyBase.Channel.AirSampleCreate(request)
        End Function
        
        ''' <summary>
        ''' Creates an air sample from an airSampleCreateStruktur passed as arg0 and returns
        ''' airSampleCreateResponse.
        ''' </summary>
        Public Function AirSampleCreate(ByVal arg0 As JupiterUtilities2.BBoringProd20.airSampleCreateStruktur) As JupiterUtilities2.BBoringProd20.airSampleCreateResponse
            Dim inValue As JupiterUtilities2.BBoringProd20.AirSampleCreateRequest = New JupiterUtilities2.BBoringProd20.AirSampleCreateRequest()
            ' arg0 is the request's own field name, so a search for airSampleCreateStruktur among
            ' request fields will not find this one.
            inValue.arg0 = arg0
            Dim retVal As JupiterUtilities2.BBoringProd20.AirSampleCreateResponse1 = CType(Me,JupiterUtilities2.BBoringProd20.BBoring).AirSampleCreate(inValue)
            Return retVal.return
        End Function
        
        ''' <summary>
        ''' Hidden AirSampleRead implementation, a straight forward of AirSampleReadRequest.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Function BBoringProd20_BBoring_AirSampleRead(ByVal request As JupiterUtilities2.BBoringProd20.AirSampleReadRequest) As JupiterUtilities2.BBoringProd20.AirSampleReadResponse1 Implements JupiterUtilities2.BBoringProd20.BBoring.AirSampleRead
            Return MyBase.Channel.AirSampleRead(request)
        End Function
        
        ''' <summary>
        ''' Reads an air sample by airSampleReadStruktur. The reply's return field holds the
        ''' airSampleReadResponse that is handed back.
        ''' </summary>
        Public Function AirSampleRead(ByVal airSampleReadStruktur As JupiterUtilities2.BBoringProd20.airSampleReadStruktur) As JupiterUtilities2.BBoringProd20.airSampleReadResponse
            Dim inValue As JupiterUtilities2.BBoringProd20.AirSampleReadRequest = New JupiterUtilities2.BBoringProd20.AirSampleReadRequest()
            inValue.airSampleReadStruktur = airSampleReadStruktur
            Dim retVal As JupiterUtilities2.BBoringProd20.AirSampleReadResponse1 = CType(Me,JupiterUtilities2.BBoringProd20.BBoring).AirSampleRead(inValue)
            Return retVal.return
        End Function
        
        ''' <summary>
        ''' Contract side of AirSampleUpdate, returning the full AirSampleUpdateResponse1 message.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Function BBoringProd20_BBoring_AirSampleUpdate(ByVal request As JupiterUtilities2.BBoringProd20.AirSampleUpdateRequest) As JupiterUtilities2.BBoringProd20.AirSampleUpdateResponse1 Implements JupiterUtilities2.BBoringProd20.BBoring.AirSampleUpdate
            Return MyBase.Channel.AirSampleUpdate(request)
        End Function
        
        ''' <summary>
        ''' Updates an air sample from airSampleUpdateStruktur. Here the parameter and the request
        ''' field share their name, unlike arg0 in AirSampleCreate.
        ''' </summary>
        Public Function AirSampleUpdate(ByVal airSampleUpdateStruktur As JupiterUtilities2.BBoringProd20.airSampleUpdateStruktur) As JupiterUtilities2.BBoringProd20.airSampleUpdateResponse
            Dim inValue As JupiterUtilities2.BBoringProd20.AirSampleUpdateRequest = New JupiterUtilities2.BBoringProd20.AirSampleUpdateRequest()
            inValue.airSampleUpdateStruktur = airSampleUpdateStruktur
            Dim retVal As JupiterUtilities2.BBoringProd20.AirSampleUpdateResponse1 = CType(Me,JupiterUtilities2.BBoringProd20.BBoring).AirSampleUpdate(inValue)
            Return retVal.return
        End Function
        
        ''' <summary>
        ''' Contract side of AirSampleDelete.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Function BBoringProd20_BBoring_AirSampleDelete(ByVal request As JupiterUtilities2.BBoringProd20.AirSampleDeleteRequest) As JupiterUtilities2.BBoringProd20.AirSampleDeleteResponse1 Implements JupiterUtilities2.BBoringProd20.BBoring.AirSampleDelete
            Return MyBase.Channel.AirSampleDelete(request)
        End Function
        
        ''' <summary>
        ''' Deletes the air sample described by airSampleDeleteStruktur and returns
        ''' airSampleDeleteResponse, which completes the four air sample operations.
        ''' </summary>
        Public Function AirSampleDelete(ByVal airSampleDeleteStruktur As JupiterUtilities2.BBoringProd20.airSampleDeleteStruktur) As JupiterUtilities2.BBoringProd20.airSampleDeleteResponse
            Dim inValue As JupiterUtilities2.BBoringProd20.AirSampleDeleteRequest = New JupiterUtilities2.BBoringProd20.AirSampleDeleteRequest()
            inValue.airSampleDeleteStruktur = airSampleDeleteStruktur
            Dim retVal As JupiterUtilities2.BBoringProd20.AirSampleDeleteResponse1 = CType(Me,JupiterUtilities2.BBoringProd20.BBoring).AirSampleDelete(inValue)
            Return retVal.return
        End Function
        
        ''' <summary>
        ''' Contract side of LocalityCreate, forwarding LocalityCreateRequest.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Function BBoringProd20_BBoring_LocalityCreate(ByVal request As JupiterUtilities2.BBoringProd20.LocalityCreateRequest) As JupiterUtilities2.BBoringProd20.LocalityCreateResponse1 Implements JupiterUtilities2.BBoringProd20.BBoring.LocalityCreate
            Return MyBase.Channel.LocalityCreate(request)
        End Function
        
        ''' <summary>
        ''' Creates a locality. The parameter is called createStruktur, the same short name used by
        ''' BoreholeCreate, ProjectPhaseCreate and the geotechnical document and report creates,
        ''' each with its own payload type.
        ''' </summary>
        Public Function LocalityCreate(ByVal createStruktur As JupiterUtilities2.BBoringProd20.localityCreateStruktur) As JupiterUtilities2.BBoringProd20.localityCreateResponse
            Dim inValue As JupiterUtilities2.BBoringProd20.LocalityCreateRequest = New JupiterUtilities2.BBoringProd20.LocalityCreateRequest()
            inValue.createStruktur = createStruktur
            Dim retVal As JupiterUtilities2.BBoringProd20.LocalityCreateResponse1 = CType(Me,JupiterUtilities2.BBoringProd20.BBoring).LocalityCreate(inValue)
            Return retVal.return
        End Function
        
        ''' <summary>
        ''' Contract side of LocalityUpdate.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Function BBoringProd20_BBoring_LocalityUpdate(ByVal request As JupiterUtilities2.BBoringProd20.LocalityUpdateRequest) As JupiterUtilities2.BBoringProd20.LocalityUpdateResponse1 Implements JupiterUtilities2.BBoringProd20.BBoring.LocalityUpdate
            Return MyBase.Channel.LocalityUpdate(request)
        End Function
        
        ''' <summary>
        ''' Updates a locality with localityUpdateStruktur under the shared field name
        ''' updateStruktur, which ProjectPhaseUpdate, BoreholeUpdate, LocalityGeotechDocUpdate and
        ''' BoreholeGeotechReportUpdate also use.
        ''' </summary>
        Public Function LocalityUpdate(ByVal updateStruktur As JupiterUtilities2.BBoringProd20.localityUpdateStruktur) As JupiterUtilities2.BBoringProd20.localityUpdateResponse
            Dim inValue As JupiterUtilities2.BBoringProd20.LocalityUpdateRequest = New JupiterUtilities2.BBoringProd20.LocalityUpdateRequest()
            inValue.updateStruktur = updateStruktur
            Dim retVal As JupiterUtilities2.BBoringProd20.LocalityUpdateResponse1 = CType(Me,JupiterUtilities2.BBoringProd20.BBoring).LocalityUpdate(inValue)
            Return retVal.return
        End Function
        
        ''' <summary>
        ''' Contract side of LocalityDelete.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Function BBoringProd20_BBoring_LocalityDelete(ByVal request As JupiterUtilities2.BBoringProd20.LocalityDeleteRequest) As JupiterUtilities2.BBoringProd20.LocalityDeleteResponse1 Implements JupiterUtilities2.BBoringProd20.BBoring.LocalityDelete
            Return MyBase.Channel.LocalityDelete(request)
        End Function
        
        ''' <summary>
        ''' Deletes a locality described by localityDeleteStruktur and returns
        ''' localityDeleteResponse. Plant and borehole links to localities have their own delete
        ''' operations below.
        ''' </summary>
        Public Function LocalityDelete(ByVal deleteStruktur As JupiterUtilities2.BBoringProd20.localityDeleteStruktur) As JupiterUtilities2.BBoringProd20.localityDeleteResponse
            Dim inValue As JupiterUtilities2.BBoringProd20.LocalityDeleteRequest = New JupiterUtilities2.BBoringProd20.LocalityDeleteRequest()
            inValue.deleteStruktur = deleteStruktur
            Dim retVal As JupiterUtilities2.BBoringProd20.LocalityDeleteResponse1 = CType(Me,JupiterUtilities2.BBoringProd20.BBoring).LocalityDelete(inValue)
            Return retVal.return
        End Function
        
        ''' <summary>
        ''' The reply type PlantLocalityDeleteResponse has no 1, because its payload is
        ''' localityPlantDeleteResponse, with the words in the other order.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Function BBoringProd20_BBoring_PlantLocalityDelete(ByVal request As JupiterUtilities2.BBoringProd20.PlantLocalityDeleteRequest) As JupiterUtilities2.BBoringProd20.PlantLocalityDeleteResponse Implements JupiterUtilities2.BBoringProd20.BBoring.PlantLocalityDelete
            Return MyBase.Channel.PlantLocalityDelete(request)
        End Function
        
        ''' <summary>
        ''' The operation is called PlantLocalityDelete, but its payload types are
        ''' localityPlantDeleteStruktur and localityPlantDeleteResponse, so searches by name have to
        ''' try both word orders.
        ''' </summary>
        Public Function PlantLocalityDelete(ByVal deleteStruktur As JupiterUtilities2.BBoringProd20.localityPlantDeleteStruktur) As JupiterUtilities2.BBoringProd20.localityPlantDeleteResponse
            Dim inValue As JupiterUtilities2.BBoringProd20.PlantLocalityDeleteRequest = New JupiterUtilities2.BBoringProd20.PlantLocalityDeleteRequest()
            inValue.deleteStruktur = deleteStruktur
            Dim retVal As JupiterUtilities2.BBoringProd20.PlantLocalityDeleteResponse = CType(Me,JupiterUtilities2.BBoringProd20.BBoring).PlantLocalityDelete(inValue)
            Return retVal.return
        End Function
        
        ''' <summary>
        ''' The reply type SearchBoreholeBoundingBoxResponse has no 1, since its payload is
        ''' boreholeBoundingBoxSearchResponse.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Function BBoringProd20_BBoring_SearchBoreholeBoundingBox(ByVal request As JupiterUtilities2.BBoringProd20.SearchBoreholeBoundingBoxRequest) As JupiterUtilities2.BBoringProd20.SearchBoreholeBoundingBoxResponse Implements JupiterUtilities2.BBoringProd20.BBoring.SearchBoreholeBoundingBox
            Return MyBase.Channel.SearchBoreholeBoundingBox(request)
        End Function
        
        ''' <summary>
        ''' Searches boreholes inside a bounding box. The box goes in the request field boundingbox,
        ''' all lower case, and the result comes back as boreholeBoundingBoxSearchResponse.
        ''' </summary>
        Public Function SearchBoreholeBoundingBox(ByVal boundingbox As JupiterUtilities2.BBoringProd20.boreholeBoundingBoxSearchStruktur) As JupiterUtilities2.BBoringProd20.boreholeBoundingBoxSearchResponse
            Dim inValue As JupiterUtilities2.BBoringProd20.SearchBoreholeBoundingBoxRequest = New JupiterUtilities2.BBoringProd20.SearchBoreholeBoundingBoxRequest()
            inValue.boundingbox = boundingbox
            Dim retVal As JupiterUtilities2.BBoringProd20.SearchBoreholeBoundingBoxResponse = CType(Me,JupiterUtilities2.BBoringProd20.BBoring).SearchBoreholeBoundingBox(inValue)
            Return retVal.return
        End Function
        
        ''' <summary>
        ''' Contract side of BoreholeEnvironmentRead.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Function BBoringProd20_BBoring_BoreholeEnvironmentRead(ByVal request As JupiterUtilities2.BBoringProd20.BoreholeEnvironmentReadRequest) As JupiterUtilities2.BBoringProd20.BoreholeEnvironmentReadResponse1 Implements JupiterUtilities2.BBoringProd20.BBoring.BoreholeEnvironmentRead
            Return MyBase.Channel.BoreholeEnvironmentRead(request)
        End Function
        
        ''' <summary>
        ''' Reads the environment data of a borehole from boreholeEnvironmentReadStruktur and
        ''' returns boreholeEnvironmentReadResponse.
        ''' </summary>
        Public Function BoreholeEnvironmentRead(ByVal boreholeEnvironmentReadStruktur As JupiterUtilities2.BBoringProd20.boreholeEnvironmentReadStruktur) As JupiterUtilities2.BBoringProd20.boreholeEnvironmentReadResponse
            Dim inValue As JupiterUtilities2.BBoringProd20.BoreholeEnvironmentReadRequest = New JupiterUtilities2.BBoringProd20.BoreholeEnvironmentReadRequest()
            inValue.boreholeEnvironmentReadStruktur = boreholeEnvironmentReadStruktur
            Dim retVal As JupiterUtilities2.BBoringProd20.BoreholeEnvironmentReadResponse1 = CType(Me,JupiterUtilities2.BBoringProd20.BBoring).BoreholeEnvironmentRead(inValue)
            Return retVal.return
        End Function
        
        ''' <summary>
        ''' Contract side of BoreholeEnvironmentUpdate.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Function BBoringProd20_BBoring_BoreholeEnvironmentUpdate(ByVal request As JupiterUtilities2.BBoringProd20.BoreholeEnvironmentUpdateRequest) As JupiterUtilities2.BBoringProd20.BoreholeEnvironmentUpdateResponse1 Implements JupiterUtilities2.BBoringProd20.BBoring.BoreholeEnvironmentUpdate
            Return MyBase.Channel.BoreholeEnvironmentUpdate(request)
        End Function
        
        ''' <summary>
        ''' Updates borehole environment data with boreholeEnvironmentUpdateStruktur. The struktur
        ''' is sent as built, with no comparison against a prior read.
        ''' </summary>
        Public Function BoreholeEnvironmentUpdate(ByVal boreholeEnvironmentUpdateStruktur As JupiterUtilities2.BBoringProd20.boreholeEnvironmentUpdateStruktur) As JupiterUtilities2.BBoringProd20.boreholeEnvironmentUpdateResponse
            Dim inValue As JupiterUtilities2.BBoringProd20.BoreholeEnvironmentUpdateRequest = New JupiterUtilities2.BBoringProd20.BoreholeEnvironmentUpdateRequest()
            inValue.boreholeEnvironmentUpdateStruktur = boreholeEnvironmentUpdateStruktur
            Dim retVal As JupiterUtilities2.BBoringProd20.BoreholeEnvironmentUpdateResponse1 = CType(Me,JupiterUtilities2.BBoringProd20.BBoring).BoreholeEnvironmentUpdate(inValue)
            Return retVal.return
        End Function
        
        ''' <summary>
        ''' Contract side of BoreholeEnvironmentCreate.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Function BBoringProd20_BBoring_BoreholeEnvironmentCreate(ByVal request As JupiterUtilities2.BBoringProd20.BoreholeEnvironmentCreateRequest) As JupiterUtilities2.BBoringProd20.BoreholeEnvironmentCreateResponse1 Implements JupiterUtilities2.BBoringProd20.BBoring.BoreholeEnvironmentCreate
            Return MyBase.Channel.BoreholeEnvironmentCreate(request)
        End Function
        
        ''' <summary>
        ''' Creates borehole environment data. This area has no single delete; chronostratigraphy,
        ''' climate stratigraphy and deposit environment entries are deleted by three operations
        ''' further down.
        ''' </summary>
        Public Function BoreholeEnvironmentCreate(ByVal boreholeEnvironmentCreateStruktur As JupiterUtilities2.BBoringProd20.boreholeEnvironmentCreateStruktur) As JupiterUtilities2.BBoringProd20.boreholeEnvironmentCreateResponse
            Dim inValue As JupiterUtilities2.BBoringProd20.BoreholeEnvironmentCreateRequest = New JupiterUtilities2.BBoringProd20.BoreholeEnvironmentCreateRequest()
            inValue.boreholeEnvironmentCreateStruktur = boreholeEnvironmentCreateStruktur
            Dim retVal As JupiterUtilities2.BBoringProd20.BoreholeEnvironmentCreateResponse1 = CType(Me,JupiterUtilities2.BBoringProd20.BBoring).BoreholeEnvironmentCreate(inValue)
            Return retVal.return
        End Function
        
        ''' <summary>
        ''' Contract side of SampleSiteRead.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Function BBoringProd20_BBoring_SampleSiteRead(ByVal request As JupiterUtilities2.BBoringProd20.SampleSiteReadRequest) As JupiterUtilities2.BBoringProd20.SampleSiteReadResponse1 Implements JupiterUtilities2.BBoringProd20.BBoring.SampleSiteRead
            Return MyBase.Channel.SampleSiteRead(request)
        End Function
        
        ''' <summary>
        ''' Reads a sample site from sampleSiteReadStruktur and returns sampleSiteReadResponse taken
        ''' from SampleSiteReadResponse1.
        ''' </summary>
        Public Function SampleSiteRead(ByVal sampleSiteReadStruktur As JupiterUtilities2.BBoringProd20.sampleSiteReadStruktur) As JupiterUtilities2.BBoringProd20.sampleSiteReadResponse
            Dim inValue As JupiterUtilities2.BBoringProd20.SampleSiteReadRequest = New JupiterUtilities2.BBoringProd20.SampleSiteReadRequest()
            inValue.sampleSiteReadStruktur = sampleSiteReadStruktur
            Dim retVal As JupiterUtilities2.BBoringProd20.SampleSiteReadResponse1 = CType(Me,JupiterUtilities2.BBoringProd20.BBoring).SampleSiteRead(inValue)
            Return retVal.return
        End Function
        
        ''' <summary>
        ''' Contract side of SampleSiteUpdate.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Function BBoringProd20_BBoring_SampleSiteUpdate(ByVal request As JupiterUtilities2.BBoringProd20.SampleSiteUpdateRequest) As JupiterUtilities2.BBoringProd20.SampleSiteUpdateResponse1 Implements JupiterUtilities2.BBoringProd20.BBoring.SampleSiteUpdate
            Return MyBase.Channel.SampleSiteUpdate(request)
        End Function
        
        ''' <summary>
        ''' Updates a sample site with sampleSiteUpdateStruktur and returns
        ''' sampleSiteUpdateResponse.
        ''' </summary>
        Public Function SampleSiteUpdate(ByVal sampleSiteUpdateStruktur As JupiterUtilities2.BBoringProd20.sampleSiteUpdateStruktur) As JupiterUtilities2.BBoringProd20.sampleSiteUpdateResponse
            Dim inValue As JupiterUtilities2.BBoringProd20.SampleSiteUpdateRequest = New JupiterUtilities2.BBoringProd20.SampleSiteUpdateRequest()
            inValue.sampleSiteUpdateStruktur = sampleSiteUpdateStruktur
            Dim retVal As JupiterUtilities2.BBoringProd20.SampleSiteUpdateResponse1 = CType(Me,JupiterUtilities2.BBoringProd20.BBoring).SampleSiteUpdate(inValue)
            Return retVal.return
        End Function
        
        ''' <summary>
        ''' Contract side of SampleSiteDelete.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Function BBoringProd20_BBoring_SampleSiteDelete(ByVal request As JupiterUtilities2.BBoringProd20.SampleSiteDeleteRequest) As JupiterUtilities2.BBoringProd20.SampleSiteDeleteResponse1 Implements JupiterUtilities2.BBoringProd20.BBoring.SampleSiteDelete
            Return MyBase.Channel.SampleSiteDelete(request)
        End Function
        
        ''' <summary>
        ''' Deletes a sample site described by sampleSiteDeleteStruktur. The link between a sample
        ''' site and a locality is removed by SampleSiteLocalityDelete instead.
        ''' </summary>
        Public Function SampleSiteDelete(ByVal sampleSiteDeleteStruktur As JupiterUtilities2.BBoringProd20.sampleSiteDeleteStruktur) As JupiterUtilities2.BBoringProd20.sampleSiteDeleteResponse
            Dim inValue As JupiterUtilities2.BBoringProd20.SampleSiteDeleteRequest = New JupiterUtilities2.BBoringProd20.SampleSiteDeleteRequest()
            inValue.sampleSiteDeleteStruktur = sampleSiteDeleteStruktur
            Dim retVal As JupiterUtilities2.BBoringProd20.SampleSiteDeleteResponse1 = CType(Me,JupiterUtilities2.BBoringProd20.BBoring).SampleSiteDelete(inValue)
            Return retVal.return
        End Function
        
        ''' <summary>
        ''' Contract side of SampleSiteLocalityDelete, a separate operation from SampleSiteDelete
        ''' with its own messages.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Function BBoringProd20_BBoring_SampleSiteLocalityDelete(ByVal request As JupiterUtilities2.BBoringProd20.SampleSiteLocalityDeleteRequest) As JupiterUtilities2.BBoringProd20.SampleSiteLocalityDeleteResponse1 Implements JupiterUtilities2.BBoringProd20.BBoring.SampleSiteLocalityDelete
            Return MyBase.Channel.SampleSiteLocalityDelete(request)
        End Function
        
        ''' <summary>
        ''' Deletes the sample site's locality entry described by sampleSiteLocalityDeleteStruktur
        ''' and returns sampleSiteLocalityDeleteResponse.
        ''' </summary>
        Public Function SampleSiteLocalityDelete(ByVal sampleSiteLocalityDeleteStruktur As JupiterUtilities2.BBoringProd20.sampleSiteLocalityDeleteStruktur) As JupiterUtilities2.BBoringProd20.sampleSiteLocalityDeleteResponse
            Dim inValue As JupiterUtilities2.BBoringProd20.SampleSiteLocalityDeleteRequest = New JupiterUtilities2.BBoringProd20.SampleSiteLocalityDeleteRequest()
            inValue.sampleSiteLocalityDeleteStruktur = sampleSiteLocalityDeleteStruktur
            Dim retVal As JupiterUtilities2.BBoringProd20.SampleSiteLocalityDeleteResponse1 = CType(Me,JupiterUtilities2.BBoringProd20.BBoring).SampleSiteLocalityDelete(inValue)
            Return retVal.return
        End Function
        
        ''' <summary>
        ''' Contract side of WaterSampleCreate.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Function BBoringProd20_BBoring_WaterSampleCreate(ByVal request As JupiterUtilities2.BBoringProd20.WaterSampleCreateRequest) As JupiterUtilities2.BBoringProd20.WaterSampleCreateResponse1 Implements JupiterUtilities2.BBoringProd20.BBoring.WaterSampleCreate
            Return MyBase.Channel.WaterSampleCreate(request)
        End Function
        
        ''' <summary>
        ''' Creates a water sample from waterSampleCreateStruktur and returns
        ''' waterSampleCreateResponse.
        ''' </summary>
        Public Function WaterSampleCreate(ByVal waterSampleCreateStruktur As JupiterUtilities2.BBoringProd20.waterSampleCreateStruktur) As JupiterUtilities2.BBoringProd20.waterSampleCreateResponse
            Dim inValue As JupiterUtilities2.BBoringProd20.WaterSampleCreateRequest = New JupiterUtilities2.BBoringProd20.WaterSampleCreateRequest()
            inValue.waterSampleCreateStruktur = waterSampleCreateStruktur
            Dim retVal As JupiterUtilities2.BBoringProd20.WaterSampleCreateResponse1 = CType(Me,JupiterUtilities2.BBoringProd20.BBoring).WaterSampleCreate(inValue)
            Return retVal.return
        End Function
        
        ''' <summary>
        ''' Contract side of WaterSampleRead.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Function BBoringProd20_BBoring_WaterSampleRead(ByVal request As JupiterUtilities2.BBoringProd20.WaterSampleReadRequest) As JupiterUtilities2.BBoringProd20.WaterSampleReadResponse1 Implements JupiterUtilities2.BBoringProd20.BBoring.WaterSampleRead
            Return MyBase.Channel.WaterSampleRead(request)
        End Function
        
        ''' <summary>
        ''' Reads a water sample by waterSampleReadStruktur and returns waterSampleReadResponse.
        ''' </summary>
        Public Function WaterSampleRead(ByVal waterSampleReadStruktur As JupiterUtilities2.BBoringProd20.waterSampleReadStruktur) As JupiterUtilities2.BBoringProd20.waterSampleReadResponse
            Dim inValue As JupiterUtilities2.BBoringProd20.WaterSampleReadRequest = New JupiterUtilities2.BBoringProd20.WaterSampleReadRequest()
            inValue.waterSampleReadStruktur = waterSampleReadStruktur
            Dim retVal As JupiterUtilities2.BBoringProd20.WaterSampleReadResponse1 = CType(Me,JupiterUtilities2.BBoringProd20.BBoring).WaterSampleRead(inValue)
            Return retVal.return
        End Function
        
        ''' <summary>
        ''' Contract side of WaterSampleUpdate.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Function BBoringProd20_BBoring_WaterSampleUpdate(ByVal request As JupiterUtilities2.BBoringProd20.WaterSampleUpdateRequest) As JupiterUtilities2.BBoringProd20.WaterSampleUpdateResponse1 Implements JupiterUtilities2.BBoringProd20.BBoring.WaterSampleUpdate
            Return MyBase.Channel.WaterSampleUpdate(request)
        End Function
        
        ''' <summary>
        ''' Updates a water sample with waterSampleUpdateStruktur. The water sample delete sits
        ''' earlier in the class, but the contract does not depend on that order.
        ''' </summary>
        Public Function WaterSampleUpdate(ByVal waterSampleUpdateStruktur As JupiterUtilities2.BBoringProd20.waterSampleUpdateStruktur) As JupiterUtilities2.BBoringProd20.waterSampleUpdateResponse
            Dim inValue As JupiterUtilities2.BBoringProd20.WaterSampleUpdateRequest = New JupiterUtilities2.BBoringProd20.WaterSampleUpdateRequest()
            inValue.waterSampleUpdateStruktur = waterSampleUpdateStruktur
            Dim retVal As JupiterUtilities2.BBoringProd20.WaterSampleUpdateResponse1 = CType(Me,JupiterUtilities2.BBoringProd20.BBoring).WaterSampleUpdate(inValue)
            Return retVal.return
        End Function
        
        ''' <summary>
        ''' Contract side of BoreholeCreate.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Function BBoringProd20_BBoring_BoreholeCreate(ByVal request As JupiterUtilities2.BBoringProd20.BoreholeCreateRequest) As JupiterUtilities2.BBoringProd20.BoreholeCreateResponse1 Implements JupiterUtilities2.BBoringProd20.BBoring.BoreholeCreate
            Return MyBase.Channel.BoreholeCreate(request)
        End Function
        
        ''' <summary>
        ''' Creates a borehole from boreholeCreateStruktur, passed in the request field
        ''' createStruktur, and returns boreholeCreateResponse.
        ''' </summary>
        Public Function BoreholeCreate(ByVal createStruktur As JupiterUtilities2.BBoringProd20.boreholeCreateStruktur) As JupiterUtilities2.BBoringProd20.boreholeCreateResponse
            Dim inValue As JupiterUtilities2.BBoringProd20.BoreholeCreateRequest = New JupiterUtilities2.BBoringProd20.BoreholeCreateRequest()
            inValue.createStruktur = createStruktur
            Dim retVal As JupiterUtilities2.BBoringProd20.BoreholeCreateResponse1 = CType(Me,JupiterUtilities2.BBoringProd20.BBoring).BoreholeCreate(inValue)
            Return retVal.return
        End Function
        
        ''' <summary>
        ''' Contract side of BoreholeUpdate.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Function BBoringProd20_BBoring_BoreholeUpdate(ByVal request As JupiterUtilities2.BBoringProd20.BoreholeUpdateRequest) As JupiterUtilities2.BBoringProd20.BoreholeUpdateResponse1 Implements JupiterUtilities2.BBoringProd20.BBoring.BoreholeUpdate
            Return MyBase.Channel.BoreholeUpdate(request)
        End Function
        
        ''' <summary>
        ''' Updates a borehole with boreholeUpdateStruktur through the shared field name
        ''' updateStruktur.
        ''' </summary>
        Public Function BoreholeUpdate(ByVal updateStruktur As JupiterUtilities2.BBoringProd20.boreholeUpdateStruktur) As JupiterUtilities2.BBoringProd20.boreholeUpdateResponse
            Dim inValue As JupiterUtilities2.BBoringProd20.BoreholeUpdateRequest = New JupiterUtilities2.BBoringProd20.BoreholeUpdateRequest()
            inValue.updateStruktur = updateStruktur
            Dim retVal As JupiterUtilities2.BBoringProd20.BoreholeUpdateResponse1 = CType(Me,JupiterUtilities2.BBoringProd20.BBoring).BoreholeUpdate(inValue)
            Return retVal.return
        End Function
        
        ''' <summary>
        ''' Contract side of BoreholeDelete.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Function BBoringProd20_BBoring_BoreholeDelete(ByVal request As JupiterUtilities2.BBoringProd20.BoreholeDeleteRequest) As JupiterUtilities2.BBoringProd20.BoreholeDeleteResponse1 Implements JupiterUtilities2.BBoringProd20.BBoring.BoreholeDelete
            Return MyBase.Channel.BoreholeDelete(request)
        End Function
        
        ''' <summary>
        ''' Deletes the borehole described by boreholeDeleteStruktur and returns
        ''' boreholeDeleteResponse. Construction, geology and environment parts have their own
        ''' delete operations in this class.
        ''' </summary>
        Public Function BoreholeDelete(ByVal deleteStruktur As JupiterUtilities2.BBoringProd20.boreholeDeleteStruktur) As JupiterUtilities2.BBoringProd20.boreholeDeleteResponse
            Dim inValue As JupiterUtilities2.BBoringProd20.BoreholeDeleteRequest = New JupiterUtilities2.BBoringProd20.BoreholeDeleteRequest()
            inValue.deleteStruktur = deleteStruktur
            Dim retVal As JupiterUtilities2.BBoringProd20.BoreholeDeleteResponse1 = CType(Me,JupiterUtilities2.BBoringProd20.BBoring).BoreholeDelete(inValue)
            Return retVal.return
        End Function
        
        ''' <summary>
        ''' Contract side of BorhLocalityDelete, keeping the short Borh spelling used by the
        ''' service.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Function BBoringProd20_BBoring_BorhLocalityDelete(ByVal request As JupiterUtilities2.BBoringProd20.BorhLocalityDeleteRequest) As JupiterUtilities2.BBoringProd20.BorhLocalityDeleteResponse1 Implements JupiterUtilities2.BBoringProd20.BBoring.BorhLocalityDelete
            Return MyBase.Channel.BorhLocalityDelete(request)
        End Function
        
        ''' <summary>
        ''' Deletes the borehole locality entry described by borhLocalityDeleteStruktur and returns
        ''' borhLocalityDeleteResponse.
        ''' </summary>
        Public Function BorhLocalityDelete(ByVal deleteStruktur As JupiterUtilities2.BBoringProd20.borhLocalityDeleteStruktur) As JupiterUtilities2.BBoringProd20.borhLocalityDeleteResponse
            Dim inValue As JupiterUtilities2.BBoringProd20.BorhLocalityDeleteRequest = New JupiterUtilities2.BBoringProd20.BorhLocalityDeleteRequest()
            inValue.deleteStruktur = deleteStruktur
            Dim retVal As JupiterUtilities2.BBoringProd20.BorhLocalityDeleteResponse1 = CType(Me,JupiterUtilities2.BBoringProd20.BBoring).BorhLocalityDelete(inValue)
            Return retVal.return
        End Function
        
        ''' <summary>
        ''' Contract side of BoreholeConstructionRead.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Function BBoringProd20_BBoring_BoreholeConstructionRead(ByVal request As JupiterUtilities2.BBoringProd20.BoreholeConstructionReadRequest) As JupiterUtilities2.BBoringProd20.BoreholeConstructionReadResponse1 Implements JupiterUtilities2.BBoringProd20.BBoring.BoreholeConstructionRead
            Return MyBase.Channel.BoreholeConstructionRead(request)
        End Function
        
        ''' <summary>
        ''' Reads the construction data of a borehole from boreholeConstructionReadStruktur and
        ''' returns boreholeConstructionReadResponse.
        ''' </summary>
        Public Function BoreholeConstructionRead(ByVal boreholeConstructionReadStruktur As JupiterUtilities2.BBoringProd20.boreholeConstructionReadStruktur) As JupiterUtilities2.BBoringProd20.boreholeConstructionReadResponse
            Dim inValue As JupiterUtilities2.BBoringProd20.BoreholeConstructionReadRequest = New JupiterUtilities2.BBoringProd20.BoreholeConstructionReadRequest()
            inValue.boreholeConstructionReadStruktur = boreholeConstructionReadStruktur
            Dim retVal As JupiterUtilities2.BBoringProd20.BoreholeConstructionReadResponse1 = CType(Me,JupiterUtilities2.BBoringProd20.BBoring).BoreholeConstructionRead(inValue)
            Return retVal.return
        End Function
        
        ''' <summary>
        ''' Contract side of BoreholeConstructionCreate.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Function BBoringProd20_BBoring_BoreholeConstructionCreate(ByVal request As JupiterUtilities2.BBoringProd20.BoreholeConstructionCreateRequest) As JupiterUtilities2.BBoringProd20.BoreholeConstructionCreateResponse1 Implements JupiterUtilities2.BBoringProd20.BBoring.BoreholeConstructionCreate
            Return MyBase.Channel.BoreholeConstructionCreate(request)
        End Function
        
        ''' <summary>
        ''' Creates borehole construction data from boreholeConstructionCreateStruktur and returns
        ''' boreholeConstructionCreateResponse.
        ''' </summary>
        Public Function BoreholeConstructionCreate(ByVal boreholeConstructionCreateStruktur As JupiterUtilities2.BBoringProd20.boreholeConstructionCreateStruktur) As JupiterUtilities2.BBoringProd20.boreholeConstructionCreateResponse
            Dim inValue As JupiterUtilities2.BBoringProd20.BoreholeConstructionCreateRequest = New JupiterUtilities2.BBoringProd20.BoreholeConstructionCreateRequest()
            inValue.boreholeConstructionCreateStruktur = boreholeConstructionCreateStruktur
            Dim retVal As JupiterUtilities2.BBoringProd20.BoreholeConstructionCreateResponse1 = CType(Me,JupiterUtilities2.BBoringProd20.BBoring).BoreholeConstructionCreate(inValue)
            Return retVal.return
        End Function
        
        ''' <summary>
        ''' Contract side of BoreholeConstructionUpdate. Construction has no whole delete; intake,
        ''' screen, casing, WatlevMP, grout, BorhDiam, DrilMeth and GravPack entries each have a
        ''' delete operation of their own below.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Function BBoringProd20_BBoring_BoreholeConstructionUpdate(ByVal request As JupiterUtilities2.BBoringProd20.BoreholeConstructionUpdateRequest) As JupiterUtilities2.BBoringProd20.BoreholeConstructionUpdateResponse1 Implements JupiterUtilities2.BBoringProd20.BBoring.BoreholeConstructionUpdate
            Return MyBase.Channel.BoreholeConstructionUpdate(request)
        End Function
        
        ''' <summary>
        ''' Updates borehole construction with boreholeConstructionUpdateStruktur and returns
        ''' boreholeConstructionUpdateResponse.
        ''' </summary>
        Public Function BoreholeConstructionUpdate(ByVal boreholeConstructionUpdateStruktur As JupiterUtilities2.BBoringProd20.boreholeConstructionUpdateStruktur) As JupiterUtilities2.BBoringProd20.boreholeConstructionUpdateResponse
            Dim inValue As JupiterUtilities2.BBoringProd20.BoreholeConstructionUpdateRequest = New JupiterUtilities2.BBoringProd20.BoreholeConstructionUpdateRequest()
            inValue.boreholeConstructionUpdateStruktur = boreholeConstructionUpdateStruktur
            Dim retVal As JupiterUtilities2.BBoringProd20.BoreholeConstructionUpdateResponse1 = CType(Me,JupiterUtilities2.BBoringProd20.BBoring).BoreholeConstructionUpdate(inValue)
            Return retVal.return
        End Function
        
        ''' <summary>
        ''' Contract side of LocalityGeotechDocUpdate.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Function BBoringProd20_BBoring_LocalityGeotechDocUpdate(ByVal request As JupiterUtilities2.BBoringProd20.LocalityGeotechDocUpdateRequest) As JupiterUtilities2.BBoringProd20.LocalityGeotechDocUpdateResponse1 Implements JupiterUtilities2.BBoringProd20.BBoring.LocalityGeotechDocUpdate
            Return MyBase.Channel.LocalityGeotechDocUpdate(request)
        End Function
        
        ''' <summary>
        ''' Updates a locality geotechnical document from localityGeotechDocUpdateStruktur, sent in
        ''' the field updateStruktur.
        ''' </summary>
        Public Function LocalityGeotechDocUpdate(ByVal updateStruktur As JupiterUtilities2.BBoringProd20.localityGeotechDocUpdateStruktur) As JupiterUtilities2.BBoringProd20.localityGeotechDocUpdateResponse
            Dim inValue As JupiterUtilities2.BBoringProd20.LocalityGeotechDocUpdateRequest = New JupiterUtilities2.BBoringProd20.LocalityGeotechDocUpdateRequest()
            inValue.updateStruktur = updateStruktur
            Dim retVal As JupiterUtilities2.BBoringProd20.LocalityGeotechDocUpdateResponse1 = CType(Me,JupiterUtilities2.BBoringProd20.BBoring).LocalityGeotechDocUpdate(inValue)
            Return retVal.return
        End Function
        
        ''' <summary>
        ''' Contract side of LocalityGeotechDocDelete.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Function BBoringProd20_BBoring_LocalityGeotechDocDelete(ByVal request As JupiterUtilities2.BBoringProd20.LocalityGeotechDocDeleteRequest) As JupiterUtilities2.BBoringProd20.LocalityGeotechDocDeleteResponse1 Implements JupiterUtilities2.BBoringProd20.BBoring.LocalityGeotechDocDelete
            Return MyBase.Channel.LocalityGeotechDocDelete(request)
        End Function
        
        ''' <summary>
        ''' Deletes the locality geotechnical document described by localityGeotechDocDeleteStruktur
        ''' and returns localityGeotechDocDeleteResponse.
        ''' </summary>
        Public Function LocalityGeotechDocDelete(ByVal deleteStruktur As JupiterUtilities2.BBoringProd20.localityGeotechDocDeleteStruktur) As JupiterUtilities2.BBoringProd20.localityGeotechDocDeleteResponse
            Dim inValue As JupiterUtilities2.BBoringProd20.LocalityGeotechDocDeleteRequest = New JupiterUtilities2.BBoringProd20.LocalityGeotechDocDeleteRequest()
            inValue.deleteStruktur = deleteStruktur
            Dim retVal As JupiterUtilities2.BBoringProd20.LocalityGeotechDocDeleteResponse1 = CType(Me,JupiterUtilities2.BBoringProd20.BBoring).LocalityGeotechDocDelete(inValue)
            Return retVal.return
        End Function
        
        ''' <summary>
        ''' Contract side of BoreholeGeotechCreate.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Function BBoringProd20_BBoring_BoreholeGeotechCreate(ByVal request As JupiterUtilities2.BBoringProd20.BoreholeGeotechCreateRequest) As JupiterUtilities2.BBoringProd20.BoreholeGeotechCreateResponse1 Implements JupiterUtilities2.BBoringProd20.BBoring.BoreholeGeotechCreate
            Return MyBase.Channel.BoreholeGeotechCreate(request)
        End Function
        
        ''' <summary>
        ''' Creates borehole geotechnical data from boreholeGeotechCreateStruktur and returns
        ''' boreholeGeotechCreateResponse.
        ''' </summary>
        Public Function BoreholeGeotechCreate(ByVal boreholeGeotechCreateStruktur As JupiterUtilities2.BBoringProd20.boreholeGeotechCreateStruktur) As JupiterUtilities2.BBoringProd20.boreholeGeotechCreateResponse
            Dim inValue As JupiterUtilities2.BBoringProd20.BoreholeGeotechCreateRequest = New JupiterUtilities2.BBoringProd20.BoreholeGeotechCreateRequest()
            inValue.boreholeGeotechCreateStruktur = boreholeGeotechCreateStruktur
            Dim retVal As JupiterUtilities2.BBoringProd20.BoreholeGeotechCreateResponse1 = CType(Me,JupiterUtilities2.BBoringProd20.BBoring).BoreholeGeotechCreate(inValue)
            Return retVal.return
        End Function
        
        ''' <summary>
        ''' Contract side of BoreholeGeotechRead.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Function BBoringProd20_BBoring_BoreholeGeotechRead(ByVal request As JupiterUtilities2.BBoringProd20.BoreholeGeotechReadRequest) As JupiterUtilities2.BBoringProd20.BoreholeGeotechReadResponse1 Implements JupiterUtilities2.BBoringProd20.BBoring.BoreholeGeotechRead
            Return MyBase.Channel.BoreholeGeotechRead(request)
        End Function
        
        ''' <summary>
        ''' Reads borehole geotechnical data selected by boreholeGeotechReadStruktur.
        ''' </summary>
        Public Function BoreholeGeotechRead(ByVal boreholeGeotechReadStruktur As JupiterUtilities2.BBoringProd20.boreholeGeotechReadStruktur) As JupiterUtilities2.BBoringProd20.boreholeGeotechReadResponse
            Dim inValue As JupiterUtilities2.BBoringProd20.BoreholeGeotechReadRequest = New JupiterUtilities2.BBoringProd20.BoreholeGeotechReadRequest()
            inValue.boreholeGeotechReadStruktur = boreholeGeotechReadStruktur
            Dim retVal As JupiterUtilities2.BBoringProd20.BoreholeGeotechReadResponse1 = CType(Me,JupiterUtilities2.BBoringProd20.BBoring).BoreholeGeotechRead(inValue)
            Return retVal.return
        End Function
        
        ''' <summary>
        ''' Contract side of BoreholeGeotechUpdate.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Function BBoringProd20_BBoring_BoreholeGeotechUpdate(ByVal request As JupiterUtilities2.BBoringProd20.BoreholeGeotechUpdateRequest) As JupiterUtilities2.BBoringProd20.BoreholeGeotechUpdateResponse1 Implements JupiterUtilities2.BBoringProd20.BBoring.BoreholeGeotechUpdate
            Return MyBase.Channel.BoreholeGeotechUpdate(request)
        End Function
        
        ''' <summary>
        ''' Updates borehole geotechnical data with boreholeGeotechUpdateStruktur and returns
        ''' boreholeGeotechUpdateResponse.
        ''' </summary>
        Public Function BoreholeGeotechUpdate(ByVal boreholeGeotechUpdateStruktur As JupiterUtilities2.BBoringProd20.boreholeGeotechUpdateStruktur) As JupiterUtilities2.BBoringProd20.boreholeGeotechUpdateResponse
            Dim inValue As JupiterUtilities2.BBoringProd20.BoreholeGeotechUpdateRequest = New JupiterUtilities2.BBoringProd20.BoreholeGeotechUpdateRequest()
            inValue.boreholeGeotechUpdateStruktur = boreholeGeotechUpdateStruktur
            Dim retVal As JupiterUtilities2.BBoringProd20.BoreholeGeotechUpdateResponse1 = CType(Me,JupiterUtilities2.BBoringProd20.BBoring).BoreholeGeotechUpdate(inValue)
            Return retVal.return
        End Function
        
        ''' <summary>
        ''' Contract side of BoreholeGeotechDelete.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Function BBoringProd20_BBoring_BoreholeGeotechDelete(ByVal request As JupiterUtilities2.BBoringProd20.BoreholeGeotechDeleteRequest) As JupiterUtilities2.BBoringProd20.BoreholeGeotechDeleteResponse1 Implements JupiterUtilities2.BBoringProd20.BBoring.BoreholeGeotechDelete
            Return MyBase.Channel.BoreholeGeotechDelete(request)
        End Function
        
        ''' <summary>
        ''' Deletes borehole geotechnical data described by boreholeGeotechDeleteStruktur.
        ''' Geotechnical reports are handled by the separate BoreholeGeotechReport operations.
        ''' </summary>
        Public Function BoreholeGeotechDelete(ByVal boreholeGeotechDeleteStruktur As JupiterUtilities2.BBoringProd20.boreholeGeotechDeleteStruktur) As JupiterUtilities2.BBoringProd20.boreholeGeotechDeleteResponse
            Dim inValue As JupiterUtilities2.BBoringProd20.BoreholeGeotechDeleteRequest = New JupiterUtilities2.BBoringProd20.BoreholeGeotechDeleteRequest()
            inValue.boreholeGeotechDeleteStruktur = boreholeGeotechDeleteStruktur
            Dim retVal As JupiterUtilities2.BBoringProd20.BoreholeGeotechDeleteResponse1 = CType(Me,JupiterUtilities2.BBoringProd20.BBoring).BoreholeGeotechDelete(inValue)
            Return retVal.return
        End Function
        
        ''' <summary>
        ''' The reply type BoreholeEnvironmentChronoDeleteResponse has no 1, because its payload is
        ''' named boreholeChronoStratigraphyDeleteResponse.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Function BBoringProd20_BBoring_BoreholeEnvironmentChronoDelete(ByVal request As JupiterUtilities2.BBoringProd20.BoreholeEnvironmentChronoDeleteRequest) As JupiterUtilities2.BBoringProd20.BoreholeEnvironmentChronoDeleteResponse Implements JupiterUtilities2.BBoringProd20.BBoring.BoreholeEnvironmentChronoDelete
            Return MyBase.Channel.BoreholeEnvironmentChronoDelete(request)
        End Function
        
        ''' <summary>
        ''' Deletes chronostratigraphy entries of a borehole's environment data. The operation says
        ''' EnvironmentChrono while the types say ChronoStratigraphy, and the parameter and request
        ''' field are spelled boreHoleChronoDeleteStruktur with a capital H, which Visual Basic
        ''' treats as the same identifier regardless of case.
        ''' </summary>
        Public Function BoreholeEnvironmentChronoDelete(ByVal boreHoleChronoDeleteStruktur As JupiterUtilities2.BBoringProd20.boreholeChronoStratigraphyDeleteStruktur) As JupiterUtilities2.BBoringProd20.boreholeChronoStratigraphyDeleteResponse
            Dim inValue As JupiterUtilities2.BBoringProd20.BoreholeEnvironmentChronoDeleteRequest = New JupiterUtilities2.BBoringProd20.BoreholeEnvironmentChronoDeleteRequest()
            inValue.boreHoleChronoDeleteStruktur = boreHoleChronoDeleteStruktur
            Dim retVal As JupiterUtilities2.BBoringProd20.BoreholeEnvironmentChronoDeleteResponse = CType(Me,JupiterUtilities2.BBoringProd20.BBoring).BoreholeEnvironmentChronoDelete(inValue)
            Return retVal.return
        End Function
        
        ''' <summary>
        ''' The reply type BoreholeEnvironmentClimateDeleteResponse has no 1, because its payload is
        ''' boreholeClimateStratigraphyDeleteResponse.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Function BBoringProd20_BBoring_BoreholeEnvironmentClimateDelete(ByVal request As JupiterUtilities2.BBoringProd20.BoreholeEnvironmentClimateDeleteRequest) As JupiterUtilities2.BBoringProd20.BoreholeEnvironmentClimateDeleteResponse Implements JupiterUtilities2.BBoringProd20.BBoring.BoreholeEnvironmentClimateDelete
            Return MyBase.Channel.BoreholeEnvironmentClimateDelete(request)
        End Function
        
        ''' <summary>
        ''' Deletes climate stratigraphy entries. The parameter, request field and payload type all
        ''' carry the name boreholeClimateStratigraphyDeleteStruktur.
        ''' </summary>
        Public Function BoreholeEnvironmentClimateDelete(ByVal boreholeClimateStratigraphyDeleteStruktur As JupiterUtilities2.BBoringProd20.boreholeClimateStratigraphyDeleteStruktur) As JupiterUtilities2.BBoringProd20.boreholeClimateStratigraphyDeleteResponse
            Dim inValue As JupiterUtilities2.BBoringProd20.BoreholeEnvironmentClimateDeleteRequest = New JupiterUtilities2.BBoringProd20.BoreholeEnvironmentClimateDeleteRequest()
            inValue.boreholeClimateStratigraphyDeleteStruktur = boreholeClimateStratigraphyDeleteStruktur
            Dim retVal As JupiterUtilities2.BBoringProd20.BoreholeEnvironmentClimateDeleteResponse = CType(Me,JupiterUtilities2.BBoringProd20.BBoring).BoreholeEnvironmentClimateDelete(inValue)
            Return retVal.return
        End Function
        
        ''' <summary>
        ''' The reply type BoreholeEnvironmentDepositDeleteResponse has no 1, because its payload is
        ''' boreholeDepositEnvironmentDeleteResponse.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Function BBoringProd20_BBoring_BoreholeEnvironmentDepositDelete(ByVal request As JupiterUtilities2.BBoringProd20.BoreholeEnvironmentDepositDeleteRequest) As JupiterUtilities2.BBoringProd20.BoreholeEnvironmentDepositDeleteResponse Implements JupiterUtilities2.BBoringProd20.BBoring.BoreholeEnvironmentDepositDelete
            Return MyBase.Channel.BoreholeEnvironmentDepositDelete(request)
        End Function
        
        ''' <summary>
        ''' Deletes deposit environment entries. The operation says EnvironmentDeposit while the
        ''' types say DepositEnvironment.
        ''' </summary>
        Public Function BoreholeEnvironmentDepositDelete(ByVal boreholeDepositEnvironmentDeleteStruktur As JupiterUtilities2.BBoringProd20.boreholeDepositEnvironmentDeleteStruktur) As JupiterUtilities2.BBoringProd20.boreholeDepositEnvironmentDeleteResponse
            Dim inValue As JupiterUtilities2.BBoringProd20.BoreholeEnvironmentDepositDeleteRequest = New JupiterUtilities2.BBoringProd20.BoreholeEnvironmentDepositDeleteRequest()
            inValue.boreholeDepositEnvironmentDeleteStruktur = boreholeDepositEnvironmentDeleteStruktur
            Dim retVal As JupiterUtilities2.BBoringProd20.BoreholeEnvironmentDepositDeleteResponse = CType(Me,JupiterUtilities2.BBoringProd20.BBoring).BoreholeEnvironmentDepositDelete(inValue)
            Return retVal.return
        End Function
        
        ''' <summary>
        ''' The reply type BoreholeConstructionIntakeDeleteResponse has no 1, because its payload is
        ''' boreholeIntakeDeleteResponse, which drops Construction.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Function BBoringProd20_BBoring_BoreholeConstructionIntakeDelete(ByVal request As JupiterUtilities2.BBoringProd20.BoreholeConstructionIntakeDeleteRequest) As JupiterUtilities2.BBoringProd20.BoreholeConstructionIntakeDeleteResponse Implements JupiterUtilities2.BBoringProd20.BBoring.BoreholeConstructionIntakeDelete
            Return MyBase.Channel.BoreholeConstructionIntakeDelete(request)
        End Function
        
        ''' <summary>
        ''' Deletes intake entries of a borehole's construction, using boreholeIntakeDeleteStruktur
        ''' for both the parameter and the request field.
        ''' </summary>
        Public Function BoreholeConstructionIntakeDelete(ByVal boreholeIntakeDeleteStruktur As JupiterUtilities2.BBoringProd20.boreholeIntakeDeleteStruktur) As JupiterUtilities2.BBoringProd20.boreholeIntakeDeleteResponse
            Dim inValue As JupiterUtilities2.BBoringProd20.BoreholeConstructionIntakeDeleteRequest = New JupiterUtilities2.BBoringProd20.BoreholeConstructionIntakeDeleteRequest()
            inValue.boreholeIntakeDeleteStruktur = boreholeIntakeDeleteStruktur
            Dim retVal As JupiterUtilities2.BBoringProd20.BoreholeConstructionIntakeDeleteResponse = CType(Me,JupiterUtilities2.BBoringProd20.BBoring).BoreholeConstructionIntakeDelete(inValue)
            Return retVal.return
        End Function
        
        ''' <summary>
        ''' Contract side of the screen delete, with no suffix on the reply type since its payload
        ''' is boreholeScreenDeleteResponse.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Function BBoringProd20_BBoring_BoreholeConstructionScreenDelete(ByVal request As JupiterUtilities2.BBoringProd20.BoreholeConstructionScreenDeleteRequest) As JupiterUtilities2.BBoringProd20.BoreholeConstructionScreenDeleteResponse Implements JupiterUtilities2.BBoringProd20.BBoring.BoreholeConstructionScreenDelete
            Return MyBase.Channel.BoreholeConstructionScreenDelete(request)
        End Function
        
        ''' <summary>
        ''' Deletes screen entries of a borehole's construction described by
        ''' boreholeScreenDeleteStruktur.
        ''' </summary>
        Public Function BoreholeConstructionScreenDelete(ByVal boreholeScreenDeleteStruktur As JupiterUtilities2.BBoringProd20.boreholeScreenDeleteStruktur) As JupiterUtilities2.BBoringProd20.boreholeScreenDeleteResponse
            Dim inValue As JupiterUtilities2.BBoringProd20.BoreholeConstructionScreenDeleteRequest = New JupiterUtilities2.BBoringProd20.BoreholeConstructionScreenDeleteRequest()
            inValue.boreholeScreenDeleteStruktur = boreholeScreenDeleteStruktur
            Dim retVal As JupiterUtilities2.BBoringProd20.BoreholeConstructionScreenDeleteResponse = CType(Me,JupiterUtilities2.BBoringProd20.BBoring).BoreholeConstructionScreenDelete(inValue)
            Return retVal.return
        End Function
        
        ''' <summary>
        ''' Contract side of the casing delete; the payload boreholeCasingDeleteResponse again drops
        ''' Construction.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Function BBoringProd20_BBoring_BoreholeConstructionCasingDelete(ByVal request As JupiterUtilities2.BBoringProd20.BoreholeConstructionCasingDeleteRequest) As JupiterUtilities2.BBoringProd20.BoreholeConstructionCasingDeleteResponse Implements JupiterUtilities2.BBoringProd20.BBoring.BoreholeConstructionCasingDelete
            Return MyBase.Channel.BoreholeConstructionCasingDelete(request)
        End Function
        
        ''' <summary>
        ''' Deletes casing entries described by boreholeCasingDeleteStruktur and returns
        ''' boreholeCasingDeleteResponse.
        ''' </summary>
        Public Function BoreholeConstructionCasingDelete(ByVal boreholeCasingDeleteStruktur As JupiterUtilities2.BBoringProd20.boreholeCasingDeleteStruktur) As JupiterUtilities2.BBoringProd20.boreholeCasingDeleteResponse
            Dim inValue As JupiterUtilities2.BBoringProd20.BoreholeConstructionCasingDeleteRequest = New JupiterUtilities2.BBoringProd20.BoreholeConstructionCasingDeleteRequest()
            inValue.boreholeCasingDeleteStruktur = boreholeCasingDeleteStruktur
            Dim retVal As JupiterUtilities2.BBoringProd20.BoreholeConstructionCasingDeleteResponse = CType(Me,JupiterUtilities2.BBoringProd20.BBoring).BoreholeConstructionCasingDelete(inValue)
            Return retVal.return
        End Function
        
        ''' <summary>
        ''' Contract side of the WatlevMP delete.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Function BBoringProd20_BBoring_BoreholeConstructionWatlevMPDelete(ByVal request As JupiterUtilities2.BBoringProd20.BoreholeConstructionWatlevMPDeleteRequest) As JupiterUtilities2.BBoringProd20.BoreholeConstructionWatlevMPDeleteResponse Implements JupiterUtilities2.BBoringProd20.BBoring.BoreholeConstructionWatlevMPDelete
            Return MyBase.Channel.BoreholeConstructionWatlevMPDelete(request)
        End Function
        
        ''' <summary>
        ''' Deletes WatlevMP entries of a borehole's construction. The return type is spelled
        ''' boreholeWatLevMPDeleteResponse with a capital L, while the struktur uses Watlev; Visual
        ''' Basic ignores the case difference.
        ''' </summary>
        Public Function BoreholeConstructionWatlevMPDelete(ByVal boreholeWatlevMPDeleteStruktur As JupiterUtilities2.BBoringProd20.boreholeWatlevMPDeleteStruktur) As JupiterUtilities2.BBoringProd20.boreholeWatLevMPDeleteResponse
            Dim inValue As JupiterUtilities2.BBoringProd20.BoreholeConstructionWatlevMPDeleteRequest = New JupiterUtilities2.BBoringProd20.BoreholeConstructionWatlevMPDeleteRequest()
            inValue.boreholeWatlevMPDeleteStruktur = boreholeWatlevMPDeleteStruktur
            Dim retVal As JupiterUtilities2.BBoringProd20.BoreholeConstructionWatlevMPDeleteResponse = CType(Me,JupiterUtilities2.BBoringProd20.BBoring).BoreholeConstructionWatlevMPDelete(inValue)
            Return retVal.return
        End Function
        
        ''' <summary>
        ''' Contract side of the grout delete.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Function BBoringProd20_BBoring_BoreholeConstructionGroutDelete(ByVal request As JupiterUtilities2.BBoringProd20.BoreholeConstructionGroutDeleteRequest) As JupiterUtilities2.BBoringProd20.BoreholeConstructionGroutDeleteResponse Implements JupiterUtilities2.BBoringProd20.BBoring.BoreholeConstructionGroutDelete
            Return MyBase.Channel.BoreholeConstructionGroutDelete(request)
        End Function
        
        ''' <summary>
        ''' Deletes grout entries described by boreholeGroutDeleteStruktur and returns
        ''' boreholeGroutDeleteResponse.
        ''' </summary>
        Public Function BoreholeConstructionGroutDelete(ByVal boreholeGroutDeleteStruktur As JupiterUtilities2.BBoringProd20.boreholeGroutDeleteStruktur) As JupiterUtilities2.BBoringProd20.boreholeGroutDeleteResponse
            Dim inValue As JupiterUtilities2.BBoringProd20.BoreholeConstructionGroutDeleteRequest = New JupiterUtilities2.BBoringProd20.BoreholeConstructionGroutDeleteRequest()
            inValue.boreholeGroutDeleteStruktur = boreholeGroutDeleteStruktur
            Dim retVal As JupiterUtilities2.BBoringProd20.BoreholeConstructionGroutDeleteResponse = CType(Me,JupiterUtilities2.BBoringProd20.BBoring).BoreholeConstructionGroutDelete(inValue)
            Return retVal.return
        End Function
        
        ''' <summary>
        ''' Contract side of the BorhDiam delete.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Function BBoringProd20_BBoring_BoreholeConstructionBorhDiamDelete(ByVal request As JupiterUtilities2.BBoringProd20.BoreholeConstructionBorhDiamDeleteRequest) As JupiterUtilities2.BBoringProd20.BoreholeConstructionBorhDiamDeleteResponse Implements JupiterUtilities2.BBoringProd20.BBoring.BoreholeConstructionBorhDiamDelete
            Return MyBase.Channel.BoreholeConstructionBorhDiamDelete(request)
        End Function
        
        ''' <summary>
        ''' Deletes BorhDiam entries of a borehole's construction described by
        ''' boreholeBorhDiamDeleteStruktur.
        ''' </summary>
        Public Function BoreholeConstructionBorhDiamDelete(ByVal boreholeBorhDiamDeleteStruktur As JupiterUtilities2.BBoringProd20.boreholeBorhDiamDeleteStruktur) As JupiterUtilities2.BBoringProd20.boreholeBorhDiamDeleteResponse
            Dim inValue As JupiterUtilities2.BBoringProd20.BoreholeConstructionBorhDiamDeleteRequest = New JupiterUtilities2.BBoringProd20.BoreholeConstructionBorhDiamDeleteRequest()
            inValue.boreholeBorhDiamDeleteStruktur = boreholeBorhDiamDeleteStruktur
            Dim retVal As JupiterUtilities2.BBoringProd20.BoreholeConstructionBorhDiamDeleteResponse = CType(Me,JupiterUtilities2.BBoringProd20.BBoring).BoreholeConstructionBorhDiamDelete(inValue)
            Return retVal.return
        End Function
        
        ''' <summary>
        ''' Contract side of the DrilMeth delete.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Function BBoringProd20_BBoring_BoreholeConstructionDrilMethDelete(ByVal request As JupiterUtilities2.BBoringProd20.BoreholeConstructionDrilMethDeleteRequest) As JupiterUtilities2.BBoringProd20.BoreholeConstructionDrilMethDeleteResponse Implements JupiterUtilities2.BBoringProd20.BBoring.BoreholeConstructionDrilMethDelete
            Return MyBase.Channel.BoreholeConstructionDrilMethDelete(request)
        End Function
        
        ''' <summary>
        ''' Deletes DrilMeth entries described by boreholeDrilMethDeleteStruktur and returns
        ''' boreholeDrilMethDeleteResponse.
        ''' </summary>
        Public Function BoreholeConstructionDrilMethDelete(ByVal boreholeDrilMethDeleteStruktur As JupiterUtilities2.BBoringProd20.boreholeDrilMethDeleteStruktur) As JupiterUtilities2.BBoringProd20.boreholeDrilMethDeleteResponse
            Dim inValue As JupiterUtilities2.BBoringProd20.BoreholeConstructionDrilMethDeleteRequest = New JupiterUtilities2.BBoringProd20.BoreholeConstructionDrilMethDeleteRequest()
            inValue.boreholeDrilMethDeleteStruktur = boreholeDrilMethDeleteStruktur
            Dim retVal As JupiterUtilities2.BBoringProd20.BoreholeConstructionDrilMethDeleteResponse = CType(Me,JupiterUtilities2.BBoringProd20.BBoring).BoreholeConstructionDrilMethDelete(inValue)
            Return retVal.return
        End Function
        
        ''' <summary>
        ''' Contract side of the GravPack delete, the last of the eight construction part deletes.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Function BBoringProd20_BBoring_BoreholeConstructionGravPackDelete(ByVal request As JupiterUtilities2.BBoringProd20.BoreholeConstructionGravPackDeleteRequest) As JupiterUtilities2.BBoringProd20.BoreholeConstructionGravPackDeleteResponse Implements JupiterUtilities2.BBoringProd20.BBoring.BoreholeConstructionGravPackDelete
            Return MyBase.Channel.BoreholeConstructionGravPackDelete(request)
        End Function
        
        ''' <summary>
        ''' Deletes GravPack entries described by boreholeGravPackDeleteStruktur and returns
        ''' boreholeGravPackDeleteResponse.
        ''' </summary>
        Public Function BoreholeConstructionGravPackDelete(ByVal boreholeGravPackDeleteStruktur As JupiterUtilities2.BBoringProd20.boreholeGravPackDeleteStruktur) As JupiterUtilities2.BBoringProd20.boreholeGravPackDeleteResponse
            Dim inValue As JupiterUtilities2.BBoringProd20.BoreholeConstructionGravPackDeleteRequest = New JupiterUtilities2.BBoringProd20.BoreholeConstructionGravPackDeleteRequest()
            inValue.boreholeGravPackDeleteStruktur = boreholeGravPackDeleteStruktur
            Dim retVal As JupiterUtilities2.BBoringProd20.BoreholeConstructionGravPackDeleteResponse = CType(Me,JupiterUtilities2.BBoringProd20.BBoring).BoreholeConstructionGravPackDelete(inValue)
            Return retVal.return
        End Function
        
        ''' <summary>
        ''' Contract side of BoreholeGeotechReportDelete.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Function BBoringProd20_BBoring_BoreholeGeotechReportDelete(ByVal request As JupiterUtilities2.BBoringProd20.BoreholeGeotechReportDeleteRequest) As JupiterUtilities2.BBoringProd20.BoreholeGeotechReportDeleteResponse1 Implements JupiterUtilities2.BBoringProd20.BBoring.BoreholeGeotechReportDelete
            Return MyBase.Channel.BoreholeGeotechReportDelete(request)
        End Function
        
        ''' <summary>
        ''' Deletes a borehole geotechnical report described by boreholeGeotechReportDeleteStruktur,
        ''' sent in the field deleteStruktur.
        ''' </summary>
        Public Function BoreholeGeotechReportDelete(ByVal deleteStruktur As JupiterUtilities2.BBoringProd20.boreholeGeotechReportDeleteStruktur) As JupiterUtilities2.BBoringProd20.boreholeGeotechReportDeleteResponse
            Dim inValue As JupiterUtilities2.BBoringProd20.BoreholeGeotechReportDeleteRequest = New JupiterUtilities2.BBoringProd20.BoreholeGeotechReportDeleteRequest()
            inValue.deleteStruktur = deleteStruktur
            Dim retVal As JupiterUtilities2.BBoringProd20.BoreholeGeotechReportDeleteResponse1 = CType(Me,JupiterUtilities2.BBoringProd20.BBoring).BoreholeGeotechReportDelete(inValue)
            Return retVal.return
        End Function
        
        ''' <summary>
        ''' Contract side of BoreholeGeotechReportList.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Function BBoringProd20_BBoring_BoreholeGeotechReportList(ByVal request As JupiterUtilities2.BBoringProd20.BoreholeGeotechReportListRequest) As JupiterUtilities2.BBoringProd20.BoreholeGeotechReportListResponse1 Implements JupiterUtilities2.BBoringProd20.BBoring.BoreholeGeotechReportList
            Return MyBase.Channel.BoreholeGeotechReportList(request)
        End Function
        
        ''' <summary>
        ''' Lists borehole geotechnical reports. The filter goes in the field listStruktur, a name
        ''' LocalityGeotechDocList uses as well, and the listing comes back as
        ''' boreholeGeotechReportListResponse.
        ''' </summary>
        Public Function BoreholeGeotechReportList(ByVal listStruktur As JupiterUtilities2.BBoringProd20.boreholeGeotechReportListStruktur) As JupiterUtilities2.BBoringProd20.boreholeGeotechReportListResponse
            Dim inValue As JupiterUtilities2.BBoringProd20.BoreholeGeotechReportListRequest = New JupiterUtilities2.BBoringProd20.BoreholeGeotechReportListRequest()
            inValue.listStruktur = listStruktur
            Dim retVal As JupiterUtilities2.BBoringProd20.BoreholeGeotechReportListResponse1 = CType(Me,JupiterUtilities2.BBoringProd20.BBoring).BoreholeGeotechReportList(inValue)
            Return retVal.return
        End Function
        
        ''' <summary>
        ''' Contract side of LocalityGeotechDocRead.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Function BBoringProd20_BBoring_LocalityGeotechDocRead(ByVal request As JupiterUtilities2.BBoringProd20.LocalityGeotechDocReadRequest) As JupiterUtilities2.BBoringProd20.LocalityGeotechDocReadResponse1 Implements JupiterUtilities2.BBoringProd20.BBoring.LocalityGeotechDocRead
            Return MyBase.Channel.LocalityGeotechDocRead(request)
        End Function
        
        ''' <summary>
        ''' Reads a locality geotechnical document selected by localityGeotechDocReadStruktur,
        ''' placed in the field readStruktur.
        ''' </summary>
        Public Function LocalityGeotechDocRead(ByVal readStruktur As JupiterUtilities2.BBoringProd20.localityGeotechDocReadStruktur) As JupiterUtilities2.BBoringProd20.localityGeotechDocReadResponse
            Dim inValue As JupiterUtilities2.BBoringProd20.LocalityGeotechDocReadRequest = New JupiterUtilities2.BBoringProd20.LocalityGeotechDocReadRequest()
            inValue.readStruktur = readStruktur
            Dim retVal As JupiterUtilities2.BBoringProd20.LocalityGeotechDocReadResponse1 = CType(Me,JupiterUtilities2.BBoringProd20.BBoring).LocalityGeotechDocRead(inValue)
            Return retVal.return
        End Function
        
        ''' <summary>
        ''' Contract side of LocalityGeotechDocList.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Function BBoringProd20_BBoring_LocalityGeotechDocList(ByVal request As JupiterUtilities2.BBoringProd20.LocalityGeotechDocListRequest) As JupiterUtilities2.BBoringProd20.LocalityGeotechDocListResponse1 Implements JupiterUtilities2.BBoringProd20.BBoring.LocalityGeotechDocList
            Return MyBase.Channel.LocalityGeotechDocList(request)
        End Function
        
        ''' <summary>
        ''' Lists locality geotechnical documents from the criteria in
        ''' localityGeotechDocListStruktur and returns localityGeotechDocListResponse.
        ''' </summary>
        Public Function LocalityGeotechDocList(ByVal listStruktur As JupiterUtilities2.BBoringProd20.localityGeotechDocListStruktur) As JupiterUtilities2.BBoringProd20.localityGeotechDocListResponse
            Dim inValue As JupiterUtilities2.BBoringProd20.LocalityGeotechDocListRequest = New JupiterUtilities2.BBoringProd20.LocalityGeotechDocListRequest()
            inValue.listStruktur = listStruktur
            Dim retVal As JupiterUtilities2.BBoringProd20.LocalityGeotechDocListResponse1 = CType(Me,JupiterUtilities2.BBoringProd20.BBoring).LocalityGeotechDocList(inValue)
            Return retVal.return
        End Function
        
        ''' <summary>
        ''' Contract side of LocalityGeotechDocCreate, completing create, read, update, delete and
        ''' list for these documents.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Function BBoringProd20_BBoring_LocalityGeotechDocCreate(ByVal request As JupiterUtilities2.BBoringProd20.LocalityGeotechDocCreateRequest) As JupiterUtilities2.BBoringProd20.LocalityGeotechDocCreateResponse1 Implements JupiterUtilities2.BBoringProd20.BBoring.LocalityGeotechDocCreate
            Return MyBase.Channel.LocalityGeotechDocCreate(request)
        End Function
        
        ''' <summary>
        ''' Creates a locality geotechnical document from localityGeotechDocCreateStruktur and
        ''' returns localityGeotechDocCreateResponse.
        ''' </summary>
        Public Function LocalityGeotechDocCreate(ByVal createStruktur As JupiterUtilities2.BBoringProd20.localityGeotechDocCreateStruktur) As JupiterUtilities2.BBoringProd20.localityGeotechDocCreateResponse
            Dim inValue As JupiterUtilities2.BBoringProd20.LocalityGeotechDocCreateRequest = New JupiterUtilities2.BBoringProd20.LocalityGeotechDocCreateRequest()
            inValue.createStruktur = createStruktur
            Dim retVal As JupiterUtilities2.BBoringProd20.LocalityGeotechDocCreateResponse1 = CType(Me,JupiterUtilities2.BBoringProd20.BBoring).LocalityGeotechDocCreate(inValue)
            Return retVal.return
        End Function
        
        ''' <summary>
        ''' The reply type SampleSupplRemarksDeleteResponse has no 1, because its payload is
        ''' supplRemarksDeleteResponse without Sample.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Function BBoringProd20_BBoring_SampleSupplRemarksDelete(ByVal request As JupiterUtilities2.BBoringProd20.SampleSupplRemarksDeleteRequest) As JupiterUtilities2.BBoringProd20.SampleSupplRemarksDeleteResponse Implements JupiterUtilities2.BBoringProd20.BBoring.SampleSupplRemarksDelete
            Return MyBase.Channel.SampleSupplRemarksDelete(request)
        End Function
        
        ''' <summary>
        ''' Deletes supplementary remarks of a sample described by supplRemarksDeleteStruktur and
        ''' returns supplRemarksDeleteResponse.
        ''' </summary>
        Public Function SampleSupplRemarksDelete(ByVal supplRemarksDeleteStruktur As JupiterUtilities2.BBoringProd20.supplRemarksDeleteStruktur) As JupiterUtilities2.BBoringProd20.supplRemarksDeleteResponse
            Dim inValue As JupiterUtilities2.BBoringProd20.SampleSupplRemarksDeleteRequest = New JupiterUtilities2.BBoringProd20.SampleSupplRemarksDeleteRequest()
            inValue.supplRemarksDeleteStruktur = supplRemarksDeleteStruktur
            Dim retVal As JupiterUtilities2.BBoringProd20.SampleSupplRemarksDeleteResponse = CType(Me,JupiterUtilities2.BBoringProd20.BBoring).SampleSupplRemarksDelete(inValue)
            Return retVal.return
        End Function
        
        ''' <summary>
        ''' Contract side of SampleApproval.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Function BBoringProd20_BBoring_SampleApproval(ByVal request As JupiterUtilities2.BBoringProd20.SampleApprovalRequest) As JupiterUtilities2.BBoringProd20.SampleApprovalResponse1 Implements JupiterUtilities2.BBoringProd20.BBoring.SampleApproval
            Return MyBase.Channel.SampleApproval(request)
        End Function
        
        ''' <summary>
        ''' Sends a sampleApprovalStruktur for a sample approval and returns the
        ''' sampleApprovalResponse from SampleApprovalResponse1.
        ''' </summary>
        Public Function SampleApproval(ByVal sampleApprovalStruktur As JupiterUtilities2.BBoringProd20.sampleApprovalStruktur) As JupiterUtilities2.BBoringProd20.sampleApprovalResponse
            Dim inValue As JupiterUtilities2.BBoringProd20.SampleApprovalRequest = New JupiterUtilities2.BBoringProd20.SampleApprovalRequest()
            inValue.sampleApprovalStruktur = sampleApprovalStruktur
            Dim retVal As JupiterUtilities2.BBoringProd20.SampleApprovalResponse1 = CType(Me,JupiterUtilities2.BBoringProd20.BBoring).SampleApproval(inValue)
            Return retVal.return
        End Function
        
        ''' <summary>
        ''' The reply type SampleQualityMarkResponse has no 1, because its payload is
        ''' sampleQualityMarkUpdateResponse.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Function BBoringProd20_BBoring_SampleQualityMark(ByVal request As JupiterUtilities2.BBoringProd20.SampleQualityMarkRequest) As JupiterUtilities2.BBoringProd20.SampleQualityMarkResponse Implements JupiterUtilities2.BBoringProd20.BBoring.SampleQualityMark
            Return MyBase.Channel.SampleQualityMark(request)
        End Function
        
        ''' <summary>
        ''' Sets a sample's quality mark. The operation name lacks the word Update, but its payload
        ''' types carry it as sampleQualityMarkUpdateStruktur and sampleQualityMarkUpdateResponse.
        ''' </summary>
        Public Function SampleQualityMark(ByVal sampleQualityMarkUpdateStruktur As JupiterUtilities2.BBoringProd20.sampleQualityMarkUpdateStruktur) As JupiterUtilities2.BBoringProd20.sampleQualityMarkUpdateResponse
            Dim inValue As JupiterUtilities2.BBoringProd20.SampleQualityMarkRequest = New JupiterUtilities2.BBoringProd20.SampleQualityMarkRequest()
            inValue.sampleQualityMarkUpdateStruktur = sampleQualityMarkUpdateStruktur
            Dim retVal As JupiterUtilities2.BBoringProd20.SampleQualityMarkResponse = CType(Me,JupiterUtilities2.BBoringProd20.BBoring).SampleQualityMark(inValue)
            Return retVal.return
        End Function
        
        ''' <summary>
        ''' Contract side of SampleFinished.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Function BBoringProd20_BBoring_SampleFinished(ByVal request As JupiterUtilities2.BBoringProd20.SampleFinishedRequest) As JupiterUtilities2.BBoringProd20.SampleFinishedResponse1 Implements JupiterUtilities2.BBoringProd20.BBoring.SampleFinished
            Return MyBase.Channel.SampleFinished(request)
        End Function
        
        ''' <summary>
        ''' Sends a sampleFinishedStruktur for a sample and returns sampleFinishedResponse.
        ''' </summary>
        Public Function SampleFinished(ByVal sampleFinishedStruktur As JupiterUtilities2.BBoringProd20.sampleFinishedStruktur) As JupiterUtilities2.BBoringProd20.sampleFinishedResponse
            Dim inValue As JupiterUtilities2.BBoringProd20.SampleFinishedRequest = New JupiterUtilities2.BBoringProd20.SampleFinishedRequest()
            inValue.sampleFinishedStruktur = sampleFinishedStruktur
            Dim retVal As JupiterUtilities2.BBoringProd20.SampleFinishedResponse1 = CType(Me,JupiterUtilities2.BBoringProd20.BBoring).SampleFinished(inValue)
            Return retVal.return
        End Function
        
        ''' <summary>
        ''' Contract side of ProjectPhaseCreate, which sits here apart from the other project phase
        ''' operations near the top.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Function BBoringProd20_BBoring_ProjectPhaseCreate(ByVal request As JupiterUtilities2.BBoringProd20.ProjectPhaseCreateRequest) As JupiterUtilities2.BBoringProd20.ProjectPhaseCreateResponse1 Implements JupiterUtilities2.BBoringProd20.BBoring.ProjectPhaseCreate
            Return MyBase.Channel.ProjectPhaseCreate(request)
        End Function
        
        ''' <summary>
        ''' Creates a project phase from projectPhaseCreateStruktur through the field createStruktur
        ''' and returns projectPhaseCreateResponse.
        ''' </summary>
        Public Function ProjectPhaseCreate(ByVal createStruktur As JupiterUtilities2.BBoringProd20.projectPhaseCreateStruktur) As JupiterUtilities2.BBoringProd20.projectPhaseCreateResponse
            Dim inValue As JupiterUtilities2.BBoringProd20.ProjectPhaseCreateRequest = New JupiterUtilities2.BBoringProd20.ProjectPhaseCreateRequest()
            inValue.createStruktur = createStruktur
            Dim retVal As JupiterUtilities2.BBoringProd20.ProjectPhaseCreateResponse1 = CType(Me,JupiterUtilities2.BBoringProd20.BBoring).ProjectPhaseCreate(inValue)
            Return retVal.return
        End Function
        
        ''' <summary>
        ''' Contract side of SampleSiteCreate, placed apart from the other sample site operations.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Function BBoringProd20_BBoring_SampleSiteCreate(ByVal request As JupiterUtilities2.BBoringProd20.SampleSiteCreateRequest) As JupiterUtilities2.BBoringProd20.SampleSiteCreateResponse1 Implements JupiterUtilities2.BBoringProd20.BBoring.SampleSiteCreate
            Return MyBase.Channel.SampleSiteCreate(request)
        End Function
        
        ''' <summary>
        ''' Creates a sample site from sampleSiteCreateStruktur and returns
        ''' sampleSiteCreateResponse.
        ''' </summary>
        Public Function SampleSiteCreate(ByVal sampleSiteCreateStruktur As JupiterUtilities2.BBoringProd20.sampleSiteCreateStruktur) As JupiterUtilities2.BBoringProd20.sampleSiteCreateResponse
            Dim inValue As JupiterUtilities2.BBoringProd20.SampleSiteCreateRequest = New JupiterUtilities2.BBoringProd20.SampleSiteCreateRequest()
            inValue.sampleSiteCreateStruktur = sampleSiteCreateStruktur
            Dim retVal As JupiterUtilities2.BBoringProd20.SampleSiteCreateResponse1 = CType(Me,JupiterUtilities2.BBoringProd20.BBoring).SampleSiteCreate(inValue)
            Return retVal.return
        End Function
        
        ''' <summary>
        ''' DeactivateResults has no prefixed name. This implementation and the public wrapper below
        ''' share the name and are separated only by their parameter lists, one request object
        ''' against four separate arguments. Its reply message is DeactivateResultsResponse, and its
        ''' body is read from AnalysisStructure rather than from a return field.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Function DeactivateResults(ByVal request As JupiterUtilities2.BBoringProd20.DeactivateResultsRequest) As JupiterUtilities2.BBoringProd20.DeactivateResultsResponse Implements JupiterUtilities2.BBoringProd20.BBoring.DeactivateResults
            ' Forwards the DeactivateResultsRequest unchanged; all four fields set by the wrapper
            ' travel in this single message.
            Return MyBase.Channel.DeactivateResults(request)
        End Function
        
        ''' <summary>
        ''' Unlike the single-struktur wrappers, this one takes the request's fields as separate
        ''' arguments and returns the AnalysisStructureType array from the reply. For example,
        ''' DeactivateResults(s, t, {"A1"}, Nothing) sends s and t as text, a one-item identifier
        ''' array and an empty result identifier field.
        ''' </summary>
        Public Function DeactivateResults(ByVal SystemText As String, ByVal AnalysisTypeText As String, ByVal AnalysisIdentifier() As String, ByVal AnalysisResultIdentifier() As String) As JupiterUtilities2.BBoringProd20.AnalysisStructureType()
            Dim inValue As JupiterUtilities2.BBoringProd20.DeactivateResultsRequest = New JupiterUtilities2.BBoringProd20.DeactivateResultsRequest()
            ' SystemText and AnalysisTypeText are copied as given; empty or Nothing strings are
            ' not replaced or rejected here.
            inValue.SystemText = SystemText
            inValue.AnalysisTypeText = AnalysisTypeText
            ' The arrays are assigned by reference, so the request points at the caller's own
            ' arrays, and changing them before the call returns changes what is sent.
            inValue.AnalysisIdentifier = AnalysisIdentifier
            inValue.AnalysisResultIdentifier = AnalysisResultIdentifier
            ' The same interface cast as elsewhere selects the DeactivateResults overload taking a
            ' DeactivateResultsRequest.
            Dim retVal As JupiterUtilities2.BBoringProd20.DeactivateResultsResponse = CType(Me,JupiterUtilities2.BBoringProd20.BBoring).DeactivateResults(inValue)
            ' Returns whatever array the reply holds in AnalysisStructure, and Nothing when that
            ' field is empty. The response message object itself is not kept.
            Return retVal.AnalysisStructure
        End Function
        
        ''' <summary>
        ''' Contract side of AnalysisProcessingUpdate.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Function BBoringProd20_BBoring_AnalysisProcessingUpdate(ByVal request As JupiterUtilities2.BBoringProd20.AnalysisProcessingUpdateRequest) As JupiterUtilities2.BBoringProd20.AnalysisProcessingUpdateResponse1 Implements JupiterUtilities2.BBoringProd20.BBoring.AnalysisProcessingUpdate
            Return MyBase.Channel.AnalysisProcessingUpdate(request)
        End Function
        
        ''' <summary>
        ''' Sends an analysisProcessingUpdateStruktur and returns analysisProcessingUpdateResponse
        ''' from AnalysisProcessingUpdateResponse1.
        ''' </summary>
        Public Function AnalysisProcessingUpdate(ByVal analysisProcessingUpdateStruktur As JupiterUtilities2.BBoringProd20.analysisProcessingUpdateStruktur) As JupiterUtilities2.BBoringProd20.analysisProcessingUpdateResponse
            Dim inValue As JupiterUtilities2.BBoringProd20.AnalysisProcessingUpdateRequest = New JupiterUtilities2.BBoringProd20.AnalysisProcessingUpdateRequest()
            inValue.analysisProcessingUpdateStruktur = analysisProcessingUpdateStruktur
            Dim retVal As JupiterUtilities2.BBoringProd20.AnalysisProcessingUpdateResponse1 = CType(Me,JupiterUtilities2.BBoringProd20.BBoring).AnalysisProcessingUpdate(inValue)
            Return retVal.return
        End Function
        
        ''' <summary>
        ''' Contract side of BoreholeGeotechReportRead.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Function BBoringProd20_BBoring_BoreholeGeotechReportRead(ByVal request As JupiterUtilities2.BBoringProd20.BoreholeGeotechReportReadRequest) As JupiterUtilities2.BBoringProd20.BoreholeGeotechReportReadResponse1 Implements JupiterUtilities2.BBoringProd20.BBoring.BoreholeGeotechReportRead
            Return MyBase.Channel.BoreholeGeotechReportRead(request)
        End Function
        
        ''' <summary>
        ''' Reads a borehole geotechnical report selected by boreholeGeotechReportReadStruktur and
        ''' returns boreholeGeotechReportReadResponse.
        ''' </summary>
        Public Function BoreholeGeotechReportRead(ByVal readStruktur As JupiterUtilities2.BBoringProd20.boreholeGeotechReportReadStruktur) As JupiterUtilities2.BBoringProd20.boreholeGeotechReportReadResponse
            Dim inValue As JupiterUtilities2.BBoringProd20.BoreholeGeotechReportReadRequest = New JupiterUtilities2.BBoringProd20.BoreholeGeotechReportReadRequest()
            inValue.readStruktur = readStruktur
            Dim retVal As JupiterUtilities2.BBoringProd20.BoreholeGeotechReportReadResponse1 = CType(Me,JupiterUtilities2.BBoringProd20.BBoring).BoreholeGeotechReportRead(inValue)
            Return retVal.return
        End Function
        
        ''' <summary>
        ''' Contract side of BoreholeGeotechReportCreate.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Function BBoringProd20_BBoring_BoreholeGeotechReportCreate(ByVal request As JupiterUtilities2.BBoringProd20.BoreholeGeotechReportCreateRequest) As JupiterUtilities2.BBoringProd20.BoreholeGeotechReportCreateResponse1 Implements JupiterUtilities2.BBoringProd20.BBoring.BoreholeGeotechReportCreate
            Return MyBase.Channel.BoreholeGeotechReportCreate(request)
        End Function
        
        ''' <summary>
        ''' Creates a borehole geotechnical report from boreholeGeotechReportCreateStruktur and
        ''' returns boreholeGeotechReportCreateResponse.
        ''' </summary>
        Public Function BoreholeGeotechReportCreate(ByVal createStruktur As JupiterUtilities2.BBoringProd20.boreholeGeotechReportCreateStruktur) As JupiterUtilities2.BBoringProd20.boreholeGeotechReportCreateResponse
            Dim inValue As JupiterUtilities2.BBoringProd20.BoreholeGeotechReportCreateRequest = New JupiterUtilities2.BBoringProd20.BoreholeGeotechReportCreateRequest()
            inValue.createStruktur = createStruktur
            Dim retVal As JupiterUtilities2.BBoringProd20.BoreholeGeotechReportCreateResponse1 = CType(Me,JupiterUtilities2.BBoringProd20.BBoring).BoreholeGeotechReportCreate(inValue)
            Return retVal.return
        End Function
        
        ''' <summary>
        ''' Contract side of BoreholeGeotechReportUpdate.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Function BBoringProd20_BBoring_BoreholeGeotechReportUpdate(ByVal request As JupiterUtilities2.BBoringProd20.BoreholeGeotechReportUpdateRequest) As JupiterUtilities2.BBoringProd20.BoreholeGeotechReportUpdateResponse1 Implements JupiterUtilities2.BBoringProd20.BBoring.BoreholeGeotechReportUpdate
            Return MyBase.Channel.BoreholeGeotechReportUpdate(request)
        End Function
        
        ''' <summary>
        ''' Updates a borehole geotechnical report from boreholeGeotechReportUpdateStruktur, sent in
        ''' the field updateStruktur.
        ''' </summary>
        Public Function BoreholeGeotechReportUpdate(ByVal updateStruktur As JupiterUtilities2.BBoringProd20.boreholeGeotechReportUpdateStruktur) As JupiterUtilities2.BBoringProd20.boreholeGeotechReportUpdateResponse
            Dim inValue As JupiterUtilities2.BBoringProd20.BoreholeGeotechReportUpdateRequest = New JupiterUtilities2.BBoringProd20.BoreholeGeotechReportUpdateRequest()
            inValue.updateStruktur = updateStruktur
            Dim retVal As JupiterUtilities2.BBoringProd20.BoreholeGeotechReportUpdateResponse1 = CType(Me,JupiterUtilities2.BBoringProd20.BBoring).BoreholeGeotechReportUpdate(inValue)
            Return retVal.return
        End Function
        
        ''' <summary>
        ''' SaveResults is also implemented under its plain name, overloaded with the Sub below by
        ''' parameter list. It returns the full SaveResultsResponse message.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Function SaveResults(ByVal request As JupiterUtilities2.BBoringProd20.SaveResultsRequest) As JupiterUtilities2.BBoringProd20.SaveResultsResponse Implements JupiterUtilities2.BBoringProd20.BBoring.SaveResults
            Return MyBase.Channel.SaveResults(request)
        End Function
        
        ''' <summary>
        ''' Sends analysis results and gives the reply back through the ByRef AnalysisStructure
        ''' argument instead of a return value, so the caller's array variable works as both input
        ''' and output.
        ''' </summary>
        Public Sub SaveResults(ByVal SystemText As String, ByVal AnalysisTypeText As String, ByRef AnalysisStructure() As JupiterUtilities2.BBoringProd20.AnalysisStructureType)
            Dim inValue As JupiterUtilities2.BBoringProd20.SaveResultsRequest = New JupiterUtilities2.BBoringProd20.SaveResultsRequest()
            inValue.SystemText = SystemText
            inValue.AnalysisTypeText = AnalysisTypeText
            ' The caller's array reference goes into the request unchanged, so the items sent are
            ' the caller's own objects.
            inValue.AnalysisStructure = AnalysisStructure
            ' The reply is held only long enough to copy its AnalysisStructure back to the caller.
            Dim retVal As JupiterUtilities2.BBoringProd20.SaveResultsResponse = CType(Me,JupiterUtilities2.BBoringProd20.BBoring).SaveResults(inValue)
            ' Overwrites the caller's variable with the array from the reply. For example, if a
            ' caller passes arr holding three items, arr refers afterwards to the reply's array,
            ' or to Nothing if the reply's field is empty, and the original array survives only
            ' through other references to it.
            AnalysisStructure = retVal.AnalysisStructure
        End Sub
        
        ''' <summary>
        ''' FindResults is implemented under its plain name, overloaded with the fifteen-argument
        ''' wrapper below. Its reply message is FindResultsResponse.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Function FindResults(ByVal request As JupiterUtilities2.BBoringProd20.FindResultsRequest) As JupiterUtilities2.BBoringProd20.FindResultsResponse Implements JupiterUtilities2.BBoringProd20.BBoring.FindResults
            Return MyBase.Channel.FindResults(request)
        End Function
        
        ''' <summary>
        ''' Builds a FindResultsRequest from fifteen separate search arguments and returns the
        ''' AnalysisStructureType array found in the reply. Every argument is copied to the request
        ''' field of the same name, with no defaults or checks applied here.
        ''' </summary>
        Public Function FindResults(ByVal SystemText As String, ByVal AnalysisTypeText As String, ByVal AnalysisIdentifier() As String, ByVal ReportReference() As String, ByVal PointSourceReference() As String, ByVal Sc1079AnalysisSiteCode() As String, ByVal StartDateTime() As Date, ByVal FromDate As Date, ByVal ToDate As Date, ByVal IncludeOnlyAnalysisIndicator As Boolean, ByVal FindOrderedByStructure As JupiterUtilities2.BBoringProd20.FindExecutorStructureType, ByVal FindExecutedByStructure As JupiterUtilities2.BBoringProd20.FindExecutorStructureType, ByVal FindAnalysisResponsibleStructure As JupiterUtilities2.BBoringProd20.FindExecutorStructureType, ByVal FindSampleStructure() As String, ByVal FindAnalysisResultStructure As JupiterUtilities2.BBoringProd20.FindAnalysisResultStructureType) As JupiterUtilities2.BBoringProd20.AnalysisStructureType()
            Dim inValue As JupiterUtilities2.BBoringProd20.FindResultsRequest = New JupiterUtilities2.BBoringProd20.FindResultsRequest()
            inValue.SystemText = SystemText
            inValue.AnalysisTypeText = AnalysisTypeText
            ' The four String arrays are assigned by reference, and a Nothing array is placed in
            ' the request as Nothing.
            inValue.AnalysisIdentifier = AnalysisIdentifier
            inValue.ReportReference = ReportReference
            inValue.PointSourceReference = PointSourceReference
            inValue.Sc1079AnalysisSiteCode = Sc1079AnalysisSiteCode
            ' StartDateTime is a Date array and keeps its reference semantics like the String
            ' arrays.
            inValue.StartDateTime = StartDateTime
            ' FromDate and ToDate are value types, so the request always receives a date. A caller
            ' passing Nothing gets Date's default, midnight on 1 January of year 1, and not an
            ' absent value.
            inValue.FromDate = FromDate
            inValue.ToDate = ToDate
            ' IncludeOnlyAnalysisIndicator is a Boolean, so it is always sent as True or False,
            ' with False when the caller passes Nothing.
            inValue.IncludeOnlyAnalysisIndicator = IncludeOnlyAnalysisIndicator
            ' The ordered-by, executed-by and analysis-responsible filters share the type
            ' FindExecutorStructureType, so passing them in the wrong positions still compiles and
            ' quietly searches on the wrong role.
            inValue.FindOrderedByStructure = FindOrderedByStructure
            inValue.FindExecutedByStructure = FindExecutedByStructure
            inValue.FindAnalysisResponsibleStructure = FindAnalysisResponsibleStructure
            ' FindSampleStructure is a String array despite its name, unlike the
            ' FindAnalysisResultStructure object set next.
            inValue.FindSampleStructure = FindSampleStructure
            inValue.FindAnalysisResultStructure = FindAnalysisResultStructure
            ' The cast picks the FindResults overload taking the request object, not this wrapper.
            Dim retVal As JupiterUtilities2.BBoringProd20.FindResultsResponse = CType(Me,JupiterUtilities2.BBoringProd20.BBoring).FindResults(inValue)
            ' Returns the reply's AnalysisStructure array as it arrives, which may be Nothing when
            ' the reply carries no array.
            Return retVal.AnalysisStructure
        End Function
        
        ''' <summary>
        ''' Contract side of SampleAnalysisReportDelete.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Function BBoringProd20_BBoring_SampleAnalysisReportDelete(ByVal request As JupiterUtilities2.BBoringProd20.SampleAnalysisReportDeleteRequest) As JupiterUtilities2.BBoringProd20.SampleAnalysisReportDeleteResponse1 Implements JupiterUtilities2.BBoringProd20.BBoring.SampleAnalysisReportDelete
            Return MyBase.Channel.SampleAnalysisReportDelete(request)
        End Function
        
        ''' <summary>
        ''' Deletes a sample's analysis report. The only input is a sampleIdentifierStruktur, not a
        ''' delete-specific struktur, and the answer is sampleAnalysisReportDeleteResponse.
        ''' </summary>
        Public Function SampleAnalysisReportDelete(ByVal sampleIdentifierStruktur As JupiterUtilities2.BBoringProd20.sampleIdentifierStruktur) As JupiterUtilities2.BBoringProd20.sampleAnalysisReportDeleteResponse
            Dim inValue As JupiterUtilities2.BBoringProd20.SampleAnalysisReportDeleteRequest = New JupiterUtilities2.BBoringProd20.SampleAnalysisReportDeleteRequest()
            inValue.sampleIdentifierStruktur = sampleIdentifierStruktur
            Dim retVal As JupiterUtilities2.BBoringProd20.SampleAnalysisReportDeleteResponse1 = CType(Me,JupiterUtilities2.BBoringProd20.BBoring).SampleAnalysisReportDelete(inValue)
            Return retVal.return
        End Function
        
        ''' <summary>
        ''' Contract side of SampleRejectRequestCreate, whose request message class is named
        ''' SampleRejectRequestCreateRequest because the operation name already contains Request.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Function BBoringProd20_BBoring_SampleRejectRequestCreate(ByVal request As JupiterUtilities2.BBoringProd20.SampleRejectRequestCreateRequest) As JupiterUtilities2.BBoringProd20.SampleRejectRequestCreateResponse1 Implements JupiterUtilities2.BBoringProd20.BBoring.SampleRejectRequestCreate
            Return MyBase.Channel.SampleRejectRequestCreate(request)
        End Function
        
        ''' <summary>
        ''' Creates a sample reject request from sampleRejectRequestStruktur and returns
        ''' sampleRejectRequestCreateResponse.
        ''' </summary>
        Public Function SampleRejectRequestCreate(ByVal sampleRejectRequestStruktur As JupiterUtilities2.BBoringProd20.sampleRejectRequestStruktur) As JupiterUtilities2.BBoringProd20.sampleRejectRequestCreateResponse
            Dim inValue As JupiterUtilities2.BBoringProd20.SampleRejectRequestCreateRequest = New JupiterUtilities2.BBoringProd20.SampleRejectRequestCreateRequest()
            inValue.sampleRejectRequestStruktur = sampleRejectRequestStruktur
            Dim retVal As JupiterUtilities2.BBoringProd20.SampleRejectRequestCreateResponse1 = CType(Me,JupiterUtilities2.BBoringProd20.BBoring).SampleRejectRequestCreate(inValue)
            Return retVal.return
        End Function
        
        ''' <summary>
        ''' Contract side of SampleRejectRequestRead.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Function BBoringProd20_BBoring_SampleRejectRequestRead(ByVal request As JupiterUtilities2.BBoringProd20.SampleRejectRequestReadRequest) As JupiterUtilities2.BBoringProd20.SampleRejectRequestReadResponse1 Implements JupiterUtilities2.BBoringProd20.BBoring.SampleRejectRequestRead
            Return MyBase.Channel.SampleRejectRequestRead(request)
        End Function
        
        ''' <summary>
        ''' Reads sample reject requests selected by sampleRejectRequestReadStruktur and returns
        ''' sampleRejectRequestReadResponse.
        ''' </summary>
        Public Function SampleRejectRequestRead(ByVal sampleRejectRequestReadStruktur As JupiterUtilities2.BBoringProd20.sampleRejectRequestReadStruktur) As JupiterUtilities2.BBoringProd20.sampleRejectRequestReadResponse
            Dim inValue As JupiterUtilities2.BBoringProd20.SampleRejectRequestReadRequest = New JupiterUtilities2.BBoringProd20.SampleRejectRequestReadRequest()
            inValue.sampleRejectRequestReadStruktur = sampleRejectRequestReadStruktur
            Dim retVal As JupiterUtilities2.BBoringProd20.SampleRejectRequestReadResponse1 = CType(Me,JupiterUtilities2.BBoringProd20.BBoring).SampleRejectRequestRead(inValue)
            Return retVal.return
        End Function
        
        ''' <summary>
        ''' Contract side of BoreholeBoreDocCreate.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Function BBoringProd20_BBoring_BoreholeBoreDocCreate(ByVal request As JupiterUtilities2.BBoringProd20.BoreholeBoreDocCreateRequest) As JupiterUtilities2.BBoringProd20.BoreholeBoreDocCreateResponse1 Implements JupiterUtilities2.BBoringProd20.BBoring.BoreholeBoreDocCreate
            Return MyBase.Channel.BoreholeBoreDocCreate(request)
        End Function
        
        ''' <summary>
        ''' Creates borehole documents in one call from an array of boreholeBoreDocStruktur, so
        ''' several documents travel in a single request. The array reference is passed on as is,
        ''' and an empty array or Nothing is sent without a check.
        ''' </summary>
        Public Function BoreholeBoreDocCreate(ByVal boreholeBoreDocCreateStruktur() As JupiterUtilities2.BBoringProd20.boreholeBoreDocStruktur) As JupiterUtilities2.BBoringProd20.boreholeBoreDocCreateResponse
            Dim inValue As JupiterUtilities2.BBoringProd20.BoreholeBoreDocCreateRequest = New JupiterUtilities2.BBoringProd20.BoreholeBoreDocCreateRequest()
            inValue.boreholeBoreDocCreateStruktur = boreholeBoreDocCreateStruktur
            Dim retVal As JupiterUtilities2.BBoringProd20.BoreholeBoreDocCreateResponse1 = CType(Me,JupiterUtilities2.BBoringProd20.BBoring).BoreholeBoreDocCreate(inValue)
            Return retVal.return
        End Function
        
        ''' <summary>
        ''' Contract side of BoreholeBoreDocDelete.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Function BBoringProd20_BBoring_BoreholeBoreDocDelete(ByVal request As JupiterUtilities2.BBoringProd20.BoreholeBoreDocDeleteRequest) As JupiterUtilities2.BBoringProd20.BoreholeBoreDocDeleteResponse1 Implements JupiterUtilities2.BBoringProd20.BBoring.BoreholeBoreDocDelete
            Return MyBase.Channel.BoreholeBoreDocDelete(request)
        End Function
        
        ''' <summary>
        ''' Deletes borehole documents by plain Integer values in an array rather than by a
        ''' struktur. For example, {12, 15} sends two numbers in boreholeBoreDocDeleteStruktur
        ''' within one request.
        ''' </summary>
        Public Function BoreholeBoreDocDelete(ByVal boreholeBoreDocDeleteStruktur() As Integer) As JupiterUtilities2.BBoringProd20.boreholeBoreDocDeleteResponse
            Dim inValue As JupiterUtilities2.BBoringProd20.BoreholeBoreDocDeleteRequest = New JupiterUtilities2.BBoringProd20.BoreholeBoreDocDeleteRequest()
            inValue.boreholeBoreDocDeleteStruktur = boreholeBoreDocDeleteStruktur
            Dim retVal As JupiterUtilities2.BBoringProd20.BoreholeBoreDocDeleteResponse1 = CType(Me,JupiterUtilities2.BBoringProd20.BBoring).BoreholeBoreDocDelete(inValue)
            Return retVal.return
        End Function
        
        ''' <summary>
        ''' The reply type BoreholeGeologyLithSampDeleteResponse has no 1, because its payload is
        ''' boreholeLithSampDeleteResponse.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Function BBoringProd20_BBoring_BoreholeGeologyLithSampDelete(ByVal request As JupiterUtilities2.BBoringProd20.BoreholeGeologyLithSampDeleteRequest) As JupiterUtilities2.BBoringProd20.BoreholeGeologyLithSampDeleteResponse Implements JupiterUtilities2.BBoringProd20.BBoring.BoreholeGeologyLithSampDelete
            Return MyBase.Channel.BoreholeGeologyLithSampDelete(request)
        End Function
        
        ''' <summary>
        ''' Deletes lithology sample entries of a borehole's geology described by
        ''' boreholeLithSampDeleteStruktur.
        ''' </summary>
        Public Function BoreholeGeologyLithSampDelete(ByVal boreholeLithSampDeleteStruktur As JupiterUtilities2.BBoringProd20.boreholeLithSampDeleteStruktur) As JupiterUtilities2.BBoringProd20.boreholeLithSampDeleteResponse
            Dim inValue As JupiterUtilities2.BBoringProd20.BoreholeGeologyLithSampDeleteRequest = New JupiterUtilities2.BBoringProd20.BoreholeGeologyLithSampDeleteRequest()
            inValue.boreholeLithSampDeleteStruktur = boreholeLithSampDeleteStruktur
            Dim retVal As JupiterUtilities2.BBoringProd20.BoreholeGeologyLithSampDeleteResponse = CType(Me,JupiterUtilities2.BBoringProd20.BBoring).BoreholeGeologyLithSampDelete(inValue)
            Return retVal.return
        End Function
        
        ''' <summary>
        ''' Contract side of the minerals delete; its payload boreholeMineralsDeleteResponse drops
        ''' Geology, so no suffix is needed.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Function BBoringProd20_BBoring_BoreholeGeologyMineralsDelete(ByVal request As JupiterUtilities2.BBoringProd20.BoreholeGeologyMineralsDeleteRequest) As JupiterUtilities2.BBoringProd20.BoreholeGeologyMineralsDeleteResponse Implements JupiterUtilities2.BBoringProd20.BBoring.BoreholeGeologyMineralsDelete
            Return MyBase.Channel.BoreholeGeologyMineralsDelete(request)
        End Function
        
        ''' <summary>
        ''' Deletes mineral entries of a borehole's geology described by
        ''' boreholeMineralsDeleteStruktur.
        ''' </summary>
        Public Function BoreholeGeologyMineralsDelete(ByVal boreholeMineralsDeleteStruktur As JupiterUtilities2.BBoringProd20.boreholeMineralsDeleteStruktur) As JupiterUtilities2.BBoringProd20.boreholeMineralsDeleteResponse
            Dim inValue As JupiterUtilities2.BBoringProd20.BoreholeGeologyMineralsDeleteRequest = New JupiterUtilities2.BBoringProd20.BoreholeGeologyMineralsDeleteRequest()
            inValue.boreholeMineralsDeleteStruktur = boreholeMineralsDeleteStruktur
            Dim retVal As JupiterUtilities2.BBoringProd20.BoreholeGeologyMineralsDeleteResponse = CType(Me,JupiterUtilities2.BBoringProd20.BBoring).BoreholeGeologyMineralsDelete(inValue)
            Return retVal.return
        End Function
        
        ''' <summary>
        ''' Contract side of the minor components delete.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Function BBoringProd20_BBoring_BoreholeGeologyMinorCompsDelete(ByVal request As JupiterUtilities2.BBoringProd20.BoreholeGeologyMinorCompsDeleteRequest) As JupiterUtilities2.BBoringProd20.BoreholeGeologyMinorCompsDeleteResponse Implements JupiterUtilities2.BBoringProd20.BBoring.BoreholeGeologyMinorCompsDelete
            Return MyBase.Channel.BoreholeGeologyMinorCompsDelete(request)
        End Function
        
        ''' <summary>
        ''' Deletes minor component entries of a borehole's geology. The parameter and request field
        ''' are named boreholeMinorCompsDelete without the word Struktur, while their type is
        ''' boreholeMinorCompsDeleteStruktur.
        ''' </summary>
        Public Function BoreholeGeologyMinorCompsDelete(ByVal boreholeMinorCompsDelete As JupiterUtilities2.BBoringProd20.boreholeMinorCompsDeleteStruktur) As JupiterUtilities2.BBoringProd20.boreholeMinorCompsDeleteResponse
            Dim inValue As JupiterUtilities2.BBoringProd20.BoreholeGeologyMinorCompsDeleteRequest = New JupiterUtilities2.BBoringProd20.BoreholeGeologyMinorCompsDeleteRequest()
            inValue.boreholeMinorCompsDelete = boreholeMinorCompsDelete
            Dim retVal As JupiterUtilities2.BBoringProd20.BoreholeGeologyMinorCompsDeleteResponse = CType(Me,JupiterUtilities2.BBoringProd20.BBoring).BoreholeGeologyMinorCompsDelete(inValue)
            Return retVal.return
        End Function
        
        ''' <summary>
        ''' Contract side of the analyses delete, the last geology part delete and the last
        ''' operation of the contract implemented here.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Function BBoringProd20_BBoring_BoreholeGeologyAnalysesDelete(ByVal request As JupiterUtilities2.BBoringProd20.BoreholeGeologyAnalysesDeleteRequest) As JupiterUtilities2.BBoringProd20.BoreholeGeologyAnalysesDeleteResponse Implements JupiterUtilities2.BBoringProd20.BBoring.BoreholeGeologyAnalysesDelete
            Return MyBase.Channel.BoreholeGeologyAnalysesDelete(request)
        End Function
        
        ''' <summary>
        ''' Deletes analysis entries of a borehole's geology. The parameter and request field are
        ''' named boreholeGeologyAnalysesDeleteStruktur, but their type is the shorter
        ''' boreholeAnalysesDeleteStruktur, and the reply payload is boreholeAnalysesDeleteResponse.
        ''' </summary>
        Public Function BoreholeGeologyAnalysesDelete(ByVal boreholeGeologyAnalysesDeleteStruktur As JupiterUtilities2.BBoringProd20.boreholeAnalysesDeleteStruktur) As JupiterUtilities2.BBoringProd20.boreholeAnalysesDeleteResponse
            Dim inValue As JupiterUtilities2.BBoringProd20.BoreholeGeologyAnalysesDeleteRequest = New JupiterUtilities2.BBoringProd20.BoreholeGeologyAnalysesDeleteRequest()
            inValue.boreholeGeologyAnalysesDeleteStruktur = boreholeGeologyAnalysesDeleteStruktur
            Dim retVal As JupiterUtilities2.BBoringProd20.BoreholeGeologyAnalysesDeleteResponse = CType(Me,JupiterUtilities2.BBoringProd20.BBoring).BoreholeGeologyAnalysesDelete(inValue)
            Return retVal.return
        End Function
    End Class
    
End Namespace
