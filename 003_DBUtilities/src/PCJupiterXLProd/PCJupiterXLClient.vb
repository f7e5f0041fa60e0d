' A client for a remote service reached through System.ServiceModel. It can send a text query, or
' send arrays of per-kind request records to many separate batch operations. Each operation has a
' hidden method that implements the service contract by forwarding a message object to the channel
' that ClientBase manages. A public method packs plain arguments into that message and calls back
' through the contract, and most operations also have Task-based twins of both. Every wrapper
' casts Me to the contract interface, so calls made through the class and calls made through the
' interface reach the same channel. That channel is the only state the operations share, so choose
' the endpoint in the constructor before any call.
Option Strict On
Option Explicit On


Namespace PCJupiterXLProd
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")>  _
    Partial Public Class PCJupiterXLClient
        Inherits System.ServiceModel.ClientBase(Of DBUtilities.PCJupiterXLProd.PCJupiterXL)
        Implements DBUtilities.PCJupiterXLProd.PCJupiterXL
        
        ''' <summary>
        ''' Reads the one endpoint configured for this contract from the application configuration.
        ''' ClientBase throws InvalidOperationException when the configuration has no matching
        ''' endpoint or more than one, so a configuration with several entries needs the named
        ''' overload below.
        ''' </summary>
        Public Sub New()
            MyBase.New
        End Sub
        
        ''' <summary>
        ''' Selects the configuration endpoint element whose name equals endpointConfigurationName
        ''' and takes the binding and address from it. A name that matches nothing fails while the
        ''' base class builds its channel factory.
        ''' </summary>
        Public Sub New(ByVal endpointConfigurationName As String)
            MyBase.New(endpointConfigurationName)
        End Sub
        
        ''' <summary>
        ''' Takes the binding and behaviors from the named configuration element but replaces its
        ''' address with remoteAddress. This lets one configuration entry point at different
        ''' servers. The string is turned into an endpoint address, so it must be a well-formed
        ''' absolute URI.
        ''' </summary>
        Public Sub New(ByVal endpointConfigurationName As String, ByVal remoteAddress As String)
            MyBase.New(endpointConfigurationName, remoteAddress)
        End Sub
        
        ''' <summary>
        ''' Works like the string overload, except the caller passes a ready EndpointAddress. That
        ''' object can carry identity or address headers that a plain string cannot.
        ''' </summary>
        Public Sub New(ByVal endpointConfigurationName As String, ByVal remoteAddress As System.ServiceModel.EndpointAddress)
            MyBase.New(endpointConfigurationName, remoteAddress)
        End Sub
        
        ''' <summary>
        ''' Builds the client entirely in code, without reading any configuration file. Timeouts and
        ''' message size limits therefore come only from the Binding object passed in.
        ''' </summary>
        Public Sub New(ByVal binding As System.ServiceModel.Channels.Binding, ByVal remoteAddress As System.ServiceModel.EndpointAddress)
            MyBase.New(binding, remoteAddress)
        End Sub
        
        ''' <summary>
        ''' Contract implementation for the query operation. It hands the already-built
        ''' selectRequest straight to the channel with no checks of its own. EditorBrowsable
        ''' Advanced keeps it out of normal IntelliSense lists, so callers are steered to the string
        ''' overload. It is still public by VB's default and can be called by name.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Function PCJupiterXLProd_PCJupiterXL_select(ByVal request As DBUtilities.PCJupiterXLProd.selectRequest) As DBUtilities.PCJupiterXLProd.selectResponse1 Implements DBUtilities.PCJupiterXLProd.PCJupiterXL.select
            Return MyBase.Channel.select(request)
        End Function
        
        ''' <summary>
        ''' Query entry point that keeps the message types away from callers: it wraps the text in a
        ''' selectRequest, runs it synchronously and returns only the payload. The string goes out
        ''' exactly as given, because nothing here escapes, validates or checks it for Nothing or
        ''' empty. The brackets are needed because Select is a VB keyword.
        ''' </summary>
        Public Function [select](ByVal sql As String) As DBUtilities.PCJupiterXLProd.selectResult
            Dim inValue As DBUtilities.PCJupiterXLProd.selectRequest = New DBUtilities.PCJupiterXLProd.selectRequest()
            inValue.sql = sql
            ' The cast to the contract interface is what reaches the hidden implementing method
            ' above, because that method is exposed only under its own name or through the
            ' interface. Option Strict On requires the conversion to be written out. A fault or
            ' communication failure is thrown from this line, so retVal is never read when the
            ' call fails.
            Dim retVal As DBUtilities.PCJupiterXLProd.selectResponse1 = CType(Me,DBUtilities.PCJupiterXLProd.PCJupiterXL).select(inValue)
            ' The payload sits in the response wrapper's return field. It needs brackets because
            ' Return is a VB keyword.
            Return retVal.[return]
        End Function
        
        ''' <summary>
        ''' Task-based twin of the contract query method. It forwards without awaiting, so the Task
        ''' finishes when the channel's call does, and any failure appears only when the Task is
        ''' awaited.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Function PCJupiterXLProd_PCJupiterXL_selectAsync(ByVal request As DBUtilities.PCJupiterXLProd.selectRequest) As System.Threading.Tasks.Task(Of DBUtilities.PCJupiterXLProd.selectResponse1) Implements DBUtilities.PCJupiterXLProd.PCJupiterXL.selectAsync
            Return MyBase.Channel.selectAsync(request)
        End Function
        
        ''' <summary>
        ''' Unlike the synchronous wrapper, this returns the whole selectResponse1 wrapper instead
        ''' of the unwrapped selectResult. After awaiting, the caller must read the return field
        ''' itself. The request object is built on the calling thread before the channel call
        ''' starts.
        ''' </summary>
        Public Function selectAsync(ByVal sql As String) As System.Threading.Tasks.Task(Of DBUtilities.PCJupiterXLProd.selectResponse1)
            Dim inValue As DBUtilities.PCJupiterXLProd.selectRequest = New DBUtilities.PCJupiterXLProd.selectRequest()
            inValue.sql = sql
            ' Dispatches through the interface for the same reason as the synchronous path, which
            ' here leads to the hidden async implementation.
            Return CType(Me,DBUtilities.PCJupiterXLProd.PCJupiterXL).selectAsync(inValue)
        End Function
        
        ''' <summary>
        ''' Contract member for samplesite batches. It sends the whole array-carrying request to the
        ''' channel in one round trip, so every element travels in a single message.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Function PCJupiterXLProd_PCJupiterXL_samplesiteCUD(ByVal request As DBUtilities.PCJupiterXLProd.samplesiteCUDRequest) As DBUtilities.PCJupiterXLProd.samplesiteCUDResponse1 Implements DBUtilities.PCJupiterXLProd.PCJupiterXL.samplesiteCUD
            Return MyBase.Channel.samplesiteCUD(request)
        End Function
        
        ''' <summary>
        ''' Wraps the caller's array in a samplesiteCUDRequest, calls through the contract and
        ''' returns only totalResponse. That value is the responseAll type shared by all the batch
        ''' operations in this client, and the wrapper object is dropped once the value is read.
        ''' </summary>
        Public Function samplesiteCUD(ByVal samplesiteRequest() As DBUtilities.PCJupiterXLProd.samplesiteRequest) As DBUtilities.PCJupiterXLProd.responseAll
            Dim inValue As DBUtilities.PCJupiterXLProd.samplesiteCUDRequest = New DBUtilities.PCJupiterXLProd.samplesiteCUDRequest()
            ' The request keeps a reference to the caller's array, not a copy. A Nothing or empty
            ' array is not rejected here.
            inValue.samplesiteRequest = samplesiteRequest
            Dim retVal As DBUtilities.PCJupiterXLProd.samplesiteCUDResponse1 = CType(Me,DBUtilities.PCJupiterXLProd.PCJupiterXL).samplesiteCUD(inValue)
            Return retVal.totalResponse
        End Function
        
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Function PCJupiterXLProd_PCJupiterXL_samplesiteCUDAsync(ByVal request As DBUtilities.PCJupiterXLProd.samplesiteCUDRequest) As System.Threading.Tasks.Task(Of DBUtilities.PCJupiterXLProd.samplesiteCUDResponse1) Implements DBUtilities.PCJupiterXLProd.PCJupiterXL.samplesiteCUDAsync
            Return MyBase.Channel.samplesiteCUDAsync(request)
        End Function
        
        ''' <summary>
        ''' Returns the Task of samplesiteCUDResponse1, so after awaiting, the caller must read
        ''' totalResponse to get the responseAll that samplesiteCUD returns directly. The request
        ''' holds the caller's array by reference, so leave the array unchanged until the Task
        ''' finishes.
        ''' </summary>
        Public Function samplesiteCUDAsync(ByVal samplesiteRequest() As DBUtilities.PCJupiterXLProd.samplesiteRequest) As System.Threading.Tasks.Task(Of DBUtilities.PCJupiterXLProd.samplesiteCUDResponse1)
            Dim inValue As DBUtilities.PCJupiterXLProd.samplesiteCUDRequest = New DBUtilities.PCJupiterXLProd.samplesiteCUDRequest()
            inValue.samplesiteRequest = samplesiteRequest
            Return CType(Me,DBUtilities.PCJupiterXLProd.PCJupiterXL).samplesiteCUDAsync(inValue)
        End Function
        
        ''' <summary>
        ''' Hidden contract member for renaborh batches. It forwards to the channel held by the base
        ''' class, which opens the channel on first use if it is not already open.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Function PCJupiterXLProd_PCJupiterXL_renaborhCUD(ByVal request As DBUtilities.PCJupiterXLProd.renaborhCUDRequest) As DBUtilities.PCJupiterXLProd.renaborhCUDResponse1 Implements DBUtilities.PCJupiterXLProd.PCJupiterXL.renaborhCUD
            Return MyBase.Channel.renaborhCUD(request)
        End Function
        
        ''' <summary>
        ''' Same pack, call and unwrap steps as samplesiteCUD, but for renaborhRequest elements. The
        ''' result is the same responseAll type, so one piece of caller code can handle the outcome
        ''' of every batch operation.
        ''' </summary>
        Public Function renaborhCUD(ByVal renaborhRequest() As DBUtilities.PCJupiterXLProd.renaborhRequest) As DBUtilities.PCJupiterXLProd.responseAll
            Dim inValue As DBUtilities.PCJupiterXLProd.renaborhCUDRequest = New DBUtilities.PCJupiterXLProd.renaborhCUDRequest()
            inValue.renaborhRequest = renaborhRequest
            ' An exception from the channel leaves the method at this line, so the return below
            ' runs only when a reply was received.
            Dim retVal As DBUtilities.PCJupiterXLProd.renaborhCUDResponse1 = CType(Me,DBUtilities.PCJupiterXLProd.PCJupiterXL).renaborhCUD(inValue)
            Return retVal.totalResponse
        End Function
        
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Function PCJupiterXLProd_PCJupiterXL_renaborhCUDAsync(ByVal request As DBUtilities.PCJupiterXLProd.renaborhCUDRequest) As System.Threading.Tasks.Task(Of DBUtilities.PCJupiterXLProd.renaborhCUDResponse1) Implements DBUtilities.PCJupiterXLProd.PCJupiterXL.renaborhCUDAsync
            Return MyBase.Channel.renaborhCUDAsync(request)
        End Function
        
        ''' <summary>
        ''' Returns the Task of the response wrapper rather than the payload. Await it and read
        ''' totalResponse to match what renaborhCUD returns.
        ''' </summary>
        Public Function renaborhCUDAsync(ByVal renaborhRequest() As DBUtilities.PCJupiterXLProd.renaborhRequest) As System.Threading.Tasks.Task(Of DBUtilities.PCJupiterXLProd.renaborhCUDResponse1)
            Dim inValue As DBUtilities.PCJupiterXLProd.renaborhCUDRequest = New DBUtilities.PCJupiterXLProd.renaborhCUDRequest()
            inValue.renaborhRequest = renaborhRequest
            Return CType(Me,DBUtilities.PCJupiterXLProd.PCJupiterXL).renaborhCUDAsync(inValue)
        End Function
        
        ''' <summary>
        ''' Forwards the poisoilsample message untouched. The response type
        ''' poisoilsampleCUDResponse1 belongs to this operation only, although the payload inside it
        ''' is the shared responseAll.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Function PCJupiterXLProd_PCJupiterXL_poisoilsampleCUD(ByVal request As DBUtilities.PCJupiterXLProd.poisoilsampleCUDRequest) As DBUtilities.PCJupiterXLProd.poisoilsampleCUDResponse1 Implements DBUtilities.PCJupiterXLProd.PCJupiterXL.poisoilsampleCUD
            Return MyBase.Channel.poisoilsampleCUD(request)
        End Function
        
        ''' <summary>
        ''' Worked example: an array of three poisoilsampleRequest items becomes one
        ''' poisoilsampleCUDRequest carrying all three. One responseAll comes back for the whole
        ''' batch, not one per item.
        ''' </summary>
        Public Function poisoilsampleCUD(ByVal poisoilsampleRequest() As DBUtilities.PCJupiterXLProd.poisoilsampleRequest) As DBUtilities.PCJupiterXLProd.responseAll
            Dim inValue As DBUtilities.PCJupiterXLProd.poisoilsampleCUDRequest = New DBUtilities.PCJupiterXLProd.poisoilsampleCUDRequest()
            inValue.poisoilsampleRequest = poisoilsampleRequest
            Dim retVal As DBUtilities.PCJupiterXLProd.poisoilsampleCUDResponse1 = CType(Me,DBUtilities.PCJupiterXLProd.PCJupiterXL).poisoilsampleCUD(inValue)
            Return retVal.totalResponse
        End Function
        
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Function PCJupiterXLProd_PCJupiterXL_poisoilsampleCUDAsync(ByVal request As DBUtilities.PCJupiterXLProd.poisoilsampleCUDRequest) As System.Threading.Tasks.Task(Of DBUtilities.PCJupiterXLProd.poisoilsampleCUDResponse1) Implements DBUtilities.PCJupiterXLProd.PCJupiterXL.poisoilsampleCUDAsync
            Return MyBase.Channel.poisoilsampleCUDAsync(request)
        End Function
        
        ''' <summary>
        ''' Async form for poisoilsample batches. The request object is built before the channel
        ''' call starts and holds the array by reference until the send completes.
        ''' </summary>
        Public Function poisoilsampleCUDAsync(ByVal poisoilsampleRequest() As DBUtilities.PCJupiterXLProd.poisoilsampleRequest) As System.Threading.Tasks.Task(Of DBUtilities.PCJupiterXLProd.poisoilsampleCUDResponse1)
            Dim inValue As DBUtilities.PCJupiterXLProd.poisoilsampleCUDRequest = New DBUtilities.PCJupiterXLProd.poisoilsampleCUDRequest()
            inValue.poisoilsampleRequest = poisoilsampleRequest
            Return CType(Me,DBUtilities.PCJupiterXLProd.PCJupiterXL).poisoilsampleCUDAsync(inValue)
        End Function
        
        ''' <summary>
        ''' Contract member for recovery batches. EditorBrowsable only hides it from completion
        ''' lists, so code can still call it by name with a hand-built recoveryCUDRequest.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Function PCJupiterXLProd_PCJupiterXL_recoveryCUD(ByVal request As DBUtilities.PCJupiterXLProd.recoveryCUDRequest) As DBUtilities.PCJupiterXLProd.recoveryCUDResponse1 Implements DBUtilities.PCJupiterXLProd.PCJupiterXL.recoveryCUD
            Return MyBase.Channel.recoveryCUD(request)
        End Function
        
        ''' <summary>
        ''' Batch entry for recoveryRequest arrays. It builds a recoveryCUDRequest, sends it
        ''' synchronously and returns totalResponse, blocking the calling thread for the full round
        ''' trip.
        ''' </summary>
        Public Function recoveryCUD(ByVal recoveryRequest() As DBUtilities.PCJupiterXLProd.recoveryRequest) As DBUtilities.PCJupiterXLProd.responseAll
            Dim inValue As DBUtilities.PCJupiterXLProd.recoveryCUDRequest = New DBUtilities.PCJupiterXLProd.recoveryCUDRequest()
            inValue.recoveryRequest = recoveryRequest
            Dim retVal As DBUtilities.PCJupiterXLProd.recoveryCUDResponse1 = CType(Me,DBUtilities.PCJupiterXLProd.PCJupiterXL).recoveryCUD(inValue)
            Return retVal.totalResponse
        End Function
        
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Function PCJupiterXLProd_PCJupiterXL_recoveryCUDAsync(ByVal request As DBUtilities.PCJupiterXLProd.recoveryCUDRequest) As System.Threading.Tasks.Task(Of DBUtilities.PCJupiterXLProd.recoveryCUDResponse1) Implements DBUtilities.PCJupiterXLProd.PCJupiterXL.recoveryCUDAsync
            Return MyBase.Channel.recoveryCUDAsync(request)
        End Function
        
        ''' <summary>
        ''' Returns before the reply arrives. Callers that must not block, such as a UI thread,
        ''' should await this instead of calling recoveryCUD.
        ''' </summary>
        Public Function recoveryCUDAsync(ByVal recoveryRequest() As DBUtilities.PCJupiterXLProd.recoveryRequest) As System.Threading.Tasks.Task(Of DBUtilities.PCJupiterXLProd.recoveryCUDResponse1)
            Dim inValue As DBUtilities.PCJupiterXLProd.recoveryCUDRequest = New DBUtilities.PCJupiterXLProd.recoveryCUDRequest()
            inValue.recoveryRequest = recoveryRequest
            Return CType(Me,DBUtilities.PCJupiterXLProd.PCJupiterXL).recoveryCUDAsync(inValue)
        End Function
        
        ''' <summary>
        ''' Pure pass-through to the channel for pumping batches. It is reached both from the public
        ''' wrapper and from code that calls the contract interface directly, so logic added here
        ''' affects both paths.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Function PCJupiterXLProd_PCJupiterXL_pumpingCUD(ByVal request As DBUtilities.PCJupiterXLProd.pumpingCUDRequest) As DBUtilities.PCJupiterXLProd.pumpingCUDResponse1 Implements DBUtilities.PCJupiterXLProd.PCJupiterXL.pumpingCUD
            Return MyBase.Channel.pumpingCUD(request)
        End Function
        
        ''' <summary>
        ''' Follows the batch wrapper pattern: the parameter fills the request field of the same
        ''' name, pumpingRequest, and only totalResponse is returned.
        ''' </summary>
        Public Function pumpingCUD(ByVal pumpingRequest() As DBUtilities.PCJupiterXLProd.pumpingRequest) As DBUtilities.PCJupiterXLProd.responseAll
            Dim inValue As DBUtilities.PCJupiterXLProd.pumpingCUDRequest = New DBUtilities.PCJupiterXLProd.pumpingCUDRequest()
            inValue.pumpingRequest = pumpingRequest
            Dim retVal As DBUtilities.PCJupiterXLProd.pumpingCUDResponse1 = CType(Me,DBUtilities.PCJupiterXLProd.PCJupiterXL).pumpingCUD(inValue)
            Return retVal.totalResponse
        End Function
        
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Function PCJupiterXLProd_PCJupiterXL_pumpingCUDAsync(ByVal request As DBUtilities.PCJupiterXLProd.pumpingCUDRequest) As System.Threading.Tasks.Task(Of DBUtilities.PCJupiterXLProd.pumpingCUDResponse1) Implements DBUtilities.PCJupiterXLProd.PCJupiterXL.pumpingCUDAsync
            Return MyBase.Channel.pumpingCUDAsync(request)
        End Function
        
        ''' <summary>
        ''' The Task's result is pumpingCUDResponse1, not responseAll. Code that switches from
        ''' pumpingCUD to this method must add the totalResponse lookup after awaiting.
        ''' </summary>
        Public Function pumpingCUDAsync(ByVal pumpingRequest() As DBUtilities.PCJupiterXLProd.pumpingRequest) As System.Threading.Tasks.Task(Of DBUtilities.PCJupiterXLProd.pumpingCUDResponse1)
            Dim inValue As DBUtilities.PCJupiterXLProd.pumpingCUDRequest = New DBUtilities.PCJupiterXLProd.pumpingCUDRequest()
            inValue.pumpingRequest = pumpingRequest
            Return CType(Me,DBUtilities.PCJupiterXLProd.PCJupiterXL).pumpingCUDAsync(inValue)
        End Function
        
        ''' <summary>
        ''' Implements the pltairsample contract member by delegation alone. Nothing here catches
        ''' exceptions, so any fault from the channel reaches the caller unchanged.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Function PCJupiterXLProd_PCJupiterXL_pltairsampleCUD(ByVal request As DBUtilities.PCJupiterXLProd.pltairsampleCUDRequest) As DBUtilities.PCJupiterXLProd.pltairsampleCUDResponse1 Implements DBUtilities.PCJupiterXLProd.PCJupiterXL.pltairsampleCUD
            Return MyBase.Channel.pltairsampleCUD(request)
        End Function
        
        ''' <summary>
        ''' Returns the responseAll from the reply for pltairsampleRequest batches. If the reply
        ''' wrapper were Nothing, reading totalResponse would throw NullReferenceException, because
        ''' no check is made.
        ''' </summary>
        Public Function pltairsampleCUD(ByVal pltairsampleRequest() As DBUtilities.PCJupiterXLProd.pltairsampleRequest) As DBUtilities.PCJupiterXLProd.responseAll
            Dim inValue As DBUtilities.PCJupiterXLProd.pltairsampleCUDRequest = New DBUtilities.PCJupiterXLProd.pltairsampleCUDRequest()
            inValue.pltairsampleRequest = pltairsampleRequest
            Dim retVal As DBUtilities.PCJupiterXLProd.pltairsampleCUDResponse1 = CType(Me,DBUtilities.PCJupiterXLProd.PCJupiterXL).pltairsampleCUD(inValue)
            Return retVal.totalResponse
        End Function
        
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Function PCJupiterXLProd_PCJupiterXL_pltairsampleCUDAsync(ByVal request As DBUtilities.PCJupiterXLProd.pltairsampleCUDRequest) As System.Threading.Tasks.Task(Of DBUtilities.PCJupiterXLProd.pltairsampleCUDResponse1) Implements DBUtilities.PCJupiterXLProd.PCJupiterXL.pltairsampleCUDAsync
            Return MyBase.Channel.pltairsampleCUDAsync(request)
        End Function
        
        ''' <summary>
        ''' Async twin for pltairsample batches. A new request message is created on every call, so
        ''' concurrent calls never share request objects.
        ''' </summary>
        Public Function pltairsampleCUDAsync(ByVal pltairsampleRequest() As DBUtilities.PCJupiterXLProd.pltairsampleRequest) As System.Threading.Tasks.Task(Of DBUtilities.PCJupiterXLProd.pltairsampleCUDResponse1)
            Dim inValue As DBUtilities.PCJupiterXLProd.pltairsampleCUDRequest = New DBUtilities.PCJupiterXLProd.pltairsampleCUDRequest()
            inValue.pltairsampleRequest = pltairsampleRequest
            Return CType(Me,DBUtilities.PCJupiterXLProd.PCJupiterXL).pltairsampleCUDAsync(inValue)
        End Function
        
        ''' <summary>
        ''' Forwards plantdoc batches. Every operation of an instance uses the same channel, so
        ''' these calls go to the same endpoint as the query operation.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Function PCJupiterXLProd_PCJupiterXL_plantdocCUD(ByVal request As DBUtilities.PCJupiterXLProd.plantdocCUDRequest) As DBUtilities.PCJupiterXLProd.plantdocCUDResponse1 Implements DBUtilities.PCJupiterXLProd.PCJupiterXL.plantdocCUD
            Return MyBase.Channel.plantdocCUD(request)
        End Function
        
        ''' <summary>
        ''' Packs plantdocRequest elements into one message. The array length is not limited here,
        ''' so a very large batch is bounded only by the binding's message size settings.
        ''' </summary>
        Public Function plantdocCUD(ByVal plantdocRequest() As DBUtilities.PCJupiterXLProd.plantdocRequest) As DBUtilities.PCJupiterXLProd.responseAll
            Dim inValue As DBUtilities.PCJupiterXLProd.plantdocCUDRequest = New DBUtilities.PCJupiterXLProd.plantdocCUDRequest()
            inValue.plantdocRequest = plantdocRequest
            Dim retVal As DBUtilities.PCJupiterXLProd.plantdocCUDResponse1 = CType(Me,DBUtilities.PCJupiterXLProd.PCJupiterXL).plantdocCUD(inValue)
            Return retVal.totalResponse
        End Function
        
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Function PCJupiterXLProd_PCJupiterXL_plantdocCUDAsync(ByVal request As DBUtilities.PCJupiterXLProd.plantdocCUDRequest) As System.Threading.Tasks.Task(Of DBUtilities.PCJupiterXLProd.plantdocCUDResponse1) Implements DBUtilities.PCJupiterXLProd.PCJupiterXL.plantdocCUDAsync
            Return MyBase.Channel.plantdocCUDAsync(request)
        End Function
        
        ''' <summary>
        ''' Returns plantdocCUDResponse1 inside a Task. Keep that wrapper type in mind when reading
        ''' totalResponse after the Task completes.
        ''' </summary>
        Public Function plantdocCUDAsync(ByVal plantdocRequest() As DBUtilities.PCJupiterXLProd.plantdocRequest) As System.Threading.Tasks.Task(Of DBUtilities.PCJupiterXLProd.plantdocCUDResponse1)
            Dim inValue As DBUtilities.PCJupiterXLProd.plantdocCUDRequest = New DBUtilities.PCJupiterXLProd.plantdocCUDRequest()
            inValue.plantdocRequest = plantdocRequest
            Return CType(Me,DBUtilities.PCJupiterXLProd.PCJupiterXL).plantdocCUDAsync(inValue)
        End Function
        
        ''' <summary>
        ''' Contract member for screen batches. Its parameter and result are the operation-specific
        ''' message wrappers, matching the contract signature exactly.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Function PCJupiterXLProd_PCJupiterXL_screenCUD(ByVal request As DBUtilities.PCJupiterXLProd.screenCUDRequest) As DBUtilities.PCJupiterXLProd.screenCUDResponse1 Implements DBUtilities.PCJupiterXLProd.PCJupiterXL.screenCUD
            Return MyBase.Channel.screenCUD(request)
        End Function
        
        ''' <summary>
        ''' Sends all screenRequest elements in one synchronous call and returns the combined
        ''' responseAll. An empty array still costs a full round trip, because nothing here skips
        ''' it.
        ''' </summary>
        Public Function screenCUD(ByVal screenRequest() As DBUtilities.PCJupiterXLProd.screenRequest) As DBUtilities.PCJupiterXLProd.responseAll
            Dim inValue As DBUtilities.PCJupiterXLProd.screenCUDRequest = New DBUtilities.PCJupiterXLProd.screenCUDRequest()
            inValue.screenRequest = screenRequest
            Dim retVal As DBUtilities.PCJupiterXLProd.screenCUDResponse1 = CType(Me,DBUtilities.PCJupiterXLProd.PCJupiterXL).screenCUD(inValue)
            Return retVal.totalResponse
        End Function
        
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Function PCJupiterXLProd_PCJupiterXL_screenCUDAsync(ByVal request As DBUtilities.PCJupiterXLProd.screenCUDRequest) As System.Threading.Tasks.Task(Of DBUtilities.PCJupiterXLProd.screenCUDResponse1) Implements DBUtilities.PCJupiterXLProd.PCJupiterXL.screenCUDAsync
            Return MyBase.Channel.screenCUDAsync(request)
        End Function
        
        ''' <summary>
        ''' Task-returning variant for screen batches. It takes no cancellation token, so the Task
        ''' runs until the channel completes or the binding's timeout expires.
        ''' </summary>
        Public Function screenCUDAsync(ByVal screenRequest() As DBUtilities.PCJupiterXLProd.screenRequest) As System.Threading.Tasks.Task(Of DBUtilities.PCJupiterXLProd.screenCUDResponse1)
            Dim inValue As DBUtilities.PCJupiterXLProd.screenCUDRequest = New DBUtilities.PCJupiterXLProd.screenCUDRequest()
            inValue.screenRequest = screenRequest
            Return CType(Me,DBUtilities.PCJupiterXLProd.PCJupiterXL).screenCUDAsync(inValue)
        End Function
        
        ''' <summary>
        ''' Forwards poiairsample messages. The wrappers reach this method only through its
        ''' Implements clause, so it can be renamed as long as that clause stays unchanged.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Function PCJupiterXLProd_PCJupiterXL_poiairsampleCUD(ByVal request As DBUtilities.PCJupiterXLProd.poiairsampleCUDRequest) As DBUtilities.PCJupiterXLProd.poiairsampleCUDResponse1 Implements DBUtilities.PCJupiterXLProd.PCJupiterXL.poiairsampleCUD
            Return MyBase.Channel.poiairsampleCUD(request)
        End Function
        
        ''' <summary>
        ''' Batch entry for poiairsampleRequest arrays: it wraps, sends synchronously and unwraps
        ''' totalResponse. The array is not copied, so changes the caller makes to it during the
        ''' call could end up in the message.
        ''' </summary>
        Public Function poiairsampleCUD(ByVal poiairsampleRequest() As DBUtilities.PCJupiterXLProd.poiairsampleRequest) As DBUtilities.PCJupiterXLProd.responseAll
            Dim inValue As DBUtilities.PCJupiterXLProd.poiairsampleCUDRequest = New DBUtilities.PCJupiterXLProd.poiairsampleCUDRequest()
            inValue.poiairsampleRequest = poiairsampleRequest
            Dim retVal As DBUtilities.PCJupiterXLProd.poiairsampleCUDResponse1 = CType(Me,DBUtilities.PCJupiterXLProd.PCJupiterXL).poiairsampleCUD(inValue)
            Return retVal.totalResponse
        End Function
        
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Function PCJupiterXLProd_PCJupiterXL_poiairsampleCUDAsync(ByVal request As DBUtilities.PCJupiterXLProd.poiairsampleCUDRequest) As System.Threading.Tasks.Task(Of DBUtilities.PCJupiterXLProd.poiairsampleCUDResponse1) Implements DBUtilities.PCJupiterXLProd.PCJupiterXL.poiairsampleCUDAsync
            Return MyBase.Channel.poiairsampleCUDAsync(request)
        End Function
        
        ''' <summary>
        ''' Async poiairsample form. The array stays referenced by the pending request, so leave it
        ''' unchanged until the Task finishes.
        ''' </summary>
        Public Function poiairsampleCUDAsync(ByVal poiairsampleRequest() As DBUtilities.PCJupiterXLProd.poiairsampleRequest) As System.Threading.Tasks.Task(Of DBUtilities.PCJupiterXLProd.poiairsampleCUDResponse1)
            Dim inValue As DBUtilities.PCJupiterXLProd.poiairsampleCUDRequest = New DBUtilities.PCJupiterXLProd.poiairsampleCUDRequest()
            inValue.poiairsampleRequest = poiairsampleRequest
            Return CType(Me,DBUtilities.PCJupiterXLProd.PCJupiterXL).poiairsampleCUDAsync(inValue)
        End Function
        
        ''' <summary>
        ''' Hidden contract member for pltchemsample batches. Like every implementation method here,
        ''' it holds no state of its own beyond the channel inherited from ClientBase.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Function PCJupiterXLProd_PCJupiterXL_pltchemsampleCUD(ByVal request As DBUtilities.PCJupiterXLProd.pltchemsampleCUDRequest) As DBUtilities.PCJupiterXLProd.pltchemsampleCUDResponse1 Implements DBUtilities.PCJupiterXLProd.PCJupiterXL.pltchemsampleCUD
            Return MyBase.Channel.pltchemsampleCUD(request)
        End Function
        
        ''' <summary>
        ''' Sends pltchemsampleRequest elements in one message and returns the shared responseAll
        ''' summary. Any failure is thrown before the return, never stored in the result.
        ''' </summary>
        Public Function pltchemsampleCUD(ByVal pltchemsampleRequest() As DBUtilities.PCJupiterXLProd.pltchemsampleRequest) As DBUtilities.PCJupiterXLProd.responseAll
            Dim inValue As DBUtilities.PCJupiterXLProd.pltchemsampleCUDRequest = New DBUtilities.PCJupiterXLProd.pltchemsampleCUDRequest()
            inValue.pltchemsampleRequest = pltchemsampleRequest
            Dim retVal As DBUtilities.PCJupiterXLProd.pltchemsampleCUDResponse1 = CType(Me,DBUtilities.PCJupiterXLProd.PCJupiterXL).pltchemsampleCUD(inValue)
            Return retVal.totalResponse
        End Function
        
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Function PCJupiterXLProd_PCJupiterXL_pltchemsampleCUDAsync(ByVal request As DBUtilities.PCJupiterXLProd.pltchemsampleCUDRequest) As System.Threading.Tasks.Task(Of DBUtilities.PCJupiterXLProd.pltchemsampleCUDResponse1) Implements DBUtilities.PCJupiterXLProd.PCJupiterXL.pltchemsampleCUDAsync
            Return MyBase.Channel.pltchemsampleCUDAsync(request)
        End Function
        
        ''' <summary>
        ''' The Task completes with pltchemsampleCUDResponse1, which must be unwrapped through
        ''' totalResponse by the awaiting caller.
        ''' </summary>
        Public Function pltchemsampleCUDAsync(ByVal pltchemsampleRequest() As DBUtilities.PCJupiterXLProd.pltchemsampleRequest) As System.Threading.Tasks.Task(Of DBUtilities.PCJupiterXLProd.pltchemsampleCUDResponse1)
            Dim inValue As DBUtilities.PCJupiterXLProd.pltchemsampleCUDRequest = New DBUtilities.PCJupiterXLProd.pltchemsampleCUDRequest()
            inValue.pltchemsampleRequest = pltchemsampleRequest
            Return CType(Me,DBUtilities.PCJupiterXLProd.PCJupiterXL).pltchemsampleCUDAsync(inValue)
        End Function
        
        ''' <summary>
        ''' Forwards projectphase messages to the channel without touching them.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Function PCJupiterXLProd_PCJupiterXL_projectphaseCUD(ByVal request As DBUtilities.PCJupiterXLProd.projectphaseCUDRequest) As DBUtilities.PCJupiterXLProd.projectphaseCUDResponse1 Implements DBUtilities.PCJupiterXLProd.PCJupiterXL.projectphaseCUD
            Return MyBase.Channel.projectphaseCUD(request)
        End Function
        
        ''' <summary>
        ''' Batch entry for projectphaseRequest arrays. It builds a projectphaseCUDRequest, runs it
        ''' through the contract and returns totalResponse, so a caller sees the same result type as
        ''' from the other batch methods.
        ''' </summary>
        Public Function projectphaseCUD(ByVal projectphaseRequest() As DBUtilities.PCJupiterXLProd.projectphaseRequest) As DBUtilities.PCJupiterXLProd.responseAll
            Dim inValue As DBUtilities.PCJupiterXLProd.projectphaseCUDRequest = New DBUtilities.PCJupiterXLProd.projectphaseCUDRequest()
            inValue.projectphaseRequest = projectphaseRequest
            Dim retVal As DBUtilities.PCJupiterXLProd.projectphaseCUDResponse1 = CType(Me,DBUtilities.PCJupiterXLProd.PCJupiterXL).projectphaseCUD(inValue)
            Return retVal.totalResponse
        End Function
        
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Function PCJupiterXLProd_PCJupiterXL_projectphaseCUDAsync(ByVal request As DBUtilities.PCJupiterXLProd.projectphaseCUDRequest) As System.Threading.Tasks.Task(Of DBUtilities.PCJupiterXLProd.projectphaseCUDResponse1) Implements DBUtilities.PCJupiterXLProd.PCJupiterXL.projectphaseCUDAsync
            Return MyBase.Channel.projectphaseCUDAsync(request)
        End Function
        
        ''' <summary>
        ''' Task form for projectphase batches. The request is built synchronously, and any failure
        ''' is observed only when the returned Task is awaited.
        ''' </summary>
        Public Function projectphaseCUDAsync(ByVal projectphaseRequest() As DBUtilities.PCJupiterXLProd.projectphaseRequest) As System.Threading.Tasks.Task(Of DBUtilities.PCJupiterXLProd.projectphaseCUDResponse1)
            Dim inValue As DBUtilities.PCJupiterXLProd.projectphaseCUDRequest = New DBUtilities.PCJupiterXLProd.projectphaseCUDRequest()
            inValue.projectphaseRequest = projectphaseRequest
            Return CType(Me,DBUtilities.PCJupiterXLProd.PCJupiterXL).projectphaseCUDAsync(inValue)
        End Function
        
        ''' <summary>
        ''' Contract member for drwplant batches. It is a one-line delegation, so the channel alone
        ''' decides how the message is sent.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Function PCJupiterXLProd_PCJupiterXL_drwplantCUD(ByVal request As DBUtilities.PCJupiterXLProd.drwplantCUDRequest) As DBUtilities.PCJupiterXLProd.drwplantCUDResponse1 Implements DBUtilities.PCJupiterXLProd.PCJupiterXL.drwplantCUD
            Return MyBase.Channel.drwplantCUD(request)
        End Function
        
        ''' <summary>
        ''' Wraps drwplantRequest elements and returns totalResponse. The call blocks until the
        ''' service replies or the binding's send timeout ends it with an exception.
        ''' </summary>
        Public Function drwplantCUD(ByVal drwplantRequest() As DBUtilities.PCJupiterXLProd.drwplantRequest) As DBUtilities.PCJupiterXLProd.responseAll
            Dim inValue As DBUtilities.PCJupiterXLProd.drwplantCUDRequest = New DBUtilities.PCJupiterXLProd.drwplantCUDRequest()
            inValue.drwplantRequest = drwplantRequest
            Dim retVal As DBUtilities.PCJupiterXLProd.drwplantCUDResponse1 = CType(Me,DBUtilities.PCJupiterXLProd.PCJupiterXL).drwplantCUD(inValue)
            Return retVal.totalResponse
        End Function
        
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Function PCJupiterXLProd_PCJupiterXL_drwplantCUDAsync(ByVal request As DBUtilities.PCJupiterXLProd.drwplantCUDRequest) As System.Threading.Tasks.Task(Of DBUtilities.PCJupiterXLProd.drwplantCUDResponse1) Implements DBUtilities.PCJupiterXLProd.PCJupiterXL.drwplantCUDAsync
            Return MyBase.Channel.drwplantCUDAsync(request)
        End Function
        
        ''' <summary>
        ''' Async drwplant variant that returns the wrapper Task. Read totalResponse after awaiting
        ''' it.
        ''' </summary>
        Public Function drwplantCUDAsync(ByVal drwplantRequest() As DBUtilities.PCJupiterXLProd.drwplantRequest) As System.Threading.Tasks.Task(Of DBUtilities.PCJupiterXLProd.drwplantCUDResponse1)
            Dim inValue As DBUtilities.PCJupiterXLProd.drwplantCUDRequest = New DBUtilities.PCJupiterXLProd.drwplantCUDRequest()
            inValue.drwplantRequest = drwplantRequest
            Return CType(Me,DBUtilities.PCJupiterXLProd.PCJupiterXL).drwplantCUDAsync(inValue)
        End Function
        
        ''' <summary>
        ''' Forwards drilmeth messages. The request type drilmethCUDRequest is the only field
        ''' container this method sees.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Function PCJupiterXLProd_PCJupiterXL_drilmethCUD(ByVal request As DBUtilities.PCJupiterXLProd.drilmethCUDRequest) As DBUtilities.PCJupiterXLProd.drilmethCUDResponse1 Implements DBUtilities.PCJupiterXLProd.PCJupiterXL.drilmethCUD
            Return MyBase.Channel.drilmethCUD(request)
        End Function
        
        ''' <summary>
        ''' Sends drilmethRequest elements as one batch. Only the responseAll part of the reply is
        ''' returned to the caller.
        ''' </summary>
        Public Function drilmethCUD(ByVal drilmethRequest() As DBUtilities.PCJupiterXLProd.drilmethRequest) As DBUtilities.PCJupiterXLProd.responseAll
            Dim inValue As DBUtilities.PCJupiterXLProd.drilmethCUDRequest = New DBUtilities.PCJupiterXLProd.drilmethCUDRequest()
            inValue.drilmethRequest = drilmethRequest
            Dim retVal As DBUtilities.PCJupiterXLProd.drilmethCUDResponse1 = CType(Me,DBUtilities.PCJupiterXLProd.PCJupiterXL).drilmethCUD(inValue)
            Return retVal.totalResponse
        End Function
        
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Function PCJupiterXLProd_PCJupiterXL_drilmethCUDAsync(ByVal request As DBUtilities.PCJupiterXLProd.drilmethCUDRequest) As System.Threading.Tasks.Task(Of DBUtilities.PCJupiterXLProd.drilmethCUDResponse1) Implements DBUtilities.PCJupiterXLProd.PCJupiterXL.drilmethCUDAsync
            Return MyBase.Channel.drilmethCUDAsync(request)
        End Function
        
        ''' <summary>
        ''' Returns a Task of drilmethCUDResponse1, built the same way as the synchronous method,
        ''' but it does not wait for the service.
        ''' </summary>
        Public Function drilmethCUDAsync(ByVal drilmethRequest() As DBUtilities.PCJupiterXLProd.drilmethRequest) As System.Threading.Tasks.Task(Of DBUtilities.PCJupiterXLProd.drilmethCUDResponse1)
            Dim inValue As DBUtilities.PCJupiterXLProd.drilmethCUDRequest = New DBUtilities.PCJupiterXLProd.drilmethCUDRequest()
            inValue.drilmethRequest = drilmethRequest
            Return CType(Me,DBUtilities.PCJupiterXLProd.PCJupiterXL).drilmethCUDAsync(inValue)
        End Function
        
        ''' <summary>
        ''' Hidden contract member for dispensation batches that passes the message straight
        ''' through.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Function PCJupiterXLProd_PCJupiterXL_dispensationCUD(ByVal request As DBUtilities.PCJupiterXLProd.dispensationCUDRequest) As DBUtilities.PCJupiterXLProd.dispensationCUDResponse1 Implements DBUtilities.PCJupiterXLProd.PCJupiterXL.dispensationCUD
            Return MyBase.Channel.dispensationCUD(request)
        End Function
        
        ''' <summary>
        ''' Batch entry for dispensationRequest arrays. It gives callers the same responseAll
        ''' outcome as the other batch operations, so shared result handling works for it too.
        ''' </summary>
        Public Function dispensationCUD(ByVal dispensationRequest() As DBUtilities.PCJupiterXLProd.dispensationRequest) As DBUtilities.PCJupiterXLProd.responseAll
            Dim inValue As DBUtilities.PCJupiterXLProd.dispensationCUDRequest = New DBUtilities.PCJupiterXLProd.dispensationCUDRequest()
            inValue.dispensationRequest = dispensationRequest
            Dim retVal As DBUtilities.PCJupiterXLProd.dispensationCUDResponse1 = CType(Me,DBUtilities.PCJupiterXLProd.PCJupiterXL).dispensationCUD(inValue)
            Return retVal.totalResponse
        End Function
        
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Function PCJupiterXLProd_PCJupiterXL_dispensationCUDAsync(ByVal request As DBUtilities.PCJupiterXLProd.dispensationCUDRequest) As System.Threading.Tasks.Task(Of DBUtilities.PCJupiterXLProd.dispensationCUDResponse1) Implements DBUtilities.PCJupiterXLProd.PCJupiterXL.dispensationCUDAsync
            Return MyBase.Channel.dispensationCUDAsync(request)
        End Function
        
        ''' <summary>
        ''' Async dispensation form. Because the request is created fresh per call, several of these
        ''' Tasks can be pending at once without sharing message objects.
        ''' </summary>
        Public Function dispensationCUDAsync(ByVal dispensationRequest() As DBUtilities.PCJupiterXLProd.dispensationRequest) As System.Threading.Tasks.Task(Of DBUtilities.PCJupiterXLProd.dispensationCUDResponse1)
            Dim inValue As DBUtilities.PCJupiterXLProd.dispensationCUDRequest = New DBUtilities.PCJupiterXLProd.dispensationCUDRequest()
            inValue.dispensationRequest = dispensationRequest
            Return CType(Me,DBUtilities.PCJupiterXLProd.PCJupiterXL).dispensationCUDAsync(inValue)
        End Function
        
        ''' <summary>
        ''' Forwards deposenv messages to the shared channel of this client instance.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Function PCJupiterXLProd_PCJupiterXL_deposenvCUD(ByVal request As DBUtilities.PCJupiterXLProd.deposenvCUDRequest) As DBUtilities.PCJupiterXLProd.deposenvCUDResponse1 Implements DBUtilities.PCJupiterXLProd.PCJupiterXL.deposenvCUD
            Return MyBase.Channel.deposenvCUD(request)
        End Function
        
        ''' <summary>
        ''' Packs deposenvRequest elements into a deposenvCUDRequest and returns totalResponse from
        ''' the reply. A Nothing array is sent on without a local check.
        ''' </summary>
        Public Function deposenvCUD(ByVal deposenvRequest() As DBUtilities.PCJupiterXLProd.deposenvRequest) As DBUtilities.PCJupiterXLProd.responseAll
            Dim inValue As DBUtilities.PCJupiterXLProd.deposenvCUDRequest = New DBUtilities.PCJupiterXLProd.deposenvCUDRequest()
            inValue.deposenvRequest = deposenvRequest
            Dim retVal As DBUtilities.PCJupiterXLProd.deposenvCUDResponse1 = CType(Me,DBUtilities.PCJupiterXLProd.PCJupiterXL).deposenvCUD(inValue)
            Return retVal.totalResponse
        End Function
        
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Function PCJupiterXLProd_PCJupiterXL_deposenvCUDAsync(ByVal request As DBUtilities.PCJupiterXLProd.deposenvCUDRequest) As System.Threading.Tasks.Task(Of DBUtilities.PCJupiterXLProd.deposenvCUDResponse1) Implements DBUtilities.PCJupiterXLProd.PCJupiterXL.deposenvCUDAsync
            Return MyBase.Channel.deposenvCUDAsync(request)
        End Function
        
        ''' <summary>
        ''' Task-based deposenv batch. After awaiting, read totalResponse on the
        ''' deposenvCUDResponse1 wrapper to get the summary.
        ''' </summary>
        Public Function deposenvCUDAsync(ByVal deposenvRequest() As DBUtilities.PCJupiterXLProd.deposenvRequest) As System.Threading.Tasks.Task(Of DBUtilities.PCJupiterXLProd.deposenvCUDResponse1)
            Dim inValue As DBUtilities.PCJupiterXLProd.deposenvCUDRequest = New DBUtilities.PCJupiterXLProd.deposenvCUDRequest()
            inValue.deposenvRequest = deposenvRequest
            Return CType(Me,DBUtilities.PCJupiterXLProd.PCJupiterXL).deposenvCUDAsync(inValue)
        End Function
        
        ''' <summary>
        ''' Contract member for discharg batches, delegating to the channel with no added logic.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Function PCJupiterXLProd_PCJupiterXL_dischargCUD(ByVal request As DBUtilities.PCJupiterXLProd.dischargCUDRequest) As DBUtilities.PCJupiterXLProd.dischargCUDResponse1 Implements DBUtilities.PCJupiterXLProd.PCJupiterXL.dischargCUD
            Return MyBase.Channel.dischargCUD(request)
        End Function
        
        ''' <summary>
        ''' Sends dischargRequest elements synchronously as one message and returns the single
        ''' responseAll for the batch.
        ''' </summary>
        Public Function dischargCUD(ByVal dischargRequest() As DBUtilities.PCJupiterXLProd.dischargRequest) As DBUtilities.PCJupiterXLProd.responseAll
            Dim inValue As DBUtilities.PCJupiterXLProd.dischargCUDRequest = New DBUtilities.PCJupiterXLProd.dischargCUDRequest()
            inValue.dischargRequest = dischargRequest
            Dim retVal As DBUtilities.PCJupiterXLProd.dischargCUDResponse1 = CType(Me,DBUtilities.PCJupiterXLProd.PCJupiterXL).dischargCUD(inValue)
            Return retVal.totalResponse
        End Function
        
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Function PCJupiterXLProd_PCJupiterXL_dischargCUDAsync(ByVal request As DBUtilities.PCJupiterXLProd.dischargCUDRequest) As System.Threading.Tasks.Task(Of DBUtilities.PCJupiterXLProd.dischargCUDResponse1) Implements DBUtilities.PCJupiterXLProd.PCJupiterXL.dischargCUDAsync
            Return MyBase.Channel.dischargCUDAsync(request)
        End Function
        
        ''' <summary>
        ''' Async discharg form. It returns the response wrapper Task, whose totalResponse holds the
        ''' batch outcome.
        ''' </summary>
        Public Function dischargCUDAsync(ByVal dischargRequest() As DBUtilities.PCJupiterXLProd.dischargRequest) As System.Threading.Tasks.Task(Of DBUtilities.PCJupiterXLProd.dischargCUDResponse1)
            Dim inValue As DBUtilities.PCJupiterXLProd.dischargCUDRequest = New DBUtilities.PCJupiterXLProd.dischargCUDRequest()
            inValue.dischargRequest = dischargRequest
            Return CType(Me,DBUtilities.PCJupiterXLProd.PCJupiterXL).dischargCUDAsync(inValue)
        End Function
        
        ''' <summary>
        ''' Forwards drwfirmref messages to the channel. An unexpected communication error leaves a
        ''' ClientBase channel faulted, and after that no operation on this instance can succeed
        ''' until a new client is created.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Function PCJupiterXLProd_PCJupiterXL_drwfirmrefCUD(ByVal request As DBUtilities.PCJupiterXLProd.drwfirmrefCUDRequest) As DBUtilities.PCJupiterXLProd.drwfirmrefCUDResponse1 Implements DBUtilities.PCJupiterXLProd.PCJupiterXL.drwfirmrefCUD
            Return MyBase.Channel.drwfirmrefCUD(request)
        End Function
        
        ''' <summary>
        ''' Batch entry for drwfirmrefRequest arrays. It uses the same wrap, call through the
        ''' interface and unwrap steps as the other batch methods.
        ''' </summary>
        Public Function drwfirmrefCUD(ByVal drwfirmrefRequest() As DBUtilities.PCJupiterXLProd.drwfirmrefRequest) As DBUtilities.PCJupiterXLProd.responseAll
            Dim inValue As DBUtilities.PCJupiterXLProd.drwfirmrefCUDRequest = New DBUtilities.PCJupiterXLProd.drwfirmrefCUDRequest()
            inValue.drwfirmrefRequest = drwfirmrefRequest
            Dim retVal As DBUtilities.PCJupiterXLProd.drwfirmrefCUDResponse1 = CType(Me,DBUtilities.PCJupiterXLProd.PCJupiterXL).drwfirmrefCUD(inValue)
            ' Returns the batch summary. The client should then be closed, or aborted if its
            ' channel faulted, because Close throws on a faulted channel.
            Return retVal.totalResponse
        End Function
        
    End Class
    
End Namespace
