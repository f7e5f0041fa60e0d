' Exposes a client for a SOAP service contract, with one pair of members per operation. Most
' operations are create/update/delete calls that take an array of request items. A few are lookups
' that take a single borehole number or plant ID. Each public overload packs its arguments into a
' new message object, then calls the contract through an interface cast, which lands on the hidden
' implementing method that passes the message to the channel held by ClientBase. The synchronous
' overloads unwrap one field of the response message, while the asynchronous ones return the whole
' response message inside a Task. Nothing is validated, retried or caught on the client side, so
' service faults and communication errors reach the caller unchanged.
Namespace PCJupiterXLProd
    
    Partial Public Class PCJupiterXLClient
        Inherits System.ServiceModel.ClientBase(Of DBUtilities.PCJupiterXLProd.PCJupiterXL)
        Implements DBUtilities.PCJupiterXLProd.PCJupiterXL
        
        ''' <summary>
        ''' Builds a lithstraCUDRequest around the caller's array and starts the asynchronous call.
        ''' The returned Task yields the full lithstraCUDResponse1, not an unwrapped result, so
        ''' after awaiting, the caller must read the field it needs from that wrapper.
        ''' </summary>
        Public Function lithstraCUDAsync(ByVal lithstraRequest() As DBUtilities.PCJupiterXLProd.lithstraRequest) As System.Threading.Tasks.Task(Of DBUtilities.PCJupiterXLProd.lithstraCUDResponse1)
            ' A new message object is made on every call, so two calls on the same client never
            ' share or overwrite each other's request state.
            Dim inValue As DBUtilities.PCJupiterXLProd.lithstraCUDRequest = New DBUtilities.PCJupiterXLProd.lithstraCUDRequest()
            ' The message holds a reference to the caller's array, not a copy. There is no null or
            ' length check, so an empty array or Nothing is passed on exactly as given.
            inValue.lithstraRequest = lithstraRequest
            ' This cast is needed because the class has no method named lithstraCUDAsync that
            ' accepts a lithstraCUDRequest. Without it, the name resolves only to this array
            ' overload and the call would not compile. Through the interface, it dispatches to the
            ' member that Implements lithstraCUDAsync.
            Return CType(Me,DBUtilities.PCJupiterXLProd.PCJupiterXL).lithstraCUDAsync(inValue)
        End Function
        
        ''' <summary>
        ''' Implements the contract's lithsampCUD member for this class. Interface calls made by the
        ''' public overloads arrive here and pass straight to the channel. EditorBrowsable Advanced
        ''' hides this method from default IntelliSense listings, so callers see the array-taking
        ''' overload instead of this message-level one.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Function PCJupiterXLProd_PCJupiterXL_lithsampCUD(ByVal request As DBUtilities.PCJupiterXLProd.lithsampCUDRequest) As DBUtilities.PCJupiterXLProd.lithsampCUDResponse1 Implements DBUtilities.PCJupiterXLProd.PCJupiterXL.lithsampCUD
            ' Channel is the proxy that ClientBase holds for the contract type. Whatever it
            ' returns, or any fault or timeout it throws, goes back through this line with no
            ' transformation.
            Return MyBase.Channel.lithsampCUD(request)
        End Function
        
        ''' <summary>
        ''' Synchronous entry for lithsamp changes. For example, an array of three lithsampRequest
        ''' items travels inside one lithsampCUDRequest, so the three items cost one round trip and
        ''' the caller gets back a single responseAll.
        ''' </summary>
        Public Function lithsampCUD(ByVal lithsampRequest() As DBUtilities.PCJupiterXLProd.lithsampRequest) As DBUtilities.PCJupiterXLProd.responseAll
            ' A fresh wrapper is built per call, as in every public overload here. The client can
            ' therefore be called repeatedly without clearing earlier state.
            Dim inValue As DBUtilities.PCJupiterXLProd.lithsampCUDRequest = New DBUtilities.PCJupiterXLProd.lithsampCUDRequest()
            inValue.lithsampRequest = lithsampRequest
            ' The call blocks until the channel returns or throws. It goes through the interface
            ' so that it reaches the hidden implementing method above rather than this overload
            ' again.
            Dim retVal As DBUtilities.PCJupiterXLProd.lithsampCUDResponse1 = CType(Me,DBUtilities.PCJupiterXLProd.PCJupiterXL).lithsampCUD(inValue)
            ' Only totalResponse reaches the caller. Code that needs anything else from
            ' lithsampCUDResponse1 must use the message-level member or the async overload, which
            ' both return the whole wrapper.
            Return retVal.totalResponse
        End Function
        
        ''' <summary>
        ''' Async counterpart of the lithsamp forwarder. It hands back the channel's Task directly
        ''' instead of awaiting it, so no continuation is added and the result type stays the raw
        ''' response wrapper.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Function PCJupiterXLProd_PCJupiterXL_lithsampCUDAsync(ByVal request As DBUtilities.PCJupiterXLProd.lithsampCUDRequest) As System.Threading.Tasks.Task(Of DBUtilities.PCJupiterXLProd.lithsampCUDResponse1) Implements DBUtilities.PCJupiterXLProd.PCJupiterXL.lithsampCUDAsync
            Return MyBase.Channel.lithsampCUDAsync(request)
        End Function
        
        ''' <summary>
        ''' Returns Task(Of lithsampCUDResponse1) instead of responseAll. Code switching from the
        ''' sync overload must therefore read totalResponse itself after awaiting the task.
        ''' </summary>
        Public Function lithsampCUDAsync(ByVal lithsampRequest() As DBUtilities.PCJupiterXLProd.lithsampRequest) As System.Threading.Tasks.Task(Of DBUtilities.PCJupiterXLProd.lithsampCUDResponse1)
            Dim inValue As DBUtilities.PCJupiterXLProd.lithsampCUDRequest = New DBUtilities.PCJupiterXLProd.lithsampCUDRequest()
            ' Same reference assignment as the sync path. The client sends exactly what the caller
            ' passed, including Nothing, with no check.
            inValue.lithsampRequest = lithsampRequest
            ' The interface dispatch reaches the hidden async forwarder, since no member named
            ' lithsampCUDAsync takes a lithsampCUDRequest.
            Return CType(Me,DBUtilities.PCJupiterXLProd.PCJupiterXL).lithsampCUDAsync(inValue)
        End Function
        
        ''' <summary>
        ''' Forwarder for the intake operation's message form. It is the only member in the intake
        ''' pair that touches the channel, and both intake overloads funnel into it.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Function PCJupiterXLProd_PCJupiterXL_intakeCUD(ByVal request As DBUtilities.PCJupiterXLProd.intakeCUDRequest) As DBUtilities.PCJupiterXLProd.intakeCUDResponse1 Implements DBUtilities.PCJupiterXLProd.PCJupiterXL.intakeCUD
            ' A single channel call per intake batch. If the channel is faulted or closed, the
            ' resulting WCF exception propagates from here to the public overload and on to its
            ' caller.
            Return MyBase.Channel.intakeCUD(request)
        End Function
        
        ''' <summary>
        ''' Sync intake path: array in, responseAll out. The order of items in the array is kept in
        ''' the message, because the same array object is placed on it unchanged.
        ''' </summary>
        Public Function intakeCUD(ByVal intakeRequest() As DBUtilities.PCJupiterXLProd.intakeRequest) As DBUtilities.PCJupiterXLProd.responseAll
            Dim inValue As DBUtilities.PCJupiterXLProd.intakeCUDRequest = New DBUtilities.PCJupiterXLProd.intakeCUDRequest()
            inValue.intakeRequest = intakeRequest
            ' The result is typed as the wrapper intakeCUDResponse1. The line below extracts its
            ' totalResponse for the caller.
            Dim retVal As DBUtilities.PCJupiterXLProd.intakeCUDResponse1 = CType(Me,DBUtilities.PCJupiterXLProd.PCJupiterXL).intakeCUD(inValue)
            Return retVal.totalResponse
        End Function
        
        ''' <summary>
        ''' Async intake forwarder that returns the channel's pending Task without awaiting it.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Function PCJupiterXLProd_PCJupiterXL_intakeCUDAsync(ByVal request As DBUtilities.PCJupiterXLProd.intakeCUDRequest) As System.Threading.Tasks.Task(Of DBUtilities.PCJupiterXLProd.intakeCUDResponse1) Implements DBUtilities.PCJupiterXLProd.PCJupiterXL.intakeCUDAsync
            Return MyBase.Channel.intakeCUDAsync(request)
        End Function
        
        ''' <summary>
        ''' The Task it returns completes with the whole intakeCUDResponse1 wrapper, so
        ''' totalResponse is one member access away after awaiting.
        ''' </summary>
        Public Function intakeCUDAsync(ByVal intakeRequest() As DBUtilities.PCJupiterXLProd.intakeRequest) As System.Threading.Tasks.Task(Of DBUtilities.PCJupiterXLProd.intakeCUDResponse1)
            Dim inValue As DBUtilities.PCJupiterXLProd.intakeCUDRequest = New DBUtilities.PCJupiterXLProd.intakeCUDRequest()
            inValue.intakeRequest = intakeRequest
            ' Calling through the interface is what links this overload to the Implements member
            ' for intakeCUDAsync.
            Return CType(Me,DBUtilities.PCJupiterXLProd.PCJupiterXL).intakeCUDAsync(inValue)
        End Function
        
        ''' <summary>
        ''' Implementing method for grwsoilsampleCUD. It does no more than relay the wrapped
        ''' message, so any change to how these calls are sent belongs in the channel or binding
        ''' configuration, not here.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Function PCJupiterXLProd_PCJupiterXL_grwsoilsampleCUD(ByVal request As DBUtilities.PCJupiterXLProd.grwsoilsampleCUDRequest) As DBUtilities.PCJupiterXLProd.grwsoilsampleCUDResponse1 Implements DBUtilities.PCJupiterXLProd.PCJupiterXL.grwsoilsampleCUD
            Return MyBase.Channel.grwsoilsampleCUD(request)
        End Function
        
        ''' <summary>
        ''' Sync grwsoilsample batch. For example, passing two items sends one message holding both,
        ''' and the caller receives the single responseAll taken from the wrapper.
        ''' </summary>
        Public Function grwsoilsampleCUD(ByVal grwsoilsampleRequest() As DBUtilities.PCJupiterXLProd.grwsoilsampleRequest) As DBUtilities.PCJupiterXLProd.responseAll
            Dim inValue As DBUtilities.PCJupiterXLProd.grwsoilsampleCUDRequest = New DBUtilities.PCJupiterXLProd.grwsoilsampleCUDRequest()
            inValue.grwsoilsampleRequest = grwsoilsampleRequest
            ' This blocks the calling thread for the full round trip. Under load, callers that
            ' must stay responsive should use the async overload instead.
            Dim retVal As DBUtilities.PCJupiterXLProd.grwsoilsampleCUDResponse1 = CType(Me,DBUtilities.PCJupiterXLProd.PCJupiterXL).grwsoilsampleCUD(inValue)
            Return retVal.totalResponse
        End Function
        
        ''' <summary>
        ''' Hidden async relay for grwsoilsample messages, straight to the channel.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Function PCJupiterXLProd_PCJupiterXL_grwsoilsampleCUDAsync(ByVal request As DBUtilities.PCJupiterXLProd.grwsoilsampleCUDRequest) As System.Threading.Tasks.Task(Of DBUtilities.PCJupiterXLProd.grwsoilsampleCUDResponse1) Implements DBUtilities.PCJupiterXLProd.PCJupiterXL.grwsoilsampleCUDAsync
            Return MyBase.Channel.grwsoilsampleCUDAsync(request)
        End Function
        
        ''' <summary>
        ''' Async grwsoilsample path. It differs from the sync form only in returning the wrapper
        ''' Task instead of unwrapping totalResponse.
        ''' </summary>
        Public Function grwsoilsampleCUDAsync(ByVal grwsoilsampleRequest() As DBUtilities.PCJupiterXLProd.grwsoilsampleRequest) As System.Threading.Tasks.Task(Of DBUtilities.PCJupiterXLProd.grwsoilsampleCUDResponse1)
            Dim inValue As DBUtilities.PCJupiterXLProd.grwsoilsampleCUDRequest = New DBUtilities.PCJupiterXLProd.grwsoilsampleCUDRequest()
            inValue.grwsoilsampleRequest = grwsoilsampleRequest
            Return CType(Me,DBUtilities.PCJupiterXLProd.PCJupiterXL).grwsoilsampleCUDAsync(inValue)
        End Function
        
        ''' <summary>
        ''' Relay for outtakeCUD. This pairing repeats for every operation: an overload that wraps
        ''' the arguments, then an implementing method that sends the message.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Function PCJupiterXLProd_PCJupiterXL_outtakeCUD(ByVal request As DBUtilities.PCJupiterXLProd.outtakeCUDRequest) As DBUtilities.PCJupiterXLProd.outtakeCUDResponse1 Implements DBUtilities.PCJupiterXLProd.PCJupiterXL.outtakeCUD
            Return MyBase.Channel.outtakeCUD(request)
        End Function
        
        ''' <summary>
        ''' Sync outtake batch. The array becomes the outtakeRequest member of a new
        ''' outtakeCUDRequest, and only the wrapper's totalResponse comes back.
        ''' </summary>
        Public Function outtakeCUD(ByVal outtakeRequest() As DBUtilities.PCJupiterXLProd.outtakeRequest) As DBUtilities.PCJupiterXLProd.responseAll
            Dim inValue As DBUtilities.PCJupiterXLProd.outtakeCUDRequest = New DBUtilities.PCJupiterXLProd.outtakeCUDRequest()
            inValue.outtakeRequest = outtakeRequest
            ' Goes through the interface because the only member matching an outtakeCUDRequest
            ' argument is the hidden implementing method.
            Dim retVal As DBUtilities.PCJupiterXLProd.outtakeCUDResponse1 = CType(Me,DBUtilities.PCJupiterXLProd.PCJupiterXL).outtakeCUD(inValue)
            Return retVal.totalResponse
        End Function
        
        ''' <summary>
        ''' Async outtake relay; it returns the channel's Task directly.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Function PCJupiterXLProd_PCJupiterXL_outtakeCUDAsync(ByVal request As DBUtilities.PCJupiterXLProd.outtakeCUDRequest) As System.Threading.Tasks.Task(Of DBUtilities.PCJupiterXLProd.outtakeCUDResponse1) Implements DBUtilities.PCJupiterXLProd.PCJupiterXL.outtakeCUDAsync
            Return MyBase.Channel.outtakeCUDAsync(request)
        End Function
        
        ''' <summary>
        ''' Async outtake overload. The caller awaits the task and reads totalResponse from the
        ''' outtakeCUDResponse1 it yields.
        ''' </summary>
        Public Function outtakeCUDAsync(ByVal outtakeRequest() As DBUtilities.PCJupiterXLProd.outtakeRequest) As System.Threading.Tasks.Task(Of DBUtilities.PCJupiterXLProd.outtakeCUDResponse1)
            Dim inValue As DBUtilities.PCJupiterXLProd.outtakeCUDRequest = New DBUtilities.PCJupiterXLProd.outtakeCUDRequest()
            inValue.outtakeRequest = outtakeRequest
            Return CType(Me,DBUtilities.PCJupiterXLProd.PCJupiterXL).outtakeCUDAsync(inValue)
        End Function
        
        ''' <summary>
        ''' Message-level minorcomps member, hidden from default IntelliSense. It is reached by
        ''' interface calls from the overloads below, or directly by code holding the contract type.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Function PCJupiterXLProd_PCJupiterXL_minorcompsCUD(ByVal request As DBUtilities.PCJupiterXLProd.minorcompsCUDRequest) As DBUtilities.PCJupiterXLProd.minorcompsCUDResponse1 Implements DBUtilities.PCJupiterXLProd.PCJupiterXL.minorcompsCUD
            Return MyBase.Channel.minorcompsCUD(request)
        End Function
        
        ''' <summary>
        ''' Sync minorcomps batch. An empty array is wrapped and sent like any other, so the client
        ''' never short-circuits an empty submission.
        ''' </summary>
        Public Function minorcompsCUD(ByVal minorcompsRequest() As DBUtilities.PCJupiterXLProd.minorcompsRequest) As DBUtilities.PCJupiterXLProd.responseAll
            Dim inValue As DBUtilities.PCJupiterXLProd.minorcompsCUDRequest = New DBUtilities.PCJupiterXLProd.minorcompsCUDRequest()
            inValue.minorcompsRequest = minorcompsRequest
            ' The round trip happens here; nothing after it runs if the channel throws.
            Dim retVal As DBUtilities.PCJupiterXLProd.minorcompsCUDResponse1 = CType(Me,DBUtilities.PCJupiterXLProd.PCJupiterXL).minorcompsCUD(inValue)
            Return retVal.totalResponse
        End Function
        
        ''' <summary>
        ''' Async minorcomps relay to the channel.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Function PCJupiterXLProd_PCJupiterXL_minorcompsCUDAsync(ByVal request As DBUtilities.PCJupiterXLProd.minorcompsCUDRequest) As System.Threading.Tasks.Task(Of DBUtilities.PCJupiterXLProd.minorcompsCUDResponse1) Implements DBUtilities.PCJupiterXLProd.PCJupiterXL.minorcompsCUDAsync
            Return MyBase.Channel.minorcompsCUDAsync(request)
        End Function
        
        ''' <summary>
        ''' Async minorcomps overload. The result is the unwrapped message type, so awaiting it
        ''' gives the whole minorcompsCUDResponse1.
        ''' </summary>
        Public Function minorcompsCUDAsync(ByVal minorcompsRequest() As DBUtilities.PCJupiterXLProd.minorcompsRequest) As System.Threading.Tasks.Task(Of DBUtilities.PCJupiterXLProd.minorcompsCUDResponse1)
            Dim inValue As DBUtilities.PCJupiterXLProd.minorcompsCUDRequest = New DBUtilities.PCJupiterXLProd.minorcompsCUDRequest()
            inValue.minorcompsRequest = minorcompsRequest
            Return CType(Me,DBUtilities.PCJupiterXLProd.PCJupiterXL).minorcompsCUDAsync(inValue)
        End Function
        
        ''' <summary>
        ''' Relay for the gravpack operation's wrapped message.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Function PCJupiterXLProd_PCJupiterXL_gravpackCUD(ByVal request As DBUtilities.PCJupiterXLProd.gravpackCUDRequest) As DBUtilities.PCJupiterXLProd.gravpackCUDResponse1 Implements DBUtilities.PCJupiterXLProd.PCJupiterXL.gravpackCUD
            Return MyBase.Channel.gravpackCUD(request)
        End Function
        
        ''' <summary>
        ''' Sync gravpack batch: one message, one reply, and totalResponse is returned.
        ''' </summary>
        Public Function gravpackCUD(ByVal gravpackRequest() As DBUtilities.PCJupiterXLProd.gravpackRequest) As DBUtilities.PCJupiterXLProd.responseAll
            Dim inValue As DBUtilities.PCJupiterXLProd.gravpackCUDRequest = New DBUtilities.PCJupiterXLProd.gravpackCUDRequest()
            inValue.gravpackRequest = gravpackRequest
            ' Interface dispatch sends this to the hidden gravpack relay above.
            Dim retVal As DBUtilities.PCJupiterXLProd.gravpackCUDResponse1 = CType(Me,DBUtilities.PCJupiterXLProd.PCJupiterXL).gravpackCUD(inValue)
            Return retVal.totalResponse
        End Function
        
        ''' <summary>
        ''' Async gravpack relay, which returns the channel's Task unawaited.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Function PCJupiterXLProd_PCJupiterXL_gravpackCUDAsync(ByVal request As DBUtilities.PCJupiterXLProd.gravpackCUDRequest) As System.Threading.Tasks.Task(Of DBUtilities.PCJupiterXLProd.gravpackCUDResponse1) Implements DBUtilities.PCJupiterXLProd.PCJupiterXL.gravpackCUDAsync
            Return MyBase.Channel.gravpackCUDAsync(request)
        End Function
        
        ''' <summary>
        ''' Async gravpack overload that returns the wrapper Task for the caller to await and
        ''' unwrap.
        ''' </summary>
        Public Function gravpackCUDAsync(ByVal gravpackRequest() As DBUtilities.PCJupiterXLProd.gravpackRequest) As System.Threading.Tasks.Task(Of DBUtilities.PCJupiterXLProd.gravpackCUDResponse1)
            Dim inValue As DBUtilities.PCJupiterXLProd.gravpackCUDRequest = New DBUtilities.PCJupiterXLProd.gravpackCUDRequest()
            inValue.gravpackRequest = gravpackRequest
            Return CType(Me,DBUtilities.PCJupiterXLProd.PCJupiterXL).gravpackCUDAsync(inValue)
        End Function
        
        ''' <summary>
        ''' Relay for geotechnicsCUD messages; it keeps no state between calls.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Function PCJupiterXLProd_PCJupiterXL_geotechnicsCUD(ByVal request As DBUtilities.PCJupiterXLProd.geotechnicsCUDRequest) As DBUtilities.PCJupiterXLProd.geotechnicsCUDResponse1 Implements DBUtilities.PCJupiterXLProd.PCJupiterXL.geotechnicsCUD
            Return MyBase.Channel.geotechnicsCUD(request)
        End Function
        
        ''' <summary>
        ''' Sync geotechnics batch. For example, a three-item array becomes one
        ''' geotechnicsCUDRequest, and one responseAll comes back for all three items.
        ''' </summary>
        Public Function geotechnicsCUD(ByVal geotechnicsRequest() As DBUtilities.PCJupiterXLProd.geotechnicsRequest) As DBUtilities.PCJupiterXLProd.responseAll
            Dim inValue As DBUtilities.PCJupiterXLProd.geotechnicsCUDRequest = New DBUtilities.PCJupiterXLProd.geotechnicsCUDRequest()
            inValue.geotechnicsRequest = geotechnicsRequest
            Dim retVal As DBUtilities.PCJupiterXLProd.geotechnicsCUDResponse1 = CType(Me,DBUtilities.PCJupiterXLProd.PCJupiterXL).geotechnicsCUD(inValue)
            ' Only the totalResponse field of the reply is returned.
            Return retVal.totalResponse
        End Function
        
        ''' <summary>
        ''' Async geotechnics relay to the channel.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Function PCJupiterXLProd_PCJupiterXL_geotechnicsCUDAsync(ByVal request As DBUtilities.PCJupiterXLProd.geotechnicsCUDRequest) As System.Threading.Tasks.Task(Of DBUtilities.PCJupiterXLProd.geotechnicsCUDResponse1) Implements DBUtilities.PCJupiterXLProd.PCJupiterXL.geotechnicsCUDAsync
            Return MyBase.Channel.geotechnicsCUDAsync(request)
        End Function
        
        ''' <summary>
        ''' Async geotechnics overload. The caller reads totalResponse after awaiting.
        ''' </summary>
        Public Function geotechnicsCUDAsync(ByVal geotechnicsRequest() As DBUtilities.PCJupiterXLProd.geotechnicsRequest) As System.Threading.Tasks.Task(Of DBUtilities.PCJupiterXLProd.geotechnicsCUDResponse1)
            Dim inValue As DBUtilities.PCJupiterXLProd.geotechnicsCUDRequest = New DBUtilities.PCJupiterXLProd.geotechnicsCUDRequest()
            inValue.geotechnicsRequest = geotechnicsRequest
            Return CType(Me,DBUtilities.PCJupiterXLProd.PCJupiterXL).geotechnicsCUDAsync(inValue)
        End Function
        
        ''' <summary>
        ''' Relay for the fossils operation's message.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Function PCJupiterXLProd_PCJupiterXL_fossilsCUD(ByVal request As DBUtilities.PCJupiterXLProd.fossilsCUDRequest) As DBUtilities.PCJupiterXLProd.fossilsCUDResponse1 Implements DBUtilities.PCJupiterXLProd.PCJupiterXL.fossilsCUD
            Return MyBase.Channel.fossilsCUD(request)
        End Function
        
        ''' <summary>
        ''' Sync fossils batch that wraps the array, blocks on the call, and returns totalResponse.
        ''' </summary>
        Public Function fossilsCUD(ByVal fossilsRequest() As DBUtilities.PCJupiterXLProd.fossilsRequest) As DBUtilities.PCJupiterXLProd.responseAll
            Dim inValue As DBUtilities.PCJupiterXLProd.fossilsCUDRequest = New DBUtilities.PCJupiterXLProd.fossilsCUDRequest()
            inValue.fossilsRequest = fossilsRequest
            ' The call goes through the interface to reach the relay method that Implements
            ' fossilsCUD.
            Dim retVal As DBUtilities.PCJupiterXLProd.fossilsCUDResponse1 = CType(Me,DBUtilities.PCJupiterXLProd.PCJupiterXL).fossilsCUD(inValue)
            Return retVal.totalResponse
        End Function
        
        ''' <summary>
        ''' Async fossils relay that passes the message and returns the channel's Task.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Function PCJupiterXLProd_PCJupiterXL_fossilsCUDAsync(ByVal request As DBUtilities.PCJupiterXLProd.fossilsCUDRequest) As System.Threading.Tasks.Task(Of DBUtilities.PCJupiterXLProd.fossilsCUDResponse1) Implements DBUtilities.PCJupiterXLProd.PCJupiterXL.fossilsCUDAsync
            Return MyBase.Channel.fossilsCUDAsync(request)
        End Function
        
        ''' <summary>
        ''' Async fossils overload that yields fossilsCUDResponse1 when awaited.
        ''' </summary>
        Public Function fossilsCUDAsync(ByVal fossilsRequest() As DBUtilities.PCJupiterXLProd.fossilsRequest) As System.Threading.Tasks.Task(Of DBUtilities.PCJupiterXLProd.fossilsCUDResponse1)
            Dim inValue As DBUtilities.PCJupiterXLProd.fossilsCUDRequest = New DBUtilities.PCJupiterXLProd.fossilsCUDRequest()
            inValue.fossilsRequest = fossilsRequest
            Return CType(Me,DBUtilities.PCJupiterXLProd.PCJupiterXL).fossilsCUDAsync(inValue)
        End Function
        
        ''' <summary>
        ''' Relay for fieldwatcondCUD messages.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Function PCJupiterXLProd_PCJupiterXL_fieldwatcondCUD(ByVal request As DBUtilities.PCJupiterXLProd.fieldwatcondCUDRequest) As DBUtilities.PCJupiterXLProd.fieldwatcondCUDResponse1 Implements DBUtilities.PCJupiterXLProd.PCJupiterXL.fieldwatcondCUD
            Return MyBase.Channel.fieldwatcondCUD(request)
        End Function
        
        ''' <summary>
        ''' Sync fieldwatcond batch. As in the other batch calls, the array reference is placed on
        ''' the message with no copy or check.
        ''' </summary>
        Public Function fieldwatcondCUD(ByVal fieldwatcondRequest() As DBUtilities.PCJupiterXLProd.fieldwatcondRequest) As DBUtilities.PCJupiterXLProd.responseAll
            Dim inValue As DBUtilities.PCJupiterXLProd.fieldwatcondCUDRequest = New DBUtilities.PCJupiterXLProd.fieldwatcondCUDRequest()
            inValue.fieldwatcondRequest = fieldwatcondRequest
            Dim retVal As DBUtilities.PCJupiterXLProd.fieldwatcondCUDResponse1 = CType(Me,DBUtilities.PCJupiterXLProd.PCJupiterXL).fieldwatcondCUD(inValue)
            ' The reply wrapper is unwrapped to its totalResponse field.
            Return retVal.totalResponse
        End Function
        
        ''' <summary>
        ''' Async fieldwatcond relay to the channel.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Function PCJupiterXLProd_PCJupiterXL_fieldwatcondCUDAsync(ByVal request As DBUtilities.PCJupiterXLProd.fieldwatcondCUDRequest) As System.Threading.Tasks.Task(Of DBUtilities.PCJupiterXLProd.fieldwatcondCUDResponse1) Implements DBUtilities.PCJupiterXLProd.PCJupiterXL.fieldwatcondCUDAsync
            Return MyBase.Channel.fieldwatcondCUDAsync(request)
        End Function
        
        ''' <summary>
        ''' Async fieldwatcond overload that returns the wrapper Task.
        ''' </summary>
        Public Function fieldwatcondCUDAsync(ByVal fieldwatcondRequest() As DBUtilities.PCJupiterXLProd.fieldwatcondRequest) As System.Threading.Tasks.Task(Of DBUtilities.PCJupiterXLProd.fieldwatcondCUDResponse1)
            Dim inValue As DBUtilities.PCJupiterXLProd.fieldwatcondCUDRequest = New DBUtilities.PCJupiterXLProd.fieldwatcondCUDRequest()
            inValue.fieldwatcondRequest = fieldwatcondRequest
            Return CType(Me,DBUtilities.PCJupiterXLProd.PCJupiterXL).fieldwatcondCUDAsync(inValue)
        End Function
        
        ''' <summary>
        ''' Relay for grwchemsampleCUD messages.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Function PCJupiterXLProd_PCJupiterXL_grwchemsampleCUD(ByVal request As DBUtilities.PCJupiterXLProd.grwchemsampleCUDRequest) As DBUtilities.PCJupiterXLProd.grwchemsampleCUDResponse1 Implements DBUtilities.PCJupiterXLProd.PCJupiterXL.grwchemsampleCUD
            Return MyBase.Channel.grwchemsampleCUD(request)
        End Function
        
        ''' <summary>
        ''' Sync grwchemsample batch that returns the responseAll taken from the reply wrapper.
        ''' </summary>
        Public Function grwchemsampleCUD(ByVal grwchemsampleRequest() As DBUtilities.PCJupiterXLProd.grwchemsampleRequest) As DBUtilities.PCJupiterXLProd.responseAll
            Dim inValue As DBUtilities.PCJupiterXLProd.grwchemsampleCUDRequest = New DBUtilities.PCJupiterXLProd.grwchemsampleCUDRequest()
            inValue.grwchemsampleRequest = grwchemsampleRequest
            ' Interface dispatch to the hidden grwchemsample relay.
            Dim retVal As DBUtilities.PCJupiterXLProd.grwchemsampleCUDResponse1 = CType(Me,DBUtilities.PCJupiterXLProd.PCJupiterXL).grwchemsampleCUD(inValue)
            Return retVal.totalResponse
        End Function
        
        ''' <summary>
        ''' Async grwchemsample relay.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Function PCJupiterXLProd_PCJupiterXL_grwchemsampleCUDAsync(ByVal request As DBUtilities.PCJupiterXLProd.grwchemsampleCUDRequest) As System.Threading.Tasks.Task(Of DBUtilities.PCJupiterXLProd.grwchemsampleCUDResponse1) Implements DBUtilities.PCJupiterXLProd.PCJupiterXL.grwchemsampleCUDAsync
            Return MyBase.Channel.grwchemsampleCUDAsync(request)
        End Function
        
        ''' <summary>
        ''' Async grwchemsample overload; the caller must await it and then read totalResponse.
        ''' </summary>
        Public Function grwchemsampleCUDAsync(ByVal grwchemsampleRequest() As DBUtilities.PCJupiterXLProd.grwchemsampleRequest) As System.Threading.Tasks.Task(Of DBUtilities.PCJupiterXLProd.grwchemsampleCUDResponse1)
            Dim inValue As DBUtilities.PCJupiterXLProd.grwchemsampleCUDRequest = New DBUtilities.PCJupiterXLProd.grwchemsampleCUDRequest()
            inValue.grwchemsampleRequest = grwchemsampleRequest
            Return CType(Me,DBUtilities.PCJupiterXLProd.PCJupiterXL).grwchemsampleCUDAsync(inValue)
        End Function
        
        ''' <summary>
        ''' Relay for grwairsampleCUD messages.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Function PCJupiterXLProd_PCJupiterXL_grwairsampleCUD(ByVal request As DBUtilities.PCJupiterXLProd.grwairsampleCUDRequest) As DBUtilities.PCJupiterXLProd.grwairsampleCUDResponse1 Implements DBUtilities.PCJupiterXLProd.PCJupiterXL.grwairsampleCUD
            Return MyBase.Channel.grwairsampleCUD(request)
        End Function
        
        ''' <summary>
        ''' Sync grwairsample batch in one message and one reply.
        ''' </summary>
        Public Function grwairsampleCUD(ByVal grwairsampleRequest() As DBUtilities.PCJupiterXLProd.grwairsampleRequest) As DBUtilities.PCJupiterXLProd.responseAll
            Dim inValue As DBUtilities.PCJupiterXLProd.grwairsampleCUDRequest = New DBUtilities.PCJupiterXLProd.grwairsampleCUDRequest()
            inValue.grwairsampleRequest = grwairsampleRequest
            Dim retVal As DBUtilities.PCJupiterXLProd.grwairsampleCUDResponse1 = CType(Me,DBUtilities.PCJupiterXLProd.PCJupiterXL).grwairsampleCUD(inValue)
            Return retVal.totalResponse
        End Function
        
        ''' <summary>
        ''' Async grwairsample relay.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Function PCJupiterXLProd_PCJupiterXL_grwairsampleCUDAsync(ByVal request As DBUtilities.PCJupiterXLProd.grwairsampleCUDRequest) As System.Threading.Tasks.Task(Of DBUtilities.PCJupiterXLProd.grwairsampleCUDResponse1) Implements DBUtilities.PCJupiterXLProd.PCJupiterXL.grwairsampleCUDAsync
            Return MyBase.Channel.grwairsampleCUDAsync(request)
        End Function
        
        ''' <summary>
        ''' Async grwairsample overload that returns the wrapper Task.
        ''' </summary>
        Public Function grwairsampleCUDAsync(ByVal grwairsampleRequest() As DBUtilities.PCJupiterXLProd.grwairsampleRequest) As System.Threading.Tasks.Task(Of DBUtilities.PCJupiterXLProd.grwairsampleCUDResponse1)
            Dim inValue As DBUtilities.PCJupiterXLProd.grwairsampleCUDRequest = New DBUtilities.PCJupiterXLProd.grwairsampleCUDRequest()
            inValue.grwairsampleRequest = grwairsampleRequest
            Return CType(Me,DBUtilities.PCJupiterXLProd.PCJupiterXL).grwairsampleCUDAsync(inValue)
        End Function
        
        ''' <summary>
        ''' Relay for the grout operation's message.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Function PCJupiterXLProd_PCJupiterXL_groutCUD(ByVal request As DBUtilities.PCJupiterXLProd.groutCUDRequest) As DBUtilities.PCJupiterXLProd.groutCUDResponse1 Implements DBUtilities.PCJupiterXLProd.PCJupiterXL.groutCUD
            Return MyBase.Channel.groutCUD(request)
        End Function
        
        ''' <summary>
        ''' Sync grout batch that wraps the array, calls, and returns totalResponse.
        ''' </summary>
        Public Function groutCUD(ByVal groutRequest() As DBUtilities.PCJupiterXLProd.groutRequest) As DBUtilities.PCJupiterXLProd.responseAll
            Dim inValue As DBUtilities.PCJupiterXLProd.groutCUDRequest = New DBUtilities.PCJupiterXLProd.groutCUDRequest()
            inValue.groutRequest = groutRequest
            Dim retVal As DBUtilities.PCJupiterXLProd.groutCUDResponse1 = CType(Me,DBUtilities.PCJupiterXLProd.PCJupiterXL).groutCUD(inValue)
            Return retVal.totalResponse
        End Function
        
        ''' <summary>
        ''' Async grout relay to the channel.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Function PCJupiterXLProd_PCJupiterXL_groutCUDAsync(ByVal request As DBUtilities.PCJupiterXLProd.groutCUDRequest) As System.Threading.Tasks.Task(Of DBUtilities.PCJupiterXLProd.groutCUDResponse1) Implements DBUtilities.PCJupiterXLProd.PCJupiterXL.groutCUDAsync
            Return MyBase.Channel.groutCUDAsync(request)
        End Function
        
        ''' <summary>
        ''' Async grout overload that yields groutCUDResponse1 when awaited.
        ''' </summary>
        Public Function groutCUDAsync(ByVal groutRequest() As DBUtilities.PCJupiterXLProd.groutRequest) As System.Threading.Tasks.Task(Of DBUtilities.PCJupiterXLProd.groutCUDResponse1)
            Dim inValue As DBUtilities.PCJupiterXLProd.groutCUDRequest = New DBUtilities.PCJupiterXLProd.groutCUDRequest()
            inValue.groutRequest = groutRequest
            Return CType(Me,DBUtilities.PCJupiterXLProd.PCJupiterXL).groutCUDAsync(inValue)
        End Function
        
        ''' <summary>
        ''' Relay for the getWatlevMp lookup. Unlike the batch operations, its request message
        ''' carries a single string rather than an array.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Function PCJupiterXLProd_PCJupiterXL_getWatlevMp(ByVal request As DBUtilities.PCJupiterXLProd.getWatlevMpRequest) As DBUtilities.PCJupiterXLProd.getWatlevMpResponse1 Implements DBUtilities.PCJupiterXLProd.PCJupiterXL.getWatlevMp
            Return MyBase.Channel.getWatlevMp(request)
        End Function
        
        ''' <summary>
        ''' Sync lookup by borehole number. For example, passing a borehole string puts it in
        ''' getWatlevMpRequest.boreholeno, sends it, and returns the responseAll found in the reply.
        ''' There is no trimming or empty-string check, so the value is sent exactly as given.
        ''' </summary>
        Public Function getWatlevMp(ByVal boreholeno As String) As DBUtilities.PCJupiterXLProd.responseAll
            Dim inValue As DBUtilities.PCJupiterXLProd.getWatlevMpRequest = New DBUtilities.PCJupiterXLProd.getWatlevMpRequest()
            inValue.boreholeno = boreholeno
            Dim retVal As DBUtilities.PCJupiterXLProd.getWatlevMpResponse1 = CType(Me,DBUtilities.PCJupiterXLProd.PCJupiterXL).getWatlevMp(inValue)
            ' This reply wrapper exposes its result as getWatlevMpResponse, not totalResponse. A
            ' change copied from the batch operations must keep this field name.
            Return retVal.getWatlevMpResponse
        End Function
        
        ''' <summary>
        ''' Async relay for the borehole lookup.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Function PCJupiterXLProd_PCJupiterXL_getWatlevMpAsync(ByVal request As DBUtilities.PCJupiterXLProd.getWatlevMpRequest) As System.Threading.Tasks.Task(Of DBUtilities.PCJupiterXLProd.getWatlevMpResponse1) Implements DBUtilities.PCJupiterXLProd.PCJupiterXL.getWatlevMpAsync
            Return MyBase.Channel.getWatlevMpAsync(request)
        End Function
        
        ''' <summary>
        ''' Async borehole lookup. Awaiting it gives getWatlevMpResponse1, whose getWatlevMpResponse
        ''' member holds the result.
        ''' </summary>
        Public Function getWatlevMpAsync(ByVal boreholeno As String) As System.Threading.Tasks.Task(Of DBUtilities.PCJupiterXLProd.getWatlevMpResponse1)
            Dim inValue As DBUtilities.PCJupiterXLProd.getWatlevMpRequest = New DBUtilities.PCJupiterXLProd.getWatlevMpRequest()
            inValue.boreholeno = boreholeno
            Return CType(Me,DBUtilities.PCJupiterXLProd.PCJupiterXL).getWatlevMpAsync(inValue)
        End Function
        
        ''' <summary>
        ''' Relay for the getWRRCatchment lookup, keyed by an integer plant ID.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Function PCJupiterXLProd_PCJupiterXL_getWRRCatchment(ByVal request As DBUtilities.PCJupiterXLProd.getWRRCatchmentRequest) As DBUtilities.PCJupiterXLProd.getWRRCatchmentResponse1 Implements DBUtilities.PCJupiterXLProd.PCJupiterXL.getWRRCatchment
            Return MyBase.Channel.getWRRCatchment(request)
        End Function
        
        ''' <summary>
        ''' Sync catchment lookup. Because plantID is an Integer value type, it can never be
        ''' Nothing; a value such as 42 is written to inValue.plantID and sent as is, and zero or
        ''' negative IDs are not rejected here.
        ''' </summary>
        Public Function getWRRCatchment(ByVal plantID As Integer) As DBUtilities.PCJupiterXLProd.responseAll
            Dim inValue As DBUtilities.PCJupiterXLProd.getWRRCatchmentRequest = New DBUtilities.PCJupiterXLProd.getWRRCatchmentRequest()
            inValue.plantID = plantID
            Dim retVal As DBUtilities.PCJupiterXLProd.getWRRCatchmentResponse1 = CType(Me,DBUtilities.PCJupiterXLProd.PCJupiterXL).getWRRCatchment(inValue)
            ' The result is read from getWRRCatchmentResponse, the field name this reply uses
            ' instead of totalResponse.
            Return retVal.getWRRCatchmentResponse
        End Function
        
        ''' <summary>
        ''' Async relay for the catchment lookup.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Function PCJupiterXLProd_PCJupiterXL_getWRRCatchmentAsync(ByVal request As DBUtilities.PCJupiterXLProd.getWRRCatchmentRequest) As System.Threading.Tasks.Task(Of DBUtilities.PCJupiterXLProd.getWRRCatchmentResponse1) Implements DBUtilities.PCJupiterXLProd.PCJupiterXL.getWRRCatchmentAsync
            Return MyBase.Channel.getWRRCatchmentAsync(request)
        End Function
        
        ''' <summary>
        ''' Async catchment lookup. The caller reads getWRRCatchmentResponse from the wrapper after
        ''' awaiting.
        ''' </summary>
        Public Function getWRRCatchmentAsync(ByVal plantID As Integer) As System.Threading.Tasks.Task(Of DBUtilities.PCJupiterXLProd.getWRRCatchmentResponse1)
            Dim inValue As DBUtilities.PCJupiterXLProd.getWRRCatchmentRequest = New DBUtilities.PCJupiterXLProd.getWRRCatchmentRequest()
            inValue.plantID = plantID
            Return CType(Me,DBUtilities.PCJupiterXLProd.PCJupiterXL).getWRRCatchmentAsync(inValue)
        End Function
        
        ''' <summary>
        ''' Relay for boreholeinjunctionCUD messages.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Function PCJupiterXLProd_PCJupiterXL_boreholeinjunctionCUD(ByVal request As DBUtilities.PCJupiterXLProd.boreholeinjunctionCUDRequest) As DBUtilities.PCJupiterXLProd.boreholeinjunctionCUDResponse1 Implements DBUtilities.PCJupiterXLProd.PCJupiterXL.boreholeinjunctionCUD
            Return MyBase.Channel.boreholeinjunctionCUD(request)
        End Function
        
        ''' <summary>
        ''' Sync borehole injunction batch. The element type is boreholeInjunctionRequest with a
        ''' capital I, while the message member is boreholeinjunctionRequest, so any rename must
        ''' keep each spelling where it appears.
        ''' </summary>
        Public Function boreholeinjunctionCUD(ByVal boreholeinjunctionRequest() As DBUtilities.PCJupiterXLProd.boreholeInjunctionRequest) As DBUtilities.PCJupiterXLProd.responseAll
            Dim inValue As DBUtilities.PCJupiterXLProd.boreholeinjunctionCUDRequest = New DBUtilities.PCJupiterXLProd.boreholeinjunctionCUDRequest()
            inValue.boreholeinjunctionRequest = boreholeinjunctionRequest
            Dim retVal As DBUtilities.PCJupiterXLProd.boreholeinjunctionCUDResponse1 = CType(Me,DBUtilities.PCJupiterXLProd.PCJupiterXL).boreholeinjunctionCUD(inValue)
            ' Returns the totalResponse field of the reply.
            Return retVal.totalResponse
        End Function
        
        ''' <summary>
        ''' Async borehole injunction relay.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Function PCJupiterXLProd_PCJupiterXL_boreholeinjunctionCUDAsync(ByVal request As DBUtilities.PCJupiterXLProd.boreholeinjunctionCUDRequest) As System.Threading.Tasks.Task(Of DBUtilities.PCJupiterXLProd.boreholeinjunctionCUDResponse1) Implements DBUtilities.PCJupiterXLProd.PCJupiterXL.boreholeinjunctionCUDAsync
            Return MyBase.Channel.boreholeinjunctionCUDAsync(request)
        End Function
        
        ''' <summary>
        ''' Async borehole injunction overload that returns the wrapper Task.
        ''' </summary>
        Public Function boreholeinjunctionCUDAsync(ByVal boreholeinjunctionRequest() As DBUtilities.PCJupiterXLProd.boreholeInjunctionRequest) As System.Threading.Tasks.Task(Of DBUtilities.PCJupiterXLProd.boreholeinjunctionCUDResponse1)
            Dim inValue As DBUtilities.PCJupiterXLProd.boreholeinjunctionCUDRequest = New DBUtilities.PCJupiterXLProd.boreholeinjunctionCUDRequest()
            inValue.boreholeinjunctionRequest = boreholeinjunctionRequest
            Return CType(Me,DBUtilities.PCJupiterXLProd.PCJupiterXL).boreholeinjunctionCUDAsync(inValue)
        End Function
        
        ''' <summary>
        ''' Relay for drwplantcompanytypeCUD messages.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Function PCJupiterXLProd_PCJupiterXL_drwplantcompanytypeCUD(ByVal request As DBUtilities.PCJupiterXLProd.drwplantcompanytypeCUDRequest) As DBUtilities.PCJupiterXLProd.drwplantcompanytypeCUDResponse1 Implements DBUtilities.PCJupiterXLProd.PCJupiterXL.drwplantcompanytypeCUD
            Return MyBase.Channel.drwplantcompanytypeCUD(request)
        End Function
        
        ''' <summary>
        ''' Sync drwplantcompanytype batch that wraps the array, calls through the interface, and
        ''' returns totalResponse.
        ''' </summary>
        Public Function drwplantcompanytypeCUD(ByVal drwplantcompanytypeRequest() As DBUtilities.PCJupiterXLProd.drwplantcompanytypeRequest) As DBUtilities.PCJupiterXLProd.responseAll
            Dim inValue As DBUtilities.PCJupiterXLProd.drwplantcompanytypeCUDRequest = New DBUtilities.PCJupiterXLProd.drwplantcompanytypeCUDRequest()
            inValue.drwplantcompanytypeRequest = drwplantcompanytypeRequest
            Dim retVal As DBUtilities.PCJupiterXLProd.drwplantcompanytypeCUDResponse1 = CType(Me,DBUtilities.PCJupiterXLProd.PCJupiterXL).drwplantcompanytypeCUD(inValue)
            Return retVal.totalResponse
        End Function
        
        ''' <summary>
        ''' Async drwplantcompanytype relay.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Function PCJupiterXLProd_PCJupiterXL_drwplantcompanytypeCUDAsync(ByVal request As DBUtilities.PCJupiterXLProd.drwplantcompanytypeCUDRequest) As System.Threading.Tasks.Task(Of DBUtilities.PCJupiterXLProd.drwplantcompanytypeCUDResponse1) Implements DBUtilities.PCJupiterXLProd.PCJupiterXL.drwplantcompanytypeCUDAsync
            Return MyBase.Channel.drwplantcompanytypeCUDAsync(request)
        End Function
        
        ''' <summary>
        ''' Async drwplantcompanytype overload; it yields the wrapper when awaited.
        ''' </summary>
        Public Function drwplantcompanytypeCUDAsync(ByVal drwplantcompanytypeRequest() As DBUtilities.PCJupiterXLProd.drwplantcompanytypeRequest) As System.Threading.Tasks.Task(Of DBUtilities.PCJupiterXLProd.drwplantcompanytypeCUDResponse1)
            Dim inValue As DBUtilities.PCJupiterXLProd.drwplantcompanytypeCUDRequest = New DBUtilities.PCJupiterXLProd.drwplantcompanytypeCUDRequest()
            inValue.drwplantcompanytypeRequest = drwplantcompanytypeRequest
            Return CType(Me,DBUtilities.PCJupiterXLProd.PCJupiterXL).drwplantcompanytypeCUDAsync(inValue)
        End Function
        
        ''' <summary>
        ''' Relay for drwplantintakeCUD messages, passed unchanged to the channel.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Function PCJupiterXLProd_PCJupiterXL_drwplantintakeCUD(ByVal request As DBUtilities.PCJupiterXLProd.drwplantintakeCUDRequest) As DBUtilities.PCJupiterXLProd.drwplantintakeCUDResponse1 Implements DBUtilities.PCJupiterXLProd.PCJupiterXL.drwplantintakeCUD
            Return MyBase.Channel.drwplantintakeCUD(request)
        End Function
        
        ''' <summary>
        ''' Sync drwplantintake batch. One call sends the whole array in one message and returns the
        ''' reply's totalResponse.
        ''' </summary>
        Public Function drwplantintakeCUD(ByVal drwplantintakeRequest() As DBUtilities.PCJupiterXLProd.drwplantintakeRequest) As DBUtilities.PCJupiterXLProd.responseAll
            Dim inValue As DBUtilities.PCJupiterXLProd.drwplantintakeCUDRequest = New DBUtilities.PCJupiterXLProd.drwplantintakeCUDRequest()
            inValue.drwplantintakeRequest = drwplantintakeRequest
            ' Interface dispatch reaches the hidden drwplantintake relay above rather than this
            ' overload.
            Dim retVal As DBUtilities.PCJupiterXLProd.drwplantintakeCUDResponse1 = CType(Me,DBUtilities.PCJupiterXLProd.PCJupiterXL).drwplantintakeCUD(inValue)
            Return retVal.totalResponse
        End Function
        
        ''' <summary>
        ''' Async relay for drwplantintake messages. It returns the channel's pending Task so the
        ''' caller controls when to await it.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Function PCJupiterXLProd_PCJupiterXL_drwplantintakeCUDAsync(ByVal request As DBUtilities.PCJupiterXLProd.drwplantintakeCUDRequest) As System.Threading.Tasks.Task(Of DBUtilities.PCJupiterXLProd.drwplantintakeCUDResponse1) Implements DBUtilities.PCJupiterXLProd.PCJupiterXL.drwplantintakeCUDAsync
            Return MyBase.Channel.drwplantintakeCUDAsync(request)
        End Function
        
    End Class
    
End Namespace
