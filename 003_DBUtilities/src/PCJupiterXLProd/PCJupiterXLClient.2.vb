' A WCF client proxy that sends arrays of records to a remote service contract, one operation per
' record kind, through the channel held by its ClientBase base class. Each operation has two kinds
' of method. The first is an explicit implementation of the contract member, hidden from editor
' completion, which passes the prepared request message straight to MyBase.Channel. The second is
' a public wrapper that takes a plain array, packs it into the matching request message, and calls
' back into the hidden member through the contract interface. The synchronous wrappers unwrap the
' reply and return only its totalResponse of type responseAll, while the asynchronous wrappers
' return a task for the whole reply message. The methods keep no state of their own, so a client
' whose channel has faulted or been closed must be replaced before further calls.
Namespace PCJupiterXLProd
Partial Public Class PCJupiterXLClient
    Inherits System.ServiceModel.ClientBase(Of DBUtilities.PCJupiterXLProd.PCJupiterXL)
    Implements DBUtilities.PCJupiterXLProd.PCJupiterXL

    ''' <summary>
    ''' Explicit implementation of the contract's drwfirmrefCUDAsync member. It is given a distinct
    ''' name and marked EditorBrowsable Advanced, so callers normally use the array-taking overload
    ''' instead, and it adds nothing to the message it forwards.
    ''' </summary>
    <System.ComponentModel.EditorBrowsable(System.ComponentModel.EditorBrowsableState.Advanced)>
    Public Function PCJupiterXLProd_PCJupiterXL_drwfirmrefCUDAsync(ByVal request As DBUtilities.PCJupiterXLProd.drwfirmrefCUDRequest) As System.Threading.Tasks.Task(Of DBUtilities.PCJupiterXLProd.drwfirmrefCUDResponse1) Implements DBUtilities.PCJupiterXLProd.PCJupiterXL.drwfirmrefCUDAsync
        ' MyBase.Channel is ClientBase's typed proxy to the service, and its first use opens the
        ' client if Open was not called. On a faulted or closed client the call fails with a WCF
        ' communication exception instead of returning a task.
        Return MyBase.Channel.drwfirmrefCUDAsync(request)
    End Function

    ''' <summary>
    ''' Convenience entry point that packs the caller's array into a drwfirmrefCUDRequest message
    ''' and starts the call without waiting. The returned task yields the whole
    ''' drwfirmrefCUDResponse1, so the caller reads totalResponse from it after awaiting.
    ''' </summary>
    Public Function drwfirmrefCUDAsync(ByVal drwfirmrefRequest() As DBUtilities.PCJupiterXLProd.drwfirmrefRequest) As System.Threading.Tasks.Task(Of DBUtilities.PCJupiterXLProd.drwfirmrefCUDResponse1)
        ' A new message object is built on every call, so concurrent calls on this client never
        ' share request state.
        Dim inValue As DBUtilities.PCJupiterXLProd.drwfirmrefCUDRequest = New DBUtilities.PCJupiterXLProd.drwfirmrefCUDRequest()
        ' The array reference is stored as given, with no null or length check, so Nothing or an
        ' empty array is sent as is.
        inValue.drwfirmrefRequest = drwfirmrefRequest
        ' The cast to the contract interface routes the call to the explicit implementation above.
        ' The class has no public drwfirmrefCUDAsync that takes the message type, so without the
        ' cast the call would not resolve to it.
        Return CType(Me, DBUtilities.PCJupiterXLProd.PCJupiterXL).drwfirmrefCUDAsync(inValue)
    End Function

    ''' <summary>
    ''' Hidden explicit implementation of the synchronous climstraCUD contract member. It blocks
    ''' until the channel returns the full climstraCUDResponse1 reply.
    ''' </summary>
    <System.ComponentModel.EditorBrowsable(System.ComponentModel.EditorBrowsableState.Advanced)>
    Public Function PCJupiterXLProd_PCJupiterXL_climstraCUD(ByVal request As DBUtilities.PCJupiterXLProd.climstraCUDRequest) As DBUtilities.PCJupiterXLProd.climstraCUDResponse1 Implements DBUtilities.PCJupiterXLProd.PCJupiterXL.climstraCUD
        ' Forwards the message unchanged, so any serialization, transport or service fault error
        ' reaches the climstraCUD wrapper below as an exception.
        Return MyBase.Channel.climstraCUD(request)
    End Function

    ''' <summary>
    ''' Synchronous wrapper that sends a batch in one call. For example, a climstraRequest array of
    ''' three records becomes inValue.climstraRequest holding those same three records, and only the
    ''' reply's totalResponse is handed back.
    ''' </summary>
    Public Function climstraCUD(ByVal climstraRequest() As DBUtilities.PCJupiterXLProd.climstraRequest) As DBUtilities.PCJupiterXLProd.responseAll
        Dim inValue As DBUtilities.PCJupiterXLProd.climstraCUDRequest = New DBUtilities.PCJupiterXLProd.climstraCUDRequest()
        inValue.climstraRequest = climstraRequest
        ' Dispatches through the interface to the hidden member, which blocks on the channel. The
        ' reply wrapper is kept only long enough to read its result.
        Dim retVal As DBUtilities.PCJupiterXLProd.climstraCUDResponse1 = CType(Me, DBUtilities.PCJupiterXLProd.PCJupiterXL).climstraCUD(inValue)
        ' Unwrapping here is what gives the synchronous wrappers a responseAll return type, while
        ' the asynchronous ones hand back the wrapper message itself.
        Return retVal.totalResponse
    End Function

    ''' <summary>
    ''' Task-returning counterpart of the hidden climstraCUD member. The task comes straight from
    ''' the channel and is not awaited here.
    ''' </summary>
    <System.ComponentModel.EditorBrowsable(System.ComponentModel.EditorBrowsableState.Advanced)>
    Public Function PCJupiterXLProd_PCJupiterXL_climstraCUDAsync(ByVal request As DBUtilities.PCJupiterXLProd.climstraCUDRequest) As System.Threading.Tasks.Task(Of DBUtilities.PCJupiterXLProd.climstraCUDResponse1) Implements DBUtilities.PCJupiterXLProd.PCJupiterXL.climstraCUDAsync
        Return MyBase.Channel.climstraCUDAsync(request)
    End Function

    ''' <summary>
    ''' Builds the same request message as climstraCUD but returns the task for the full
    ''' climstraCUDResponse1, so totalResponse has to be read after the task completes.
    ''' </summary>
    Public Function climstraCUDAsync(ByVal climstraRequest() As DBUtilities.PCJupiterXLProd.climstraRequest) As System.Threading.Tasks.Task(Of DBUtilities.PCJupiterXLProd.climstraCUDResponse1)
        Dim inValue As DBUtilities.PCJupiterXLProd.climstraCUDRequest = New DBUtilities.PCJupiterXLProd.climstraCUDRequest()
        inValue.climstraRequest = climstraRequest
        ' Going through the contract interface keeps the synchronous and asynchronous paths on the
        ' same forwarding code.
        Return CType(Me, DBUtilities.PCJupiterXLProd.PCJupiterXL).climstraCUDAsync(inValue)
    End Function

    ''' <summary>
    ''' Explicit implementation for chrostraCUD. It is public but hidden from completion, and is
    ''' normally reached through the interface cast in the wrapper below.
    ''' </summary>
    <System.ComponentModel.EditorBrowsable(System.ComponentModel.EditorBrowsableState.Advanced)>
    Public Function PCJupiterXLProd_PCJupiterXL_chrostraCUD(ByVal request As DBUtilities.PCJupiterXLProd.chrostraCUDRequest) As DBUtilities.PCJupiterXLProd.chrostraCUDResponse1 Implements DBUtilities.PCJupiterXLProd.PCJupiterXL.chrostraCUD
        ' A direct hand-off to the channel, with no retry or error translation.
        Return MyBase.Channel.chrostraCUD(request)
    End Function

    ''' <summary>
    ''' Wraps chrostraRequest records in a chrostraCUDRequest message, sends them in one blocking
    ''' round trip, and returns the reply's totalResponse.
    ''' </summary>
    Public Function chrostraCUD(ByVal chrostraRequest() As DBUtilities.PCJupiterXLProd.chrostraRequest) As DBUtilities.PCJupiterXLProd.responseAll
        Dim inValue As DBUtilities.PCJupiterXLProd.chrostraCUDRequest = New DBUtilities.PCJupiterXLProd.chrostraCUDRequest()
        inValue.chrostraRequest = chrostraRequest
        ' The interface cast selects PCJupiterXLProd_PCJupiterXL_chrostraCUD, because that member
        ' is bound to the contract's chrostraCUD by its Implements clause.
        Dim retVal As DBUtilities.PCJupiterXLProd.chrostraCUDResponse1 = CType(Me, DBUtilities.PCJupiterXLProd.PCJupiterXL).chrostraCUD(inValue)
        Return retVal.totalResponse
    End Function

    ''' <summary>
    ''' Asynchronous chrostra forwarding. Whatever task the channel returns is passed back
    ''' unchanged.
    ''' </summary>
    <System.ComponentModel.EditorBrowsable(System.ComponentModel.EditorBrowsableState.Advanced)>
    Public Function PCJupiterXLProd_PCJupiterXL_chrostraCUDAsync(ByVal request As DBUtilities.PCJupiterXLProd.chrostraCUDRequest) As System.Threading.Tasks.Task(Of DBUtilities.PCJupiterXLProd.chrostraCUDResponse1) Implements DBUtilities.PCJupiterXLProd.PCJupiterXL.chrostraCUDAsync
        Return MyBase.Channel.chrostraCUDAsync(request)
    End Function

    ''' <summary>
    ''' Returns the task for the whole chrostraCUDResponse1 rather than its totalResponse, unlike
    ''' the synchronous chrostraCUD.
    ''' </summary>
    Public Function chrostraCUDAsync(ByVal chrostraRequest() As DBUtilities.PCJupiterXLProd.chrostraRequest) As System.Threading.Tasks.Task(Of DBUtilities.PCJupiterXLProd.chrostraCUDResponse1)
        Dim inValue As DBUtilities.PCJupiterXLProd.chrostraCUDRequest = New DBUtilities.PCJupiterXLProd.chrostraCUDRequest()
        inValue.chrostraRequest = chrostraRequest
        ' Because the task is returned without being awaited, completion and failure are observed
        ' by whoever awaits it.
        Return CType(Me, DBUtilities.PCJupiterXLProd.PCJupiterXL).chrostraCUDAsync(inValue)
    End Function

    ''' <summary>
    ''' Hidden explicit implementation of catchpermCUD that forwards the message to the channel and
    ''' blocks for the reply.
    ''' </summary>
    <System.ComponentModel.EditorBrowsable(System.ComponentModel.EditorBrowsableState.Advanced)>
    Public Function PCJupiterXLProd_PCJupiterXL_catchpermCUD(ByVal request As DBUtilities.PCJupiterXLProd.catchpermCUDRequest) As DBUtilities.PCJupiterXLProd.catchpermCUDResponse1 Implements DBUtilities.PCJupiterXLProd.PCJupiterXL.catchpermCUD
        Return MyBase.Channel.catchpermCUD(request)
    End Function

    ''' <summary>
    ''' Accepts a catchpermRequest array, so a batch of any length, including zero, goes in a single
    ''' call. The caller receives only the responseAll carried in totalResponse.
    ''' </summary>
    Public Function catchpermCUD(ByVal catchpermRequest() As DBUtilities.PCJupiterXLProd.catchpermRequest) As DBUtilities.PCJupiterXLProd.responseAll
        Dim inValue As DBUtilities.PCJupiterXLProd.catchpermCUDRequest = New DBUtilities.PCJupiterXLProd.catchpermCUDRequest()
        inValue.catchpermRequest = catchpermRequest
        ' The full catchpermCUDResponse1 is received here, but only its totalResponse leaves this
        ' method.
        Dim retVal As DBUtilities.PCJupiterXLProd.catchpermCUDResponse1 = CType(Me, DBUtilities.PCJupiterXLProd.PCJupiterXL).catchpermCUD(inValue)
        Return retVal.totalResponse
    End Function

    ''' <summary>
    ''' Asynchronous forwarding for catchpermCUD, kept separate so the synchronous and task-based
    ''' contract members each have their own binding.
    ''' </summary>
    <System.ComponentModel.EditorBrowsable(System.ComponentModel.EditorBrowsableState.Advanced)>
    Public Function PCJupiterXLProd_PCJupiterXL_catchpermCUDAsync(ByVal request As DBUtilities.PCJupiterXLProd.catchpermCUDRequest) As System.Threading.Tasks.Task(Of DBUtilities.PCJupiterXLProd.catchpermCUDResponse1) Implements DBUtilities.PCJupiterXLProd.PCJupiterXL.catchpermCUDAsync
        Return MyBase.Channel.catchpermCUDAsync(request)
    End Function

    ''' <summary>
    ''' Task-based catchperm wrapper. The message is built in the same way as the synchronous one,
    ''' but the caller unwraps totalResponse after awaiting.
    ''' </summary>
    Public Function catchpermCUDAsync(ByVal catchpermRequest() As DBUtilities.PCJupiterXLProd.catchpermRequest) As System.Threading.Tasks.Task(Of DBUtilities.PCJupiterXLProd.catchpermCUDResponse1)
        Dim inValue As DBUtilities.PCJupiterXLProd.catchpermCUDRequest = New DBUtilities.PCJupiterXLProd.catchpermCUDRequest()
        inValue.catchpermRequest = catchpermRequest
        Return CType(Me, DBUtilities.PCJupiterXLProd.PCJupiterXL).catchpermCUDAsync(inValue)
    End Function

    ''' <summary>
    ''' Hidden explicit implementation of drwfirmCUD. It is named with the namespace and contract
    ''' prefix so it does not clash with the public drwfirmCUD wrapper, which has a different
    ''' signature.
    ''' </summary>
    <System.ComponentModel.EditorBrowsable(System.ComponentModel.EditorBrowsableState.Advanced)>
    Public Function PCJupiterXLProd_PCJupiterXL_drwfirmCUD(ByVal request As DBUtilities.PCJupiterXLProd.drwfirmCUDRequest) As DBUtilities.PCJupiterXLProd.drwfirmCUDResponse1 Implements DBUtilities.PCJupiterXLProd.PCJupiterXL.drwfirmCUD
        Return MyBase.Channel.drwfirmCUD(request)
    End Function

    ''' <summary>
    ''' Packs drwfirmRequest records into a drwfirmCUDRequest, performs one blocking call, and
    ''' returns the reply's totalResponse.
    ''' </summary>
    Public Function drwfirmCUD(ByVal drwfirmRequest() As DBUtilities.PCJupiterXLProd.drwfirmRequest) As DBUtilities.PCJupiterXLProd.responseAll
        Dim inValue As DBUtilities.PCJupiterXLProd.drwfirmCUDRequest = New DBUtilities.PCJupiterXLProd.drwfirmCUDRequest()
        inValue.drwfirmRequest = drwfirmRequest
        ' The call goes through the interface rather than the prefixed method name, so it follows
        ' whichever member the Implements clause binds.
        Dim retVal As DBUtilities.PCJupiterXLProd.drwfirmCUDResponse1 = CType(Me, DBUtilities.PCJupiterXLProd.PCJupiterXL).drwfirmCUD(inValue)
        Return retVal.totalResponse
    End Function

    ''' <summary>
    ''' Returns the channel's task for drwfirmCUDAsync directly, with no continuation attached here.
    ''' </summary>
    <System.ComponentModel.EditorBrowsable(System.ComponentModel.EditorBrowsableState.Advanced)>
    Public Function PCJupiterXLProd_PCJupiterXL_drwfirmCUDAsync(ByVal request As DBUtilities.PCJupiterXLProd.drwfirmCUDRequest) As System.Threading.Tasks.Task(Of DBUtilities.PCJupiterXLProd.drwfirmCUDResponse1) Implements DBUtilities.PCJupiterXLProd.PCJupiterXL.drwfirmCUDAsync
        Return MyBase.Channel.drwfirmCUDAsync(request)
    End Function

    ''' <summary>
    ''' Asynchronous drwfirm wrapper. It yields the drwfirmCUDResponse1 message, not the responseAll
    ''' that the synchronous wrapper returns.
    ''' </summary>
    Public Function drwfirmCUDAsync(ByVal drwfirmRequest() As DBUtilities.PCJupiterXLProd.drwfirmRequest) As System.Threading.Tasks.Task(Of DBUtilities.PCJupiterXLProd.drwfirmCUDResponse1)
        Dim inValue As DBUtilities.PCJupiterXLProd.drwfirmCUDRequest = New DBUtilities.PCJupiterXLProd.drwfirmCUDRequest()
        inValue.drwfirmRequest = drwfirmRequest
        Return CType(Me, DBUtilities.PCJupiterXLProd.PCJupiterXL).drwfirmCUDAsync(inValue)
    End Function

    ''' <summary>
    ''' Hidden explicit implementation for borhremaCUD that forwards to the channel unchanged.
    ''' </summary>
    <System.ComponentModel.EditorBrowsable(System.ComponentModel.EditorBrowsableState.Advanced)>
    Public Function PCJupiterXLProd_PCJupiterXL_borhremaCUD(ByVal request As DBUtilities.PCJupiterXLProd.borhremaCUDRequest) As DBUtilities.PCJupiterXLProd.borhremaCUDResponse1 Implements DBUtilities.PCJupiterXLProd.PCJupiterXL.borhremaCUD
        Return MyBase.Channel.borhremaCUD(request)
    End Function

    ''' <summary>
    ''' Synchronous borhrema wrapper. For example, a two-element borhremaRequest array travels as
    ''' borhremaCUDRequest.borhremaRequest, and the caller gets back the single totalResponse for
    ''' the whole batch.
    ''' </summary>
    Public Function borhremaCUD(ByVal borhremaRequest() As DBUtilities.PCJupiterXLProd.borhremaRequest) As DBUtilities.PCJupiterXLProd.responseAll
        Dim inValue As DBUtilities.PCJupiterXLProd.borhremaCUDRequest = New DBUtilities.PCJupiterXLProd.borhremaCUDRequest()
        inValue.borhremaRequest = borhremaRequest
        ' Blocks the calling thread until the service replies or the binding's send timeout is
        ' reached, in which case WCF throws.
        Dim retVal As DBUtilities.PCJupiterXLProd.borhremaCUDResponse1 = CType(Me, DBUtilities.PCJupiterXLProd.PCJupiterXL).borhremaCUD(inValue)
        Return retVal.totalResponse
    End Function

    ''' <summary>
    ''' Task-based borhrema forwarding, exposed under a distinct name so the public async wrapper
    ''' can take an array instead of the message.
    ''' </summary>
    <System.ComponentModel.EditorBrowsable(System.ComponentModel.EditorBrowsableState.Advanced)>
    Public Function PCJupiterXLProd_PCJupiterXL_borhremaCUDAsync(ByVal request As DBUtilities.PCJupiterXLProd.borhremaCUDRequest) As System.Threading.Tasks.Task(Of DBUtilities.PCJupiterXLProd.borhremaCUDResponse1) Implements DBUtilities.PCJupiterXLProd.PCJupiterXL.borhremaCUDAsync
        Return MyBase.Channel.borhremaCUDAsync(request)
    End Function

    ''' <summary>
    ''' Returns the task for the whole borhremaCUDResponse1. Awaiting it and reading totalResponse
    ''' gives the same value the synchronous wrapper returns.
    ''' </summary>
    Public Function borhremaCUDAsync(ByVal borhremaRequest() As DBUtilities.PCJupiterXLProd.borhremaRequest) As System.Threading.Tasks.Task(Of DBUtilities.PCJupiterXLProd.borhremaCUDResponse1)
        Dim inValue As DBUtilities.PCJupiterXLProd.borhremaCUDRequest = New DBUtilities.PCJupiterXLProd.borhremaCUDRequest()
        inValue.borhremaRequest = borhremaRequest
        Return CType(Me, DBUtilities.PCJupiterXLProd.PCJupiterXL).borhremaCUDAsync(inValue)
    End Function

    ''' <summary>
    ''' Hidden explicit implementation of casingCUD. The message reaches the channel exactly as the
    ''' wrapper built it.
    ''' </summary>
    <System.ComponentModel.EditorBrowsable(System.ComponentModel.EditorBrowsableState.Advanced)>
    Public Function PCJupiterXLProd_PCJupiterXL_casingCUD(ByVal request As DBUtilities.PCJupiterXLProd.casingCUDRequest) As DBUtilities.PCJupiterXLProd.casingCUDResponse1 Implements DBUtilities.PCJupiterXLProd.PCJupiterXL.casingCUD
        Return MyBase.Channel.casingCUD(request)
    End Function

    ''' <summary>
    ''' Wraps casingRequest records in a casingCUDRequest, sends them in one blocking call, and
    ''' returns only the reply's totalResponse.
    ''' </summary>
    Public Function casingCUD(ByVal casingRequest() As DBUtilities.PCJupiterXLProd.casingRequest) As DBUtilities.PCJupiterXLProd.responseAll
        Dim inValue As DBUtilities.PCJupiterXLProd.casingCUDRequest = New DBUtilities.PCJupiterXLProd.casingCUDRequest()
        inValue.casingRequest = casingRequest
        ' Dispatch through the contract interface, needed because no public casingCUD overload
        ' accepts the message type.
        Dim retVal As DBUtilities.PCJupiterXLProd.casingCUDResponse1 = CType(Me, DBUtilities.PCJupiterXLProd.PCJupiterXL).casingCUD(inValue)
        Return retVal.totalResponse
    End Function

    ''' <summary>
    ''' Asynchronous casing forwarding. The channel creates the task and this method only relays it.
    ''' </summary>
    <System.ComponentModel.EditorBrowsable(System.ComponentModel.EditorBrowsableState.Advanced)>
    Public Function PCJupiterXLProd_PCJupiterXL_casingCUDAsync(ByVal request As DBUtilities.PCJupiterXLProd.casingCUDRequest) As System.Threading.Tasks.Task(Of DBUtilities.PCJupiterXLProd.casingCUDResponse1) Implements DBUtilities.PCJupiterXLProd.PCJupiterXL.casingCUDAsync
        Return MyBase.Channel.casingCUDAsync(request)
    End Function

    ''' <summary>
    ''' Task-based casing wrapper. The caller unwraps totalResponse from the awaited
    ''' casingCUDResponse1.
    ''' </summary>
    Public Function casingCUDAsync(ByVal casingRequest() As DBUtilities.PCJupiterXLProd.casingRequest) As System.Threading.Tasks.Task(Of DBUtilities.PCJupiterXLProd.casingCUDResponse1)
        Dim inValue As DBUtilities.PCJupiterXLProd.casingCUDRequest = New DBUtilities.PCJupiterXLProd.casingCUDRequest()
        inValue.casingRequest = casingRequest
        Return CType(Me, DBUtilities.PCJupiterXLProd.PCJupiterXL).casingCUDAsync(inValue)
    End Function

    ''' <summary>
    ''' Hidden explicit implementation of abandgroutCUD that forwards to the channel and returns the
    ''' full reply message.
    ''' </summary>
    <System.ComponentModel.EditorBrowsable(System.ComponentModel.EditorBrowsableState.Advanced)>
    Public Function PCJupiterXLProd_PCJupiterXL_abandgroutCUD(ByVal request As DBUtilities.PCJupiterXLProd.abandgroutCUDRequest) As DBUtilities.PCJupiterXLProd.abandgroutCUDResponse1 Implements DBUtilities.PCJupiterXLProd.PCJupiterXL.abandgroutCUD
        Return MyBase.Channel.abandgroutCUD(request)
    End Function

    ''' <summary>
    ''' Synchronous abandgrout wrapper that places the array into
    ''' abandgroutCUDRequest.abandgroutRequest and returns the single responseAll from the reply.
    ''' </summary>
    Public Function abandgroutCUD(ByVal abandgroutRequest() As DBUtilities.PCJupiterXLProd.abandgroutRequest) As DBUtilities.PCJupiterXLProd.responseAll
        Dim inValue As DBUtilities.PCJupiterXLProd.abandgroutCUDRequest = New DBUtilities.PCJupiterXLProd.abandgroutCUDRequest()
        inValue.abandgroutRequest = abandgroutRequest
        ' Any exception from the channel propagates out of this line unhandled, so nothing is
        ' returned on failure.
        Dim retVal As DBUtilities.PCJupiterXLProd.abandgroutCUDResponse1 = CType(Me, DBUtilities.PCJupiterXLProd.PCJupiterXL).abandgroutCUD(inValue)
        Return retVal.totalResponse
    End Function

    ''' <summary>
    ''' Asynchronous abandgrout forwarding that returns the channel's task as is.
    ''' </summary>
    <System.ComponentModel.EditorBrowsable(System.ComponentModel.EditorBrowsableState.Advanced)>
    Public Function PCJupiterXLProd_PCJupiterXL_abandgroutCUDAsync(ByVal request As DBUtilities.PCJupiterXLProd.abandgroutCUDRequest) As System.Threading.Tasks.Task(Of DBUtilities.PCJupiterXLProd.abandgroutCUDResponse1) Implements DBUtilities.PCJupiterXLProd.PCJupiterXL.abandgroutCUDAsync
        Return MyBase.Channel.abandgroutCUDAsync(request)
    End Function

    ''' <summary>
    ''' Returns the task for abandgroutCUDResponse1 rather than an unwrapped responseAll, matching
    ''' the other asynchronous wrappers.
    ''' </summary>
    Public Function abandgroutCUDAsync(ByVal abandgroutRequest() As DBUtilities.PCJupiterXLProd.abandgroutRequest) As System.Threading.Tasks.Task(Of DBUtilities.PCJupiterXLProd.abandgroutCUDResponse1)
        Dim inValue As DBUtilities.PCJupiterXLProd.abandgroutCUDRequest = New DBUtilities.PCJupiterXLProd.abandgroutCUDRequest()
        inValue.abandgroutRequest = abandgroutRequest
        Return CType(Me, DBUtilities.PCJupiterXLProd.PCJupiterXL).abandgroutCUDAsync(inValue)
    End Function

    ''' <summary>
    ''' Hidden explicit implementation of borhdiamCUD that passes its argument straight to
    ''' MyBase.Channel.
    ''' </summary>
    <System.ComponentModel.EditorBrowsable(System.ComponentModel.EditorBrowsableState.Advanced)>
    Public Function PCJupiterXLProd_PCJupiterXL_borhdiamCUD(ByVal request As DBUtilities.PCJupiterXLProd.borhdiamCUDRequest) As DBUtilities.PCJupiterXLProd.borhdiamCUDResponse1 Implements DBUtilities.PCJupiterXLProd.PCJupiterXL.borhdiamCUD
        Return MyBase.Channel.borhdiamCUD(request)
    End Function

    ''' <summary>
    ''' Packs borhdiamRequest records into one borhdiamCUDRequest so the whole array is sent in a
    ''' single blocking call, then returns totalResponse.
    ''' </summary>
    Public Function borhdiamCUD(ByVal borhdiamRequest() As DBUtilities.PCJupiterXLProd.borhdiamRequest) As DBUtilities.PCJupiterXLProd.responseAll
        Dim inValue As DBUtilities.PCJupiterXLProd.borhdiamCUDRequest = New DBUtilities.PCJupiterXLProd.borhdiamCUDRequest()
        inValue.borhdiamRequest = borhdiamRequest
        ' The interface cast is what reaches PCJupiterXLProd_PCJupiterXL_borhdiamCUD, because the
        ' contract member and the public wrapper share a name but not a parameter type.
        Dim retVal As DBUtilities.PCJupiterXLProd.borhdiamCUDResponse1 = CType(Me, DBUtilities.PCJupiterXLProd.PCJupiterXL).borhdiamCUD(inValue)
        Return retVal.totalResponse
    End Function

    ''' <summary>
    ''' Task-based borhdiam forwarding, relaying the channel's task without awaiting it.
    ''' </summary>
    <System.ComponentModel.EditorBrowsable(System.ComponentModel.EditorBrowsableState.Advanced)>
    Public Function PCJupiterXLProd_PCJupiterXL_borhdiamCUDAsync(ByVal request As DBUtilities.PCJupiterXLProd.borhdiamCUDRequest) As System.Threading.Tasks.Task(Of DBUtilities.PCJupiterXLProd.borhdiamCUDResponse1) Implements DBUtilities.PCJupiterXLProd.PCJupiterXL.borhdiamCUDAsync
        Return MyBase.Channel.borhdiamCUDAsync(request)
    End Function

    ''' <summary>
    ''' Asynchronous borhdiam wrapper. The caller awaits and reads totalResponse from the
    ''' borhdiamCUDResponse1 it yields.
    ''' </summary>
    Public Function borhdiamCUDAsync(ByVal borhdiamRequest() As DBUtilities.PCJupiterXLProd.borhdiamRequest) As System.Threading.Tasks.Task(Of DBUtilities.PCJupiterXLProd.borhdiamCUDResponse1)
        Dim inValue As DBUtilities.PCJupiterXLProd.borhdiamCUDRequest = New DBUtilities.PCJupiterXLProd.borhdiamCUDRequest()
        inValue.borhdiamRequest = borhdiamRequest
        Return CType(Me, DBUtilities.PCJupiterXLProd.PCJupiterXL).borhdiamCUDAsync(inValue)
    End Function

    ''' <summary>
    ''' Hidden explicit implementation of biostraCUD that blocks on the channel for the reply
    ''' message.
    ''' </summary>
    <System.ComponentModel.EditorBrowsable(System.ComponentModel.EditorBrowsableState.Advanced)>
    Public Function PCJupiterXLProd_PCJupiterXL_biostraCUD(ByVal request As DBUtilities.PCJupiterXLProd.biostraCUDRequest) As DBUtilities.PCJupiterXLProd.biostraCUDResponse1 Implements DBUtilities.PCJupiterXLProd.PCJupiterXL.biostraCUD
        Return MyBase.Channel.biostraCUD(request)
    End Function

    ''' <summary>
    ''' Synchronous biostra wrapper. The biostraRequest array goes out in one biostraCUDRequest and
    ''' the reply's totalResponse comes back.
    ''' </summary>
    Public Function biostraCUD(ByVal biostraRequest() As DBUtilities.PCJupiterXLProd.biostraRequest) As DBUtilities.PCJupiterXLProd.responseAll
        Dim inValue As DBUtilities.PCJupiterXLProd.biostraCUDRequest = New DBUtilities.PCJupiterXLProd.biostraCUDRequest()
        inValue.biostraRequest = biostraRequest
        ' The reply message is received in full, but only the value returned on the next line
        ' reaches the caller.
        Dim retVal As DBUtilities.PCJupiterXLProd.biostraCUDResponse1 = CType(Me, DBUtilities.PCJupiterXLProd.PCJupiterXL).biostraCUD(inValue)
        Return retVal.totalResponse
    End Function

    ''' <summary>
    ''' Asynchronous biostra forwarding, bound to the contract's biostraCUDAsync member by its
    ''' Implements clause.
    ''' </summary>
    <System.ComponentModel.EditorBrowsable(System.ComponentModel.EditorBrowsableState.Advanced)>
    Public Function PCJupiterXLProd_PCJupiterXL_biostraCUDAsync(ByVal request As DBUtilities.PCJupiterXLProd.biostraCUDRequest) As System.Threading.Tasks.Task(Of DBUtilities.PCJupiterXLProd.biostraCUDResponse1) Implements DBUtilities.PCJupiterXLProd.PCJupiterXL.biostraCUDAsync
        Return MyBase.Channel.biostraCUDAsync(request)
    End Function

    ''' <summary>
    ''' Returns the task for biostraCUDResponse1, so the result is unwrapped after awaiting rather
    ''' than here.
    ''' </summary>
    Public Function biostraCUDAsync(ByVal biostraRequest() As DBUtilities.PCJupiterXLProd.biostraRequest) As System.Threading.Tasks.Task(Of DBUtilities.PCJupiterXLProd.biostraCUDResponse1)
        Dim inValue As DBUtilities.PCJupiterXLProd.biostraCUDRequest = New DBUtilities.PCJupiterXLProd.biostraCUDRequest()
        inValue.biostraRequest = biostraRequest
        Return CType(Me, DBUtilities.PCJupiterXLProd.PCJupiterXL).biostraCUDAsync(inValue)
    End Function

    ''' <summary>
    ''' Hidden explicit implementation of analysesCUD that forwards the message unchanged.
    ''' </summary>
    <System.ComponentModel.EditorBrowsable(System.ComponentModel.EditorBrowsableState.Advanced)>
    Public Function PCJupiterXLProd_PCJupiterXL_analysesCUD(ByVal request As DBUtilities.PCJupiterXLProd.analysesCUDRequest) As DBUtilities.PCJupiterXLProd.analysesCUDResponse1 Implements DBUtilities.PCJupiterXLProd.PCJupiterXL.analysesCUD
        Return MyBase.Channel.analysesCUD(request)
    End Function

    ''' <summary>
    ''' Wraps analysesRequest records into an analysesCUDRequest and returns the totalResponse from
    ''' one blocking round trip.
    ''' </summary>
    Public Function analysesCUD(ByVal analysesRequest() As DBUtilities.PCJupiterXLProd.analysesRequest) As DBUtilities.PCJupiterXLProd.responseAll
        Dim inValue As DBUtilities.PCJupiterXLProd.analysesCUDRequest = New DBUtilities.PCJupiterXLProd.analysesCUDRequest()
        inValue.analysesRequest = analysesRequest
        ' The call is routed through the contract interface to the prefixed explicit member, which
        ' then uses the channel.
        Dim retVal As DBUtilities.PCJupiterXLProd.analysesCUDResponse1 = CType(Me, DBUtilities.PCJupiterXLProd.PCJupiterXL).analysesCUD(inValue)
        Return retVal.totalResponse
    End Function

    ''' <summary>
    ''' Task-based analyses forwarding that relays the channel's task directly.
    ''' </summary>
    <System.ComponentModel.EditorBrowsable(System.ComponentModel.EditorBrowsableState.Advanced)>
    Public Function PCJupiterXLProd_PCJupiterXL_analysesCUDAsync(ByVal request As DBUtilities.PCJupiterXLProd.analysesCUDRequest) As System.Threading.Tasks.Task(Of DBUtilities.PCJupiterXLProd.analysesCUDResponse1) Implements DBUtilities.PCJupiterXLProd.PCJupiterXL.analysesCUDAsync
        Return MyBase.Channel.analysesCUDAsync(request)
    End Function

    ''' <summary>
    ''' Asynchronous analyses wrapper that yields the whole analysesCUDResponse1 message.
    ''' </summary>
    Public Function analysesCUDAsync(ByVal analysesRequest() As DBUtilities.PCJupiterXLProd.analysesRequest) As System.Threading.Tasks.Task(Of DBUtilities.PCJupiterXLProd.analysesCUDResponse1)
        Dim inValue As DBUtilities.PCJupiterXLProd.analysesCUDRequest = New DBUtilities.PCJupiterXLProd.analysesCUDRequest()
        inValue.analysesRequest = analysesRequest
        Return CType(Me, DBUtilities.PCJupiterXLProd.PCJupiterXL).analysesCUDAsync(inValue)
    End Function

    ''' <summary>
    ''' Hidden explicit implementation of boreholeCUD, forwarding to MyBase.Channel and blocking
    ''' until the reply arrives.
    ''' </summary>
    <System.ComponentModel.EditorBrowsable(System.ComponentModel.EditorBrowsableState.Advanced)>
    Public Function PCJupiterXLProd_PCJupiterXL_boreholeCUD(ByVal request As DBUtilities.PCJupiterXLProd.boreholeCUDRequest) As DBUtilities.PCJupiterXLProd.boreholeCUDResponse1 Implements DBUtilities.PCJupiterXLProd.PCJupiterXL.boreholeCUD
        Return MyBase.Channel.boreholeCUD(request)
    End Function

    ''' <summary>
    ''' Synchronous borehole wrapper. The array is sent in one boreholeCUDRequest without any check,
    ''' and the reply's totalResponse is returned.
    ''' </summary>
    Public Function boreholeCUD(ByVal boreholeRequest() As DBUtilities.PCJupiterXLProd.boreholeRequest) As DBUtilities.PCJupiterXLProd.responseAll
        Dim inValue As DBUtilities.PCJupiterXLProd.boreholeCUDRequest = New DBUtilities.PCJupiterXLProd.boreholeCUDRequest()
        inValue.boreholeRequest = boreholeRequest
        ' The cast to the contract interface selects the explicit implementation, keeping all
        ' channel access in the hidden members.
        Dim retVal As DBUtilities.PCJupiterXLProd.boreholeCUDResponse1 = CType(Me, DBUtilities.PCJupiterXLProd.PCJupiterXL).boreholeCUD(inValue)
        Return retVal.totalResponse
    End Function

    ''' <summary>
    ''' Asynchronous borehole forwarding that returns the channel's task untouched.
    ''' </summary>
    <System.ComponentModel.EditorBrowsable(System.ComponentModel.EditorBrowsableState.Advanced)>
    Public Function PCJupiterXLProd_PCJupiterXL_boreholeCUDAsync(ByVal request As DBUtilities.PCJupiterXLProd.boreholeCUDRequest) As System.Threading.Tasks.Task(Of DBUtilities.PCJupiterXLProd.boreholeCUDResponse1) Implements DBUtilities.PCJupiterXLProd.PCJupiterXL.boreholeCUDAsync
        Return MyBase.Channel.boreholeCUDAsync(request)
    End Function

    ''' <summary>
    ''' Task-based borehole wrapper that leaves unwrapping of totalResponse to the caller after the
    ''' task completes.
    ''' </summary>
    Public Function boreholeCUDAsync(ByVal boreholeRequest() As DBUtilities.PCJupiterXLProd.boreholeRequest) As System.Threading.Tasks.Task(Of DBUtilities.PCJupiterXLProd.boreholeCUDResponse1)
        Dim inValue As DBUtilities.PCJupiterXLProd.boreholeCUDRequest = New DBUtilities.PCJupiterXLProd.boreholeCUDRequest()
        inValue.boreholeRequest = boreholeRequest
        Return CType(Me, DBUtilities.PCJupiterXLProd.PCJupiterXL).boreholeCUDAsync(inValue)
    End Function

    ''' <summary>
    ''' Hidden explicit implementation of boredocCUD that hands the message to the channel.
    ''' </summary>
    <System.ComponentModel.EditorBrowsable(System.ComponentModel.EditorBrowsableState.Advanced)>
    Public Function PCJupiterXLProd_PCJupiterXL_boredocCUD(ByVal request As DBUtilities.PCJupiterXLProd.boredocCUDRequest) As DBUtilities.PCJupiterXLProd.boredocCUDResponse1 Implements DBUtilities.PCJupiterXLProd.PCJupiterXL.boredocCUD
        Return MyBase.Channel.boredocCUD(request)
    End Function

    ''' <summary>
    ''' Sends all boredocRequest records in one boredocCUDRequest and returns the reply's
    ''' totalResponse. For example, five records give one responseAll, not five.
    ''' </summary>
    Public Function boredocCUD(ByVal boredocRequest() As DBUtilities.PCJupiterXLProd.boredocRequest) As DBUtilities.PCJupiterXLProd.responseAll
        Dim inValue As DBUtilities.PCJupiterXLProd.boredocCUDRequest = New DBUtilities.PCJupiterXLProd.boredocCUDRequest()
        inValue.boredocRequest = boredocRequest
        ' The blocking call completes the round trip before totalResponse is read on the next
        ' line.
        Dim retVal As DBUtilities.PCJupiterXLProd.boredocCUDResponse1 = CType(Me, DBUtilities.PCJupiterXLProd.PCJupiterXL).boredocCUD(inValue)
        Return retVal.totalResponse
    End Function

    ''' <summary>
    ''' Asynchronous boredoc forwarding that relays the channel's task without a continuation.
    ''' </summary>
    <System.ComponentModel.EditorBrowsable(System.ComponentModel.EditorBrowsableState.Advanced)>
    Public Function PCJupiterXLProd_PCJupiterXL_boredocCUDAsync(ByVal request As DBUtilities.PCJupiterXLProd.boredocCUDRequest) As System.Threading.Tasks.Task(Of DBUtilities.PCJupiterXLProd.boredocCUDResponse1) Implements DBUtilities.PCJupiterXLProd.PCJupiterXL.boredocCUDAsync
        Return MyBase.Channel.boredocCUDAsync(request)
    End Function

    ''' <summary>
    ''' Returns the task for boredocCUDResponse1. The caller reads totalResponse after awaiting.
    ''' </summary>
    Public Function boredocCUDAsync(ByVal boredocRequest() As DBUtilities.PCJupiterXLProd.boredocRequest) As System.Threading.Tasks.Task(Of DBUtilities.PCJupiterXLProd.boredocCUDResponse1)
        Dim inValue As DBUtilities.PCJupiterXLProd.boredocCUDRequest = New DBUtilities.PCJupiterXLProd.boredocCUDRequest()
        inValue.boredocRequest = boredocRequest
        Return CType(Me, DBUtilities.PCJupiterXLProd.PCJupiterXL).boredocCUDAsync(inValue)
    End Function

    ''' <summary>
    ''' Hidden explicit implementation of abandparamCUD that forwards the message unchanged and
    ''' blocks for the reply.
    ''' </summary>
    <System.ComponentModel.EditorBrowsable(System.ComponentModel.EditorBrowsableState.Advanced)>
    Public Function PCJupiterXLProd_PCJupiterXL_abandparamCUD(ByVal request As DBUtilities.PCJupiterXLProd.abandparamCUDRequest) As DBUtilities.PCJupiterXLProd.abandparamCUDResponse1 Implements DBUtilities.PCJupiterXLProd.PCJupiterXL.abandparamCUD
        Return MyBase.Channel.abandparamCUD(request)
    End Function

    ''' <summary>
    ''' Synchronous abandparam wrapper. The abandparamRequest array is packed into one message and
    ''' only the reply's totalResponse is returned.
    ''' </summary>
    Public Function abandparamCUD(ByVal abandparamRequest() As DBUtilities.PCJupiterXLProd.abandparamRequest) As DBUtilities.PCJupiterXLProd.responseAll
        Dim inValue As DBUtilities.PCJupiterXLProd.abandparamCUDRequest = New DBUtilities.PCJupiterXLProd.abandparamCUDRequest()
        inValue.abandparamRequest = abandparamRequest
        ' Channel failures propagate from here as exceptions, so totalResponse is read only after
        ' a successful reply.
        Dim retVal As DBUtilities.PCJupiterXLProd.abandparamCUDResponse1 = CType(Me, DBUtilities.PCJupiterXLProd.PCJupiterXL).abandparamCUD(inValue)
        Return retVal.totalResponse
    End Function

    ''' <summary>
    ''' Task-based abandparam forwarding, bound to the contract's abandparamCUDAsync member.
    ''' </summary>
    <System.ComponentModel.EditorBrowsable(System.ComponentModel.EditorBrowsableState.Advanced)>
    Public Function PCJupiterXLProd_PCJupiterXL_abandparamCUDAsync(ByVal request As DBUtilities.PCJupiterXLProd.abandparamCUDRequest) As System.Threading.Tasks.Task(Of DBUtilities.PCJupiterXLProd.abandparamCUDResponse1) Implements DBUtilities.PCJupiterXLProd.PCJupiterXL.abandparamCUDAsync
        Return MyBase.Channel.abandparamCUDAsync(request)
    End Function

    ''' <summary>
    ''' Asynchronous abandparam wrapper that yields the whole abandparamCUDResponse1 message.
    ''' </summary>
    Public Function abandparamCUDAsync(ByVal abandparamRequest() As DBUtilities.PCJupiterXLProd.abandparamRequest) As System.Threading.Tasks.Task(Of DBUtilities.PCJupiterXLProd.abandparamCUDResponse1)
        Dim inValue As DBUtilities.PCJupiterXLProd.abandparamCUDRequest = New DBUtilities.PCJupiterXLProd.abandparamCUDRequest()
        inValue.abandparamRequest = abandparamRequest
        Return CType(Me, DBUtilities.PCJupiterXLProd.PCJupiterXL).abandparamCUDAsync(inValue)
    End Function

    ''' <summary>
    ''' Hidden explicit implementation of borecatchcondCUD that passes the request straight to the
    ''' channel.
    ''' </summary>
    <System.ComponentModel.EditorBrowsable(System.ComponentModel.EditorBrowsableState.Advanced)>
    Public Function PCJupiterXLProd_PCJupiterXL_borecatchcondCUD(ByVal request As DBUtilities.PCJupiterXLProd.borecatchcondCUDRequest) As DBUtilities.PCJupiterXLProd.borecatchcondCUDResponse1 Implements DBUtilities.PCJupiterXLProd.PCJupiterXL.borecatchcondCUD
        Return MyBase.Channel.borecatchcondCUD(request)
    End Function

    ''' <summary>
    ''' Packs borecatchcondRequest records into a borecatchcondCUDRequest, makes one blocking call,
    ''' and returns totalResponse.
    ''' </summary>
    Public Function borecatchcondCUD(ByVal borecatchcondRequest() As DBUtilities.PCJupiterXLProd.borecatchcondRequest) As DBUtilities.PCJupiterXLProd.responseAll
        Dim inValue As DBUtilities.PCJupiterXLProd.borecatchcondCUDRequest = New DBUtilities.PCJupiterXLProd.borecatchcondCUDRequest()
        inValue.borecatchcondRequest = borecatchcondRequest
        ' The interface cast lets the wrapper reuse the explicit member instead of touching the
        ' channel itself.
        Dim retVal As DBUtilities.PCJupiterXLProd.borecatchcondCUDResponse1 = CType(Me, DBUtilities.PCJupiterXLProd.PCJupiterXL).borecatchcondCUD(inValue)
        Return retVal.totalResponse
    End Function

    ''' <summary>
    ''' Asynchronous borecatchcond forwarding that returns the channel's task directly.
    ''' </summary>
    <System.ComponentModel.EditorBrowsable(System.ComponentModel.EditorBrowsableState.Advanced)>
    Public Function PCJupiterXLProd_PCJupiterXL_borecatchcondCUDAsync(ByVal request As DBUtilities.PCJupiterXLProd.borecatchcondCUDRequest) As System.Threading.Tasks.Task(Of DBUtilities.PCJupiterXLProd.borecatchcondCUDResponse1) Implements DBUtilities.PCJupiterXLProd.PCJupiterXL.borecatchcondCUDAsync
        Return MyBase.Channel.borecatchcondCUDAsync(request)
    End Function

    ''' <summary>
    ''' Task-based borecatchcond wrapper. The caller unwraps totalResponse from the completed
    ''' borecatchcondCUDResponse1.
    ''' </summary>
    Public Function borecatchcondCUDAsync(ByVal borecatchcondRequest() As DBUtilities.PCJupiterXLProd.borecatchcondRequest) As System.Threading.Tasks.Task(Of DBUtilities.PCJupiterXLProd.borecatchcondCUDResponse1)
        Dim inValue As DBUtilities.PCJupiterXLProd.borecatchcondCUDRequest = New DBUtilities.PCJupiterXLProd.borecatchcondCUDRequest()
        inValue.borecatchcondRequest = borecatchcondRequest
        Return CType(Me, DBUtilities.PCJupiterXLProd.PCJupiterXL).borecatchcondCUDAsync(inValue)
    End Function

    ''' <summary>
    ''' Hidden explicit implementation of mineralsCUD that forwards to MyBase.Channel and blocks.
    ''' </summary>
    <System.ComponentModel.EditorBrowsable(System.ComponentModel.EditorBrowsableState.Advanced)>
    Public Function PCJupiterXLProd_PCJupiterXL_mineralsCUD(ByVal request As DBUtilities.PCJupiterXLProd.mineralsCUDRequest) As DBUtilities.PCJupiterXLProd.mineralsCUDResponse1 Implements DBUtilities.PCJupiterXLProd.PCJupiterXL.mineralsCUD
        Return MyBase.Channel.mineralsCUD(request)
    End Function

    ''' <summary>
    ''' Synchronous minerals wrapper that sends the mineralsRequest array as one mineralsCUDRequest
    ''' and returns the reply's single responseAll.
    ''' </summary>
    Public Function mineralsCUD(ByVal mineralsRequest() As DBUtilities.PCJupiterXLProd.mineralsRequest) As DBUtilities.PCJupiterXLProd.responseAll
        Dim inValue As DBUtilities.PCJupiterXLProd.mineralsCUDRequest = New DBUtilities.PCJupiterXLProd.mineralsCUDRequest()
        inValue.mineralsRequest = mineralsRequest
        ' The reply wrapper exists only so its totalResponse can be returned on the next line.
        Dim retVal As DBUtilities.PCJupiterXLProd.mineralsCUDResponse1 = CType(Me, DBUtilities.PCJupiterXLProd.PCJupiterXL).mineralsCUD(inValue)
        Return retVal.totalResponse
    End Function

    ''' <summary>
    ''' Task-based minerals forwarding, relaying the channel's task as is.
    ''' </summary>
    <System.ComponentModel.EditorBrowsable(System.ComponentModel.EditorBrowsableState.Advanced)>
    Public Function PCJupiterXLProd_PCJupiterXL_mineralsCUDAsync(ByVal request As DBUtilities.PCJupiterXLProd.mineralsCUDRequest) As System.Threading.Tasks.Task(Of DBUtilities.PCJupiterXLProd.mineralsCUDResponse1) Implements DBUtilities.PCJupiterXLProd.PCJupiterXL.mineralsCUDAsync
        Return MyBase.Channel.mineralsCUDAsync(request)
    End Function

    ''' <summary>
    ''' Asynchronous minerals wrapper that yields mineralsCUDResponse1 rather than responseAll.
    ''' </summary>
    Public Function mineralsCUDAsync(ByVal mineralsRequest() As DBUtilities.PCJupiterXLProd.mineralsRequest) As System.Threading.Tasks.Task(Of DBUtilities.PCJupiterXLProd.mineralsCUDResponse1)
        Dim inValue As DBUtilities.PCJupiterXLProd.mineralsCUDRequest = New DBUtilities.PCJupiterXLProd.mineralsCUDRequest()
        inValue.mineralsRequest = mineralsRequest
        Return CType(Me, DBUtilities.PCJupiterXLProd.PCJupiterXL).mineralsCUDAsync(inValue)
    End Function

    ''' <summary>
    ''' Hidden explicit implementation of localityplantCUD that forwards the message unchanged.
    ''' </summary>
    <System.ComponentModel.EditorBrowsable(System.ComponentModel.EditorBrowsableState.Advanced)>
    Public Function PCJupiterXLProd_PCJupiterXL_localityplantCUD(ByVal request As DBUtilities.PCJupiterXLProd.localityplantCUDRequest) As DBUtilities.PCJupiterXLProd.localityplantCUDResponse1 Implements DBUtilities.PCJupiterXLProd.PCJupiterXL.localityplantCUD
        Return MyBase.Channel.localityplantCUD(request)
    End Function

    ''' <summary>
    ''' Wraps localityplantRequest records in a localityplantCUDRequest, sends them in one blocking
    ''' call, and returns totalResponse.
    ''' </summary>
    Public Function localityplantCUD(ByVal localityplantRequest() As DBUtilities.PCJupiterXLProd.localityplantRequest) As DBUtilities.PCJupiterXLProd.responseAll
        Dim inValue As DBUtilities.PCJupiterXLProd.localityplantCUDRequest = New DBUtilities.PCJupiterXLProd.localityplantCUDRequest()
        inValue.localityplantRequest = localityplantRequest
        ' The call goes through the contract interface to the prefixed explicit member, which
        ' performs the channel call.
        Dim retVal As DBUtilities.PCJupiterXLProd.localityplantCUDResponse1 = CType(Me, DBUtilities.PCJupiterXLProd.PCJupiterXL).localityplantCUD(inValue)
        Return retVal.totalResponse
    End Function

    ''' <summary>
    ''' Asynchronous localityplant forwarding that returns the channel's task without awaiting it.
    ''' </summary>
    <System.ComponentModel.EditorBrowsable(System.ComponentModel.EditorBrowsableState.Advanced)>
    Public Function PCJupiterXLProd_PCJupiterXL_localityplantCUDAsync(ByVal request As DBUtilities.PCJupiterXLProd.localityplantCUDRequest) As System.Threading.Tasks.Task(Of DBUtilities.PCJupiterXLProd.localityplantCUDResponse1) Implements DBUtilities.PCJupiterXLProd.PCJupiterXL.localityplantCUDAsync
        Return MyBase.Channel.localityplantCUDAsync(request)
    End Function

    ''' <summary>
    ''' Task-based localityplant wrapper that leaves the reading of totalResponse to the awaiting
    ''' caller.
    ''' </summary>
    Public Function localityplantCUDAsync(ByVal localityplantRequest() As DBUtilities.PCJupiterXLProd.localityplantRequest) As System.Threading.Tasks.Task(Of DBUtilities.PCJupiterXLProd.localityplantCUDResponse1)
        Dim inValue As DBUtilities.PCJupiterXLProd.localityplantCUDRequest = New DBUtilities.PCJupiterXLProd.localityplantCUDRequest()
        inValue.localityplantRequest = localityplantRequest
        Return CType(Me, DBUtilities.PCJupiterXLProd.PCJupiterXL).localityplantCUDAsync(inValue)
    End Function

    ''' <summary>
    ''' Hidden explicit implementation of localityCUD, kept apart from localityplantCUD with its own
    ''' request and reply types.
    ''' </summary>
    <System.ComponentModel.EditorBrowsable(System.ComponentModel.EditorBrowsableState.Advanced)>
    Public Function PCJupiterXLProd_PCJupiterXL_localityCUD(ByVal request As DBUtilities.PCJupiterXLProd.localityCUDRequest) As DBUtilities.PCJupiterXLProd.localityCUDResponse1 Implements DBUtilities.PCJupiterXLProd.PCJupiterXL.localityCUD
        Return MyBase.Channel.localityCUD(request)
    End Function

    ''' <summary>
    ''' Synchronous locality wrapper. The localityRequest array is sent whole in one
    ''' localityCUDRequest, and the reply's totalResponse is returned.
    ''' </summary>
    Public Function localityCUD(ByVal localityRequest() As DBUtilities.PCJupiterXLProd.localityRequest) As DBUtilities.PCJupiterXLProd.responseAll
        Dim inValue As DBUtilities.PCJupiterXLProd.localityCUDRequest = New DBUtilities.PCJupiterXLProd.localityCUDRequest()
        inValue.localityRequest = localityRequest
        ' Blocks until the service answers. A WCF timeout or fault surfaces here as an exception.
        Dim retVal As DBUtilities.PCJupiterXLProd.localityCUDResponse1 = CType(Me, DBUtilities.PCJupiterXLProd.PCJupiterXL).localityCUD(inValue)
        Return retVal.totalResponse
    End Function

    ''' <summary>
    ''' Asynchronous locality forwarding that relays the channel's task unchanged.
    ''' </summary>
    <System.ComponentModel.EditorBrowsable(System.ComponentModel.EditorBrowsableState.Advanced)>
    Public Function PCJupiterXLProd_PCJupiterXL_localityCUDAsync(ByVal request As DBUtilities.PCJupiterXLProd.localityCUDRequest) As System.Threading.Tasks.Task(Of DBUtilities.PCJupiterXLProd.localityCUDResponse1) Implements DBUtilities.PCJupiterXLProd.PCJupiterXL.localityCUDAsync
        Return MyBase.Channel.localityCUDAsync(request)
    End Function

    ''' <summary>
    ''' Returns the task for localityCUDResponse1, so the caller unwraps totalResponse after
    ''' awaiting.
    ''' </summary>
    Public Function localityCUDAsync(ByVal localityRequest() As DBUtilities.PCJupiterXLProd.localityRequest) As System.Threading.Tasks.Task(Of DBUtilities.PCJupiterXLProd.localityCUDResponse1)
        Dim inValue As DBUtilities.PCJupiterXLProd.localityCUDRequest = New DBUtilities.PCJupiterXLProd.localityCUDRequest()
        inValue.localityRequest = localityRequest
        Return CType(Me, DBUtilities.PCJupiterXLProd.PCJupiterXL).localityCUDAsync(inValue)
    End Function

    ''' <summary>
    ''' Hidden explicit implementation of lithstraCUD that forwards the message to the channel and
    ''' blocks for the full reply.
    ''' </summary>
    <System.ComponentModel.EditorBrowsable(System.ComponentModel.EditorBrowsableState.Advanced)>
    Public Function PCJupiterXLProd_PCJupiterXL_lithstraCUD(ByVal request As DBUtilities.PCJupiterXLProd.lithstraCUDRequest) As DBUtilities.PCJupiterXLProd.lithstraCUDResponse1 Implements DBUtilities.PCJupiterXLProd.PCJupiterXL.lithstraCUD
        Return MyBase.Channel.lithstraCUD(request)
    End Function

    ''' <summary>
    ''' Synchronous lithstra wrapper. It packs the lithstraRequest array into one lithstraCUDRequest
    ''' and returns only the reply's totalResponse.
    ''' </summary>
    Public Function lithstraCUD(ByVal lithstraRequest() As DBUtilities.PCJupiterXLProd.lithstraRequest) As DBUtilities.PCJupiterXLProd.responseAll
        Dim inValue As DBUtilities.PCJupiterXLProd.lithstraCUDRequest = New DBUtilities.PCJupiterXLProd.lithstraCUDRequest()
        inValue.lithstraRequest = lithstraRequest
        ' The interface cast reaches PCJupiterXLProd_PCJupiterXL_lithstraCUD through its
        ' Implements binding, since no public lithstraCUD takes the message type.
        Dim retVal As DBUtilities.PCJupiterXLProd.lithstraCUDResponse1 = CType(Me, DBUtilities.PCJupiterXLProd.PCJupiterXL).lithstraCUD(inValue)
        Return retVal.totalResponse
    End Function

    ''' <summary>
    ''' Asynchronous lithstra forwarding, bound to the contract's lithstraCUDAsync member. It
    ''' returns the channel's task for the whole lithstraCUDResponse1 without awaiting it.
    ''' </summary>
    <System.ComponentModel.EditorBrowsable(System.ComponentModel.EditorBrowsableState.Advanced)>
    Public Function PCJupiterXLProd_PCJupiterXL_lithstraCUDAsync(ByVal request As DBUtilities.PCJupiterXLProd.lithstraCUDRequest) As System.Threading.Tasks.Task(Of DBUtilities.PCJupiterXLProd.lithstraCUDResponse1) Implements DBUtilities.PCJupiterXLProd.PCJupiterXL.lithstraCUDAsync
        Return MyBase.Channel.lithstraCUDAsync(request)
    End Function

End Class
End Namespace
