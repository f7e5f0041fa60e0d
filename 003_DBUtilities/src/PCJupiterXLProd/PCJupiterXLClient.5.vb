' Sends batches of records to a remote service through a WCF ClientBase channel and hands back the
' service's combined response for each batch. Most operations come as a pair of methods: one
' implements the PCJupiterXL contract member and passes an already-built request message straight
' to MyBase.Channel, and a public convenience method takes a plain array, packs it into a new
' request message and routes the call back through the contract interface. The synchronous
' convenience methods unwrap the reply and return only its totalResponse. The asynchronous ones
' return the Task of the whole response message, so callers read totalResponse themselves after
' awaiting. No method here holds state of its own; every call ends on the channel owned by the
' base class, so opening, closing and fault recovery of that channel are handled outside these
' methods.
Namespace PCJupiterXLProd
    
    Partial Public Class PCJupiterXLClient
        Inherits System.ServiceModel.ClientBase(Of DBUtilities.PCJupiterXLProd.PCJupiterXL)
        Implements DBUtilities.PCJupiterXLProd.PCJupiterXL
        
        ''' <summary>
        ''' All elements of the array travel together in one measuringstationCUDRequest, and the
        ''' caller gets back one responseAll for the whole batch rather than one per element; for
        ''' example, an array of three stations costs one round trip and yields one totalResponse.
        ''' </summary>
        Public Function measuringstationCUD(ByVal measuringstationRequest() As DBUtilities.PCJupiterXLProd.measuringstationRequest) As DBUtilities.PCJupiterXLProd.responseAll
            ' The wrapper is a local created on each call, so two calls running at once never
            ' share a request object inside this method.
            Dim inValue As DBUtilities.PCJupiterXLProd.measuringstationCUDRequest = New DBUtilities.PCJupiterXLProd.measuringstationCUDRequest()
            ' The array reference is stored as it is, with no null or length check, so an empty
            ' array or Nothing is not rejected here and goes on to the channel; how it is answered
            ' depends on the service.
            inValue.measuringstationRequest = measuringstationRequest
            ' The cast to the contract interface is what lets this line compile and dispatch: by
            ' class-member name, measuringstationCUD resolves only to this array overload, which
            ' cannot take a request message, so the interface member is the route to the method
            ' that implements it. A channel or service fault is not caught here and reaches the
            ' caller as an exception.
            Dim retVal As DBUtilities.PCJupiterXLProd.measuringstationCUDResponse1 = CType(Me,DBUtilities.PCJupiterXLProd.PCJupiterXL).measuringstationCUD(inValue)
            ' Only the totalResponse part of the reply is returned; the rest of the response
            ' wrapper is not passed on to the caller.
            Return retVal.totalResponse
        End Function
        
        ''' <summary>
        ''' Implements the contract's asynchronous member and is kept out of ordinary IntelliSense
        ''' listings by the EditorBrowsable attribute; it forwards the request message untouched to
        ''' the ClientBase channel and returns that channel's Task without awaiting it.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Function PCJupiterXLProd_PCJupiterXL_measuringstationCUDAsync(ByVal request As DBUtilities.PCJupiterXLProd.measuringstationCUDRequest) As System.Threading.Tasks.Task(Of DBUtilities.PCJupiterXLProd.measuringstationCUDResponse1) Implements DBUtilities.PCJupiterXLProd.PCJupiterXL.measuringstationCUDAsync
            Return MyBase.Channel.measuringstationCUDAsync(request)
        End Function
        
        ''' <summary>
        ''' Asynchronous counterpart of measuringstationCUD. Unlike the synchronous version, it
        ''' returns the Task of the full response message, so after awaiting, the caller must read
        ''' totalResponse from the result.
        ''' </summary>
        Public Function measuringstationCUDAsync(ByVal measuringstationRequest() As DBUtilities.PCJupiterXLProd.measuringstationRequest) As System.Threading.Tasks.Task(Of DBUtilities.PCJupiterXLProd.measuringstationCUDResponse1)
            Dim inValue As DBUtilities.PCJupiterXLProd.measuringstationCUDRequest = New DBUtilities.PCJupiterXLProd.measuringstationCUDRequest()
            ' Packing matches the synchronous path: one message carries the whole array, and no
            ' check is made on it.
            inValue.measuringstationRequest = measuringstationRequest
            ' The Task is handed straight back without being awaited, so failures carried by the
            ' Task surface only where the caller awaits or inspects it.
            Return CType(Me,DBUtilities.PCJupiterXLProd.PCJupiterXL).measuringstationCUDAsync(inValue)
        End Function
        
        ''' <summary>
        ''' Binds the contract's plantinjunctionCUD member, which the public plantinjunctionCUD
        ''' below reaches through an interface cast. It does no wrapping or unwrapping and returns
        ''' the reply message exactly as the channel delivers it.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Function PCJupiterXLProd_PCJupiterXL_plantinjunctionCUD(ByVal request As DBUtilities.PCJupiterXLProd.plantinjunctionCUDRequest) As DBUtilities.PCJupiterXLProd.plantinjunctionCUDResponse1 Implements DBUtilities.PCJupiterXLProd.PCJupiterXL.plantinjunctionCUD
            Return MyBase.Channel.plantinjunctionCUD(request)
        End Function
        
        Public Function plantinjunctionCUD(ByVal plantinjunctionRequest() As DBUtilities.PCJupiterXLProd.plantInjunctionRequest) As DBUtilities.PCJupiterXLProd.responseAll
            Dim inValue As DBUtilities.PCJupiterXLProd.plantinjunctionCUDRequest = New DBUtilities.PCJupiterXLProd.plantinjunctionCUDRequest()
            ' The caller's array is placed into the plantinjunctionRequest field by reference;
            ' nothing is copied or validated here.
            inValue.plantinjunctionRequest = plantinjunctionRequest
            ' This blocks until the channel returns a reply or throws. Going through the interface
            ' rather than calling Channel directly keeps every synchronous path on the same
            ' implementing method.
            Dim retVal As DBUtilities.PCJupiterXLProd.plantinjunctionCUDResponse1 = CType(Me,DBUtilities.PCJupiterXLProd.PCJupiterXL).plantinjunctionCUD(inValue)
            ' The unwrapped totalResponse is the only value the caller sees from this operation.
            Return retVal.totalResponse
        End Function
        
        ''' <summary>
        ''' Hidden contract implementation for the asynchronous plantinjunction call; it neither
        ''' awaits the channel Task nor adds any continuation to it.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Function PCJupiterXLProd_PCJupiterXL_plantinjunctionCUDAsync(ByVal request As DBUtilities.PCJupiterXLProd.plantinjunctionCUDRequest) As System.Threading.Tasks.Task(Of DBUtilities.PCJupiterXLProd.plantinjunctionCUDResponse1) Implements DBUtilities.PCJupiterXLProd.PCJupiterXL.plantinjunctionCUDAsync
            Return MyBase.Channel.plantinjunctionCUDAsync(request)
        End Function
        
        ''' <summary>
        ''' Returns plantinjunctionCUDResponse1 inside the Task rather than responseAll, so
        ''' synchronous and asynchronous callers of this operation receive different result types.
        ''' </summary>
        Public Function plantinjunctionCUDAsync(ByVal plantinjunctionRequest() As DBUtilities.PCJupiterXLProd.plantInjunctionRequest) As System.Threading.Tasks.Task(Of DBUtilities.PCJupiterXLProd.plantinjunctionCUDResponse1)
            Dim inValue As DBUtilities.PCJupiterXLProd.plantinjunctionCUDRequest = New DBUtilities.PCJupiterXLProd.plantinjunctionCUDRequest()
            inValue.plantinjunctionRequest = plantinjunctionRequest
            ' The interface cast selects the implementing method above, because the only class
            ' member named plantinjunctionCUDAsync is this array-taking overload.
            Return CType(Me,DBUtilities.PCJupiterXLProd.PCJupiterXL).plantinjunctionCUDAsync(inValue)
        End Function
        
        ''' <summary>
        ''' Forwards a prepared pltairanalysis request message to the channel unchanged; callers
        ''' holding only an array use pltairanalysisCUD below, which builds the message first.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Function PCJupiterXLProd_PCJupiterXL_pltairanalysisCUD(ByVal request As DBUtilities.PCJupiterXLProd.pltairanalysisCUDRequest) As DBUtilities.PCJupiterXLProd.pltairanalysisCUDResponse1 Implements DBUtilities.PCJupiterXLProd.PCJupiterXL.pltairanalysisCUD
            Return MyBase.Channel.pltairanalysisCUD(request)
        End Function
        
        ''' <summary>
        ''' One request message per call no matter how many pltairanalysisRequest elements are
        ''' passed; the reply is a single combined responseAll.
        ''' </summary>
        Public Function pltairanalysisCUD(ByVal pltairanalysisRequest() As DBUtilities.PCJupiterXLProd.pltairanalysisRequest) As DBUtilities.PCJupiterXLProd.responseAll
            Dim inValue As DBUtilities.PCJupiterXLProd.pltairanalysisCUDRequest = New DBUtilities.PCJupiterXLProd.pltairanalysisCUDRequest()
            ' Array stored by reference with no null or empty check.
            inValue.pltairanalysisRequest = pltairanalysisRequest
            ' Any exception raised by the channel propagates out of this method, because nothing
            ' here catches it.
            Dim retVal As DBUtilities.PCJupiterXLProd.pltairanalysisCUDResponse1 = CType(Me,DBUtilities.PCJupiterXLProd.PCJupiterXL).pltairanalysisCUD(inValue)
            ' Returns only the totalResponse of the reply message.
            Return retVal.totalResponse
        End Function
        
        ''' <summary>
        ''' Asynchronous implementation for pltairanalysis; the channel's Task is returned directly,
        ''' so a cancelled or faulted call shows up only on that Task.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Function PCJupiterXLProd_PCJupiterXL_pltairanalysisCUDAsync(ByVal request As DBUtilities.PCJupiterXLProd.pltairanalysisCUDRequest) As System.Threading.Tasks.Task(Of DBUtilities.PCJupiterXLProd.pltairanalysisCUDResponse1) Implements DBUtilities.PCJupiterXLProd.PCJupiterXL.pltairanalysisCUDAsync
            Return MyBase.Channel.pltairanalysisCUDAsync(request)
        End Function
        
        ''' <summary>
        ''' Same packing as pltairanalysisCUD, but the unwrapping step is left to the caller, who
        ''' reads totalResponse after awaiting.
        ''' </summary>
        Public Function pltairanalysisCUDAsync(ByVal pltairanalysisRequest() As DBUtilities.PCJupiterXLProd.pltairanalysisRequest) As System.Threading.Tasks.Task(Of DBUtilities.PCJupiterXLProd.pltairanalysisCUDResponse1)
            Dim inValue As DBUtilities.PCJupiterXLProd.pltairanalysisCUDRequest = New DBUtilities.PCJupiterXLProd.pltairanalysisCUDRequest()
            inValue.pltairanalysisRequest = pltairanalysisRequest
            ' Dispatch goes through the interface so that it binds to the implementing method
            ' rather than to this overload.
            Return CType(Me,DBUtilities.PCJupiterXLProd.PCJupiterXL).pltairanalysisCUDAsync(inValue)
        End Function
        
        ''' <summary>
        ''' Contract implementation for pltairsampledocCUD that passes the request message to the
        ''' channel and returns the reply message unchanged.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Function PCJupiterXLProd_PCJupiterXL_pltairsampledocCUD(ByVal request As DBUtilities.PCJupiterXLProd.pltairsampledocCUDRequest) As DBUtilities.PCJupiterXLProd.pltairsampledocCUDResponse1 Implements DBUtilities.PCJupiterXLProd.PCJupiterXL.pltairsampledocCUD
            Return MyBase.Channel.pltairsampledocCUD(request)
        End Function
        
        ''' <summary>
        ''' Takes an array of pltairsampledocRequest, sends it as one message and returns one
        ''' responseAll for the whole array.
        ''' </summary>
        Public Function pltairsampledocCUD(ByVal pltairsampledocRequest() As DBUtilities.PCJupiterXLProd.pltairsampledocRequest) As DBUtilities.PCJupiterXLProd.responseAll
            Dim inValue As DBUtilities.PCJupiterXLProd.pltairsampledocCUDRequest = New DBUtilities.PCJupiterXLProd.pltairsampledocCUDRequest()
            ' No defensive copy is made: changing the array after this line and before the call
            ' completes changes what is sent.
            inValue.pltairsampledocRequest = pltairsampledocRequest
            ' Synchronous round trip through the interface implementation; faults reach the caller
            ' unhandled.
            Dim retVal As DBUtilities.PCJupiterXLProd.pltairsampledocCUDResponse1 = CType(Me,DBUtilities.PCJupiterXLProd.PCJupiterXL).pltairsampledocCUD(inValue)
            ' Only the combined totalResponse leaves this method.
            Return retVal.totalResponse
        End Function
        
        ''' <summary>
        ''' Hidden asynchronous implementation; it returns the channel Task as it is, without
        ''' awaiting or wrapping it.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Function PCJupiterXLProd_PCJupiterXL_pltairsampledocCUDAsync(ByVal request As DBUtilities.PCJupiterXLProd.pltairsampledocCUDRequest) As System.Threading.Tasks.Task(Of DBUtilities.PCJupiterXLProd.pltairsampledocCUDResponse1) Implements DBUtilities.PCJupiterXLProd.PCJupiterXL.pltairsampledocCUDAsync
            Return MyBase.Channel.pltairsampledocCUDAsync(request)
        End Function
        
        ''' <summary>
        ''' Asynchronous form of pltairsampledocCUD, returning the full pltairsampledocCUDResponse1
        ''' rather than its totalResponse.
        ''' </summary>
        Public Function pltairsampledocCUDAsync(ByVal pltairsampledocRequest() As DBUtilities.PCJupiterXLProd.pltairsampledocRequest) As System.Threading.Tasks.Task(Of DBUtilities.PCJupiterXLProd.pltairsampledocCUDResponse1)
            Dim inValue As DBUtilities.PCJupiterXLProd.pltairsampledocCUDRequest = New DBUtilities.PCJupiterXLProd.pltairsampledocCUDRequest()
            inValue.pltairsampledocRequest = pltairsampledocRequest
            ' The interface cast routes to the method that implements pltairsampledocCUDAsync; the
            ' Task is returned unawaited.
            Return CType(Me,DBUtilities.PCJupiterXLProd.PCJupiterXL).pltairsampledocCUDAsync(inValue)
        End Function
        
        ''' <summary>
        ''' Passes the pltairsampleremark request message straight to the channel; it is the
        ''' implementing method that the public overload below reaches through the interface cast.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Function PCJupiterXLProd_PCJupiterXL_pltairsampleremarkCUD(ByVal request As DBUtilities.PCJupiterXLProd.pltairsampleremarkCUDRequest) As DBUtilities.PCJupiterXLProd.pltairsampleremarkCUDResponse1 Implements DBUtilities.PCJupiterXLProd.PCJupiterXL.pltairsampleremarkCUD
            Return MyBase.Channel.pltairsampleremarkCUD(request)
        End Function
        
        ''' <summary>
        ''' Packs pltairsampleremarkRequest items into a single message; an array of five items
        ''' still gives one call and one responseAll.
        ''' </summary>
        Public Function pltairsampleremarkCUD(ByVal pltairsampleremarkRequest() As DBUtilities.PCJupiterXLProd.pltairsampleremarkRequest) As DBUtilities.PCJupiterXLProd.responseAll
            Dim inValue As DBUtilities.PCJupiterXLProd.pltairsampleremarkCUDRequest = New DBUtilities.PCJupiterXLProd.pltairsampleremarkCUDRequest()
            ' The array goes into the message by reference, including when it is empty or Nothing.
            inValue.pltairsampleremarkRequest = pltairsampleremarkRequest
            ' Blocks on the channel; no retry or error handling happens here.
            Dim retVal As DBUtilities.PCJupiterXLProd.pltairsampleremarkCUDResponse1 = CType(Me,DBUtilities.PCJupiterXLProd.PCJupiterXL).pltairsampleremarkCUD(inValue)
            ' The reply wrapper is reduced to its totalResponse.
            Return retVal.totalResponse
        End Function
        
        ''' <summary>
        ''' Asynchronous implementation for pltairsampleremark; the channel's Task is returned
        ''' directly.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Function PCJupiterXLProd_PCJupiterXL_pltairsampleremarkCUDAsync(ByVal request As DBUtilities.PCJupiterXLProd.pltairsampleremarkCUDRequest) As System.Threading.Tasks.Task(Of DBUtilities.PCJupiterXLProd.pltairsampleremarkCUDResponse1) Implements DBUtilities.PCJupiterXLProd.PCJupiterXL.pltairsampleremarkCUDAsync
            Return MyBase.Channel.pltairsampleremarkCUDAsync(request)
        End Function
        
        ''' <summary>
        ''' Callers await this and then take totalResponse from the result themselves, unlike with
        ''' the synchronous overload.
        ''' </summary>
        Public Function pltairsampleremarkCUDAsync(ByVal pltairsampleremarkRequest() As DBUtilities.PCJupiterXLProd.pltairsampleremarkRequest) As System.Threading.Tasks.Task(Of DBUtilities.PCJupiterXLProd.pltairsampleremarkCUDResponse1)
            Dim inValue As DBUtilities.PCJupiterXLProd.pltairsampleremarkCUDRequest = New DBUtilities.PCJupiterXLProd.pltairsampleremarkCUDRequest()
            inValue.pltairsampleremarkRequest = pltairsampleremarkRequest
            ' The Task is not awaited here, so failures are observed only by the caller.
            Return CType(Me,DBUtilities.PCJupiterXLProd.PCJupiterXL).pltairsampleremarkCUDAsync(inValue)
        End Function
        
        ''' <summary>
        ''' Contract implementation that sends a prepared pltchemanalysis request message and
        ''' returns the reply message as received.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Function PCJupiterXLProd_PCJupiterXL_pltchemanalysisCUD(ByVal request As DBUtilities.PCJupiterXLProd.pltchemanalysisCUDRequest) As DBUtilities.PCJupiterXLProd.pltchemanalysisCUDResponse1 Implements DBUtilities.PCJupiterXLProd.PCJupiterXL.pltchemanalysisCUD
            Return MyBase.Channel.pltchemanalysisCUD(request)
        End Function
        
        ''' <summary>
        ''' Wraps an array of pltchemanalysisRequest in one message and returns the single
        ''' responseAll for the batch.
        ''' </summary>
        Public Function pltchemanalysisCUD(ByVal pltchemanalysisRequest() As DBUtilities.PCJupiterXLProd.pltchemanalysisRequest) As DBUtilities.PCJupiterXLProd.responseAll
            Dim inValue As DBUtilities.PCJupiterXLProd.pltchemanalysisCUDRequest = New DBUtilities.PCJupiterXLProd.pltchemanalysisCUDRequest()
            ' Stored without validation or copying.
            inValue.pltchemanalysisRequest = pltchemanalysisRequest
            ' The call goes through the contract interface so that it reaches the implementing
            ' method; exceptions from the channel pass through.
            Dim retVal As DBUtilities.PCJupiterXLProd.pltchemanalysisCUDResponse1 = CType(Me,DBUtilities.PCJupiterXLProd.PCJupiterXL).pltchemanalysisCUD(inValue)
            ' Only totalResponse is returned to the caller.
            Return retVal.totalResponse
        End Function
        
        ''' <summary>
        ''' Asynchronous implementation for pltchemanalysis, returning the channel Task unawaited.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Function PCJupiterXLProd_PCJupiterXL_pltchemanalysisCUDAsync(ByVal request As DBUtilities.PCJupiterXLProd.pltchemanalysisCUDRequest) As System.Threading.Tasks.Task(Of DBUtilities.PCJupiterXLProd.pltchemanalysisCUDResponse1) Implements DBUtilities.PCJupiterXLProd.PCJupiterXL.pltchemanalysisCUDAsync
            Return MyBase.Channel.pltchemanalysisCUDAsync(request)
        End Function
        
        ''' <summary>
        ''' Result type is the Task of pltchemanalysisCUDResponse1; the caller extracts
        ''' totalResponse after awaiting.
        ''' </summary>
        Public Function pltchemanalysisCUDAsync(ByVal pltchemanalysisRequest() As DBUtilities.PCJupiterXLProd.pltchemanalysisRequest) As System.Threading.Tasks.Task(Of DBUtilities.PCJupiterXLProd.pltchemanalysisCUDResponse1)
            Dim inValue As DBUtilities.PCJupiterXLProd.pltchemanalysisCUDRequest = New DBUtilities.PCJupiterXLProd.pltchemanalysisCUDRequest()
            inValue.pltchemanalysisRequest = pltchemanalysisRequest
            ' Routes through the interface member, since by name only this array overload is
            ' visible on the class.
            Return CType(Me,DBUtilities.PCJupiterXLProd.PCJupiterXL).pltchemanalysisCUDAsync(inValue)
        End Function
        
        ''' <summary>
        ''' Sends the pltchemsampledoc request message to the channel with no change to the request
        ''' or the reply.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Function PCJupiterXLProd_PCJupiterXL_pltchemsampledocCUD(ByVal request As DBUtilities.PCJupiterXLProd.pltchemsampledocCUDRequest) As DBUtilities.PCJupiterXLProd.pltchemsampledocCUDResponse1 Implements DBUtilities.PCJupiterXLProd.PCJupiterXL.pltchemsampledocCUD
            Return MyBase.Channel.pltchemsampledocCUD(request)
        End Function
        
        ''' <summary>
        ''' One message and one responseAll per call for the whole pltchemsampledocRequest array.
        ''' </summary>
        Public Function pltchemsampledocCUD(ByVal pltchemsampledocRequest() As DBUtilities.PCJupiterXLProd.pltchemsampledocRequest) As DBUtilities.PCJupiterXLProd.responseAll
            Dim inValue As DBUtilities.PCJupiterXLProd.pltchemsampledocCUDRequest = New DBUtilities.PCJupiterXLProd.pltchemsampledocCUDRequest()
            ' Reference assignment only; an empty array is not rejected here.
            inValue.pltchemsampledocRequest = pltchemsampledocRequest
            ' Synchronous call through the interface implementation; faults propagate to the
            ' caller.
            Dim retVal As DBUtilities.PCJupiterXLProd.pltchemsampledocCUDResponse1 = CType(Me,DBUtilities.PCJupiterXLProd.PCJupiterXL).pltchemsampledocCUD(inValue)
            ' The rest of the reply wrapper is not passed on; only totalResponse is.
            Return retVal.totalResponse
        End Function
        
        ''' <summary>
        ''' Hidden asynchronous implementation; the channel Task is returned directly.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Function PCJupiterXLProd_PCJupiterXL_pltchemsampledocCUDAsync(ByVal request As DBUtilities.PCJupiterXLProd.pltchemsampledocCUDRequest) As System.Threading.Tasks.Task(Of DBUtilities.PCJupiterXLProd.pltchemsampledocCUDResponse1) Implements DBUtilities.PCJupiterXLProd.PCJupiterXL.pltchemsampledocCUDAsync
            Return MyBase.Channel.pltchemsampledocCUDAsync(request)
        End Function
        
        ''' <summary>
        ''' Same message building as pltchemsampledocCUD, but the Task carries the whole response
        ''' message.
        ''' </summary>
        Public Function pltchemsampledocCUDAsync(ByVal pltchemsampledocRequest() As DBUtilities.PCJupiterXLProd.pltchemsampledocRequest) As System.Threading.Tasks.Task(Of DBUtilities.PCJupiterXLProd.pltchemsampledocCUDResponse1)
            Dim inValue As DBUtilities.PCJupiterXLProd.pltchemsampledocCUDRequest = New DBUtilities.PCJupiterXLProd.pltchemsampledocCUDRequest()
            inValue.pltchemsampledocRequest = pltchemsampledocRequest
            ' No await here; the caller observes completion and faults.
            Return CType(Me,DBUtilities.PCJupiterXLProd.PCJupiterXL).pltchemsampledocCUDAsync(inValue)
        End Function
        
        ''' <summary>
        ''' Contract implementation for pltchemsampleremark that passes the request message straight
        ''' to the channel.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Function PCJupiterXLProd_PCJupiterXL_pltchemsampleremarkCUD(ByVal request As DBUtilities.PCJupiterXLProd.pltchemsampleremarkCUDRequest) As DBUtilities.PCJupiterXLProd.pltchemsampleremarkCUDResponse1 Implements DBUtilities.PCJupiterXLProd.PCJupiterXL.pltchemsampleremarkCUD
            Return MyBase.Channel.pltchemsampleremarkCUD(request)
        End Function
        
        ''' <summary>
        ''' Batches all pltchemsampleremarkRequest items into one message; for example, two remarks
        ''' give one call and one combined responseAll.
        ''' </summary>
        Public Function pltchemsampleremarkCUD(ByVal pltchemsampleremarkRequest() As DBUtilities.PCJupiterXLProd.pltchemsampleremarkRequest) As DBUtilities.PCJupiterXLProd.responseAll
            Dim inValue As DBUtilities.PCJupiterXLProd.pltchemsampleremarkCUDRequest = New DBUtilities.PCJupiterXLProd.pltchemsampleremarkCUDRequest()
            ' Array placed in the message by reference, unchecked.
            inValue.pltchemsampleremarkRequest = pltchemsampleremarkRequest
            ' Blocks until the reply arrives or the channel throws; nothing is caught.
            Dim retVal As DBUtilities.PCJupiterXLProd.pltchemsampleremarkCUDResponse1 = CType(Me,DBUtilities.PCJupiterXLProd.PCJupiterXL).pltchemsampleremarkCUD(inValue)
            ' Returns the combined totalResponse only.
            Return retVal.totalResponse
        End Function
        
        ''' <summary>
        ''' Asynchronous implementation for pltchemsampleremark; the channel Task is returned as it
        ''' is.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Function PCJupiterXLProd_PCJupiterXL_pltchemsampleremarkCUDAsync(ByVal request As DBUtilities.PCJupiterXLProd.pltchemsampleremarkCUDRequest) As System.Threading.Tasks.Task(Of DBUtilities.PCJupiterXLProd.pltchemsampleremarkCUDResponse1) Implements DBUtilities.PCJupiterXLProd.PCJupiterXL.pltchemsampleremarkCUDAsync
            Return MyBase.Channel.pltchemsampleremarkCUDAsync(request)
        End Function
        
        ''' <summary>
        ''' Returns the Task of pltchemsampleremarkCUDResponse1, leaving the extraction of
        ''' totalResponse to the caller.
        ''' </summary>
        Public Function pltchemsampleremarkCUDAsync(ByVal pltchemsampleremarkRequest() As DBUtilities.PCJupiterXLProd.pltchemsampleremarkRequest) As System.Threading.Tasks.Task(Of DBUtilities.PCJupiterXLProd.pltchemsampleremarkCUDResponse1)
            Dim inValue As DBUtilities.PCJupiterXLProd.pltchemsampleremarkCUDRequest = New DBUtilities.PCJupiterXLProd.pltchemsampleremarkCUDRequest()
            inValue.pltchemsampleremarkRequest = pltchemsampleremarkRequest
            ' Dispatch goes through the interface to the implementing method, unawaited.
            Return CType(Me,DBUtilities.PCJupiterXLProd.PCJupiterXL).pltchemsampleremarkCUDAsync(inValue)
        End Function
        
        ''' <summary>
        ''' Forwards the poiairanalysis request message to the channel unchanged and returns the
        ''' reply message as received.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Function PCJupiterXLProd_PCJupiterXL_poiairanalysisCUD(ByVal request As DBUtilities.PCJupiterXLProd.poiairanalysisCUDRequest) As DBUtilities.PCJupiterXLProd.poiairanalysisCUDResponse1 Implements DBUtilities.PCJupiterXLProd.PCJupiterXL.poiairanalysisCUD
            Return MyBase.Channel.poiairanalysisCUD(request)
        End Function
        
        ''' <summary>
        ''' One message per poiairanalysisRequest array; the reply is a single responseAll for the
        ''' batch.
        ''' </summary>
        Public Function poiairanalysisCUD(ByVal poiairanalysisRequest() As DBUtilities.PCJupiterXLProd.poiairanalysisRequest) As DBUtilities.PCJupiterXLProd.responseAll
            Dim inValue As DBUtilities.PCJupiterXLProd.poiairanalysisCUDRequest = New DBUtilities.PCJupiterXLProd.poiairanalysisCUDRequest()
            ' No null, empty or copy handling on the array.
            inValue.poiairanalysisRequest = poiairanalysisRequest
            ' Synchronous round trip through the interface implementation; exceptions reach the
            ' caller.
            Dim retVal As DBUtilities.PCJupiterXLProd.poiairanalysisCUDResponse1 = CType(Me,DBUtilities.PCJupiterXLProd.PCJupiterXL).poiairanalysisCUD(inValue)
            ' Only totalResponse is returned.
            Return retVal.totalResponse
        End Function
        
        ''' <summary>
        ''' Hidden asynchronous implementation; it returns the channel Task without awaiting it.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Function PCJupiterXLProd_PCJupiterXL_poiairanalysisCUDAsync(ByVal request As DBUtilities.PCJupiterXLProd.poiairanalysisCUDRequest) As System.Threading.Tasks.Task(Of DBUtilities.PCJupiterXLProd.poiairanalysisCUDResponse1) Implements DBUtilities.PCJupiterXLProd.PCJupiterXL.poiairanalysisCUDAsync
            Return MyBase.Channel.poiairanalysisCUDAsync(request)
        End Function
        
        ''' <summary>
        ''' The caller gets poiairanalysisCUDResponse1 from the Task and reads totalResponse from
        ''' it.
        ''' </summary>
        Public Function poiairanalysisCUDAsync(ByVal poiairanalysisRequest() As DBUtilities.PCJupiterXLProd.poiairanalysisRequest) As System.Threading.Tasks.Task(Of DBUtilities.PCJupiterXLProd.poiairanalysisCUDResponse1)
            Dim inValue As DBUtilities.PCJupiterXLProd.poiairanalysisCUDRequest = New DBUtilities.PCJupiterXLProd.poiairanalysisCUDRequest()
            inValue.poiairanalysisRequest = poiairanalysisRequest
            ' Routed through the interface member; failures surface only on the returned Task.
            Return CType(Me,DBUtilities.PCJupiterXLProd.PCJupiterXL).poiairanalysisCUDAsync(inValue)
        End Function
        
        ''' <summary>
        ''' Sends a prepared poiairsampledoc request message to the channel; the public overload
        ''' below builds that message from an array.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Function PCJupiterXLProd_PCJupiterXL_poiairsampledocCUD(ByVal request As DBUtilities.PCJupiterXLProd.poiairsampledocCUDRequest) As DBUtilities.PCJupiterXLProd.poiairsampledocCUDResponse1 Implements DBUtilities.PCJupiterXLProd.PCJupiterXL.poiairsampledocCUD
            Return MyBase.Channel.poiairsampledocCUD(request)
        End Function
        
        ''' <summary>
        ''' Wraps the poiairsampledocRequest array in one message and returns a single responseAll
        ''' for all of it.
        ''' </summary>
        Public Function poiairsampledocCUD(ByVal poiairsampledocRequest() As DBUtilities.PCJupiterXLProd.poiairsampledocRequest) As DBUtilities.PCJupiterXLProd.responseAll
            Dim inValue As DBUtilities.PCJupiterXLProd.poiairsampledocCUDRequest = New DBUtilities.PCJupiterXLProd.poiairsampledocCUDRequest()
            ' Stored by reference, so changing the array before the call finishes changes what is
            ' sent.
            inValue.poiairsampledocRequest = poiairsampledocRequest
            ' The interface cast reaches the implementing method; channel faults are not handled
            ' here.
            Dim retVal As DBUtilities.PCJupiterXLProd.poiairsampledocCUDResponse1 = CType(Me,DBUtilities.PCJupiterXLProd.PCJupiterXL).poiairsampledocCUD(inValue)
            ' The reply is reduced to totalResponse.
            Return retVal.totalResponse
        End Function
        
        ''' <summary>
        ''' Asynchronous implementation for poiairsampledoc; the channel Task is passed back
        ''' directly.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Function PCJupiterXLProd_PCJupiterXL_poiairsampledocCUDAsync(ByVal request As DBUtilities.PCJupiterXLProd.poiairsampledocCUDRequest) As System.Threading.Tasks.Task(Of DBUtilities.PCJupiterXLProd.poiairsampledocCUDResponse1) Implements DBUtilities.PCJupiterXLProd.PCJupiterXL.poiairsampledocCUDAsync
            Return MyBase.Channel.poiairsampledocCUDAsync(request)
        End Function
        
        ''' <summary>
        ''' Asynchronous form that returns the whole response message rather than its totalResponse.
        ''' </summary>
        Public Function poiairsampledocCUDAsync(ByVal poiairsampledocRequest() As DBUtilities.PCJupiterXLProd.poiairsampledocRequest) As System.Threading.Tasks.Task(Of DBUtilities.PCJupiterXLProd.poiairsampledocCUDResponse1)
            Dim inValue As DBUtilities.PCJupiterXLProd.poiairsampledocCUDRequest = New DBUtilities.PCJupiterXLProd.poiairsampledocCUDRequest()
            inValue.poiairsampledocRequest = poiairsampledocRequest
            ' Not awaited; the caller owns completion and error handling.
            Return CType(Me,DBUtilities.PCJupiterXLProd.PCJupiterXL).poiairsampledocCUDAsync(inValue)
        End Function
        
        ''' <summary>
        ''' Contract implementation for poiairsampleremark that forwards the request message as
        ''' given.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Function PCJupiterXLProd_PCJupiterXL_poiairsampleremarkCUD(ByVal request As DBUtilities.PCJupiterXLProd.poiairsampleremarkCUDRequest) As DBUtilities.PCJupiterXLProd.poiairsampleremarkCUDResponse1 Implements DBUtilities.PCJupiterXLProd.PCJupiterXL.poiairsampleremarkCUD
            Return MyBase.Channel.poiairsampleremarkCUD(request)
        End Function
        
        ''' <summary>
        ''' All poiairsampleremarkRequest items go in one message; the reply is one combined
        ''' responseAll.
        ''' </summary>
        Public Function poiairsampleremarkCUD(ByVal poiairsampleremarkRequest() As DBUtilities.PCJupiterXLProd.poiairsampleremarkRequest) As DBUtilities.PCJupiterXLProd.responseAll
            Dim inValue As DBUtilities.PCJupiterXLProd.poiairsampleremarkCUDRequest = New DBUtilities.PCJupiterXLProd.poiairsampleremarkCUDRequest()
            ' Array assigned without checks.
            inValue.poiairsampleremarkRequest = poiairsampleremarkRequest
            ' Blocks on the channel through the interface implementation; exceptions propagate.
            Dim retVal As DBUtilities.PCJupiterXLProd.poiairsampleremarkCUDResponse1 = CType(Me,DBUtilities.PCJupiterXLProd.PCJupiterXL).poiairsampleremarkCUD(inValue)
            ' Only totalResponse is handed back.
            Return retVal.totalResponse
        End Function
        
        ''' <summary>
        ''' Hidden asynchronous implementation; it returns the channel Task unawaited.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Function PCJupiterXLProd_PCJupiterXL_poiairsampleremarkCUDAsync(ByVal request As DBUtilities.PCJupiterXLProd.poiairsampleremarkCUDRequest) As System.Threading.Tasks.Task(Of DBUtilities.PCJupiterXLProd.poiairsampleremarkCUDResponse1) Implements DBUtilities.PCJupiterXLProd.PCJupiterXL.poiairsampleremarkCUDAsync
            Return MyBase.Channel.poiairsampleremarkCUDAsync(request)
        End Function
        
        ''' <summary>
        ''' The Task yields poiairsampleremarkCUDResponse1, from which the caller reads
        ''' totalResponse.
        ''' </summary>
        Public Function poiairsampleremarkCUDAsync(ByVal poiairsampleremarkRequest() As DBUtilities.PCJupiterXLProd.poiairsampleremarkRequest) As System.Threading.Tasks.Task(Of DBUtilities.PCJupiterXLProd.poiairsampleremarkCUDResponse1)
            Dim inValue As DBUtilities.PCJupiterXLProd.poiairsampleremarkCUDRequest = New DBUtilities.PCJupiterXLProd.poiairsampleremarkCUDRequest()
            inValue.poiairsampleremarkRequest = poiairsampleremarkRequest
            ' Dispatch goes through the interface member so that it binds to the implementing
            ' method.
            Return CType(Me,DBUtilities.PCJupiterXLProd.PCJupiterXL).poiairsampleremarkCUDAsync(inValue)
        End Function
        
        ''' <summary>
        ''' Forwards the poisoilanalysis request message to the channel and returns the reply
        ''' unchanged.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Function PCJupiterXLProd_PCJupiterXL_poisoilanalysisCUD(ByVal request As DBUtilities.PCJupiterXLProd.poisoilanalysisCUDRequest) As DBUtilities.PCJupiterXLProd.poisoilanalysisCUDResponse1 Implements DBUtilities.PCJupiterXLProd.PCJupiterXL.poisoilanalysisCUD
            Return MyBase.Channel.poisoilanalysisCUD(request)
        End Function
        
        ''' <summary>
        ''' Sends a poisoilanalysisRequest array as one message and returns the batch's single
        ''' responseAll.
        ''' </summary>
        Public Function poisoilanalysisCUD(ByVal poisoilanalysisRequest() As DBUtilities.PCJupiterXLProd.poisoilanalysisRequest) As DBUtilities.PCJupiterXLProd.responseAll
            Dim inValue As DBUtilities.PCJupiterXLProd.poisoilanalysisCUDRequest = New DBUtilities.PCJupiterXLProd.poisoilanalysisCUDRequest()
            ' Reference assignment; an empty or Nothing array is not rejected here.
            inValue.poisoilanalysisRequest = poisoilanalysisRequest
            ' Synchronous call through the interface implementation; faults reach the caller
            ' unhandled.
            Dim retVal As DBUtilities.PCJupiterXLProd.poisoilanalysisCUDResponse1 = CType(Me,DBUtilities.PCJupiterXLProd.PCJupiterXL).poisoilanalysisCUD(inValue)
            ' Only the totalResponse part is returned.
            Return retVal.totalResponse
        End Function
        
        ''' <summary>
        ''' Asynchronous implementation for poisoilanalysis; the channel Task is returned directly.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Function PCJupiterXLProd_PCJupiterXL_poisoilanalysisCUDAsync(ByVal request As DBUtilities.PCJupiterXLProd.poisoilanalysisCUDRequest) As System.Threading.Tasks.Task(Of DBUtilities.PCJupiterXLProd.poisoilanalysisCUDResponse1) Implements DBUtilities.PCJupiterXLProd.PCJupiterXL.poisoilanalysisCUDAsync
            Return MyBase.Channel.poisoilanalysisCUDAsync(request)
        End Function
        
        ''' <summary>
        ''' Same message building as the synchronous overload, but it returns the Task of the full
        ''' response message.
        ''' </summary>
        Public Function poisoilanalysisCUDAsync(ByVal poisoilanalysisRequest() As DBUtilities.PCJupiterXLProd.poisoilanalysisRequest) As System.Threading.Tasks.Task(Of DBUtilities.PCJupiterXLProd.poisoilanalysisCUDResponse1)
            Dim inValue As DBUtilities.PCJupiterXLProd.poisoilanalysisCUDRequest = New DBUtilities.PCJupiterXLProd.poisoilanalysisCUDRequest()
            inValue.poisoilanalysisRequest = poisoilanalysisRequest
            ' Left unawaited, so the caller observes any fault.
            Return CType(Me,DBUtilities.PCJupiterXLProd.PCJupiterXL).poisoilanalysisCUDAsync(inValue)
        End Function
        
        ''' <summary>
        ''' Contract implementation that passes the poisoilsampledoc request message straight
        ''' through to the channel.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Function PCJupiterXLProd_PCJupiterXL_poisoilsampledocCUD(ByVal request As DBUtilities.PCJupiterXLProd.poisoilsampledocCUDRequest) As DBUtilities.PCJupiterXLProd.poisoilsampledocCUDResponse1 Implements DBUtilities.PCJupiterXLProd.PCJupiterXL.poisoilsampledocCUD
            Return MyBase.Channel.poisoilsampledocCUD(request)
        End Function
        
        ''' <summary>
        ''' One message per call for the whole poisoilsampledocRequest array; one responseAll comes
        ''' back.
        ''' </summary>
        Public Function poisoilsampledocCUD(ByVal poisoilsampledocRequest() As DBUtilities.PCJupiterXLProd.poisoilsampledocRequest) As DBUtilities.PCJupiterXLProd.responseAll
            Dim inValue As DBUtilities.PCJupiterXLProd.poisoilsampledocCUDRequest = New DBUtilities.PCJupiterXLProd.poisoilsampledocCUDRequest()
            ' No copy or validation of the array.
            inValue.poisoilsampledocRequest = poisoilsampledocRequest
            ' The interface cast routes to the implementing method; the call blocks and exceptions
            ' propagate.
            Dim retVal As DBUtilities.PCJupiterXLProd.poisoilsampledocCUDResponse1 = CType(Me,DBUtilities.PCJupiterXLProd.PCJupiterXL).poisoilsampledocCUD(inValue)
            ' Returns totalResponse alone.
            Return retVal.totalResponse
        End Function
        
        ''' <summary>
        ''' Hidden asynchronous implementation; it returns the channel Task without awaiting it.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Function PCJupiterXLProd_PCJupiterXL_poisoilsampledocCUDAsync(ByVal request As DBUtilities.PCJupiterXLProd.poisoilsampledocCUDRequest) As System.Threading.Tasks.Task(Of DBUtilities.PCJupiterXLProd.poisoilsampledocCUDResponse1) Implements DBUtilities.PCJupiterXLProd.PCJupiterXL.poisoilsampledocCUDAsync
            Return MyBase.Channel.poisoilsampledocCUDAsync(request)
        End Function
        
        ''' <summary>
        ''' The caller awaits this and reads totalResponse from the poisoilsampledocCUDResponse1
        ''' result.
        ''' </summary>
        Public Function poisoilsampledocCUDAsync(ByVal poisoilsampledocRequest() As DBUtilities.PCJupiterXLProd.poisoilsampledocRequest) As System.Threading.Tasks.Task(Of DBUtilities.PCJupiterXLProd.poisoilsampledocCUDResponse1)
            Dim inValue As DBUtilities.PCJupiterXLProd.poisoilsampledocCUDRequest = New DBUtilities.PCJupiterXLProd.poisoilsampledocCUDRequest()
            inValue.poisoilsampledocRequest = poisoilsampledocRequest
            ' Dispatch through the interface member; the Task is not awaited here.
            Return CType(Me,DBUtilities.PCJupiterXLProd.PCJupiterXL).poisoilsampledocCUDAsync(inValue)
        End Function
        
        ''' <summary>
        ''' Forwards the poisoilsampleremark request message to the channel unchanged.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Function PCJupiterXLProd_PCJupiterXL_poisoilsampleremarkCUD(ByVal request As DBUtilities.PCJupiterXLProd.poisoilsampleremarkCUDRequest) As DBUtilities.PCJupiterXLProd.poisoilsampleremarkCUDResponse1 Implements DBUtilities.PCJupiterXLProd.PCJupiterXL.poisoilsampleremarkCUD
            Return MyBase.Channel.poisoilsampleremarkCUD(request)
        End Function
        
        ''' <summary>
        ''' Batches the poisoilsampleremarkRequest items into one message and returns one combined
        ''' responseAll.
        ''' </summary>
        Public Function poisoilsampleremarkCUD(ByVal poisoilsampleremarkRequest() As DBUtilities.PCJupiterXLProd.poisoilsampleremarkRequest) As DBUtilities.PCJupiterXLProd.responseAll
            Dim inValue As DBUtilities.PCJupiterXLProd.poisoilsampleremarkCUDRequest = New DBUtilities.PCJupiterXLProd.poisoilsampleremarkCUDRequest()
            ' Array placed by reference, unchecked.
            inValue.poisoilsampleremarkRequest = poisoilsampleremarkRequest
            ' Synchronous round trip; nothing here catches channel or service faults.
            Dim retVal As DBUtilities.PCJupiterXLProd.poisoilsampleremarkCUDResponse1 = CType(Me,DBUtilities.PCJupiterXLProd.PCJupiterXL).poisoilsampleremarkCUD(inValue)
            ' Only totalResponse is returned to the caller.
            Return retVal.totalResponse
        End Function
        
        ''' <summary>
        ''' Asynchronous implementation for poisoilsampleremark; the channel Task is passed back as
        ''' it is.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Function PCJupiterXLProd_PCJupiterXL_poisoilsampleremarkCUDAsync(ByVal request As DBUtilities.PCJupiterXLProd.poisoilsampleremarkCUDRequest) As System.Threading.Tasks.Task(Of DBUtilities.PCJupiterXLProd.poisoilsampleremarkCUDResponse1) Implements DBUtilities.PCJupiterXLProd.PCJupiterXL.poisoilsampleremarkCUDAsync
            Return MyBase.Channel.poisoilsampleremarkCUDAsync(request)
        End Function
        
        ''' <summary>
        ''' Returns the Task of the full response message; totalResponse is read by the caller after
        ''' awaiting.
        ''' </summary>
        Public Function poisoilsampleremarkCUDAsync(ByVal poisoilsampleremarkRequest() As DBUtilities.PCJupiterXLProd.poisoilsampleremarkRequest) As System.Threading.Tasks.Task(Of DBUtilities.PCJupiterXLProd.poisoilsampleremarkCUDResponse1)
            Dim inValue As DBUtilities.PCJupiterXLProd.poisoilsampleremarkCUDRequest = New DBUtilities.PCJupiterXLProd.poisoilsampleremarkCUDRequest()
            inValue.poisoilsampleremarkRequest = poisoilsampleremarkRequest
            ' Routed through the interface to the implementing method, unawaited.
            Return CType(Me,DBUtilities.PCJupiterXLProd.PCJupiterXL).poisoilsampleremarkCUDAsync(inValue)
        End Function
        
        ''' <summary>
        ''' Contract implementation that sends the poiwateranalysis request message and returns the
        ''' reply message unchanged.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Function PCJupiterXLProd_PCJupiterXL_poiwateranalysisCUD(ByVal request As DBUtilities.PCJupiterXLProd.poiwateranalysisCUDRequest) As DBUtilities.PCJupiterXLProd.poiwateranalysisCUDResponse1 Implements DBUtilities.PCJupiterXLProd.PCJupiterXL.poiwateranalysisCUD
            Return MyBase.Channel.poiwateranalysisCUD(request)
        End Function
        
        ''' <summary>
        ''' Wraps the poiwateranalysisRequest array in one message; the result is a single
        ''' responseAll for the batch.
        ''' </summary>
        Public Function poiwateranalysisCUD(ByVal poiwateranalysisRequest() As DBUtilities.PCJupiterXLProd.poiwateranalysisRequest) As DBUtilities.PCJupiterXLProd.responseAll
            Dim inValue As DBUtilities.PCJupiterXLProd.poiwateranalysisCUDRequest = New DBUtilities.PCJupiterXLProd.poiwateranalysisCUDRequest()
            ' Stored by reference, with no empty or null check.
            inValue.poiwateranalysisRequest = poiwateranalysisRequest
            ' Blocks until the channel replies or throws; exceptions reach the caller.
            Dim retVal As DBUtilities.PCJupiterXLProd.poiwateranalysisCUDResponse1 = CType(Me,DBUtilities.PCJupiterXLProd.PCJupiterXL).poiwateranalysisCUD(inValue)
            ' The reply is reduced to its totalResponse.
            Return retVal.totalResponse
        End Function
        
        ''' <summary>
        ''' Hidden asynchronous implementation for poiwateranalysis; it returns the channel Task
        ''' directly.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Function PCJupiterXLProd_PCJupiterXL_poiwateranalysisCUDAsync(ByVal request As DBUtilities.PCJupiterXLProd.poiwateranalysisCUDRequest) As System.Threading.Tasks.Task(Of DBUtilities.PCJupiterXLProd.poiwateranalysisCUDResponse1) Implements DBUtilities.PCJupiterXLProd.PCJupiterXL.poiwateranalysisCUDAsync
            Return MyBase.Channel.poiwateranalysisCUDAsync(request)
        End Function
        
        ''' <summary>
        ''' Asynchronous form that returns poiwateranalysisCUDResponse1 inside the Task rather than
        ''' unwrapping it.
        ''' </summary>
        Public Function poiwateranalysisCUDAsync(ByVal poiwateranalysisRequest() As DBUtilities.PCJupiterXLProd.poiwateranalysisRequest) As System.Threading.Tasks.Task(Of DBUtilities.PCJupiterXLProd.poiwateranalysisCUDResponse1)
            Dim inValue As DBUtilities.PCJupiterXLProd.poiwateranalysisCUDRequest = New DBUtilities.PCJupiterXLProd.poiwateranalysisCUDRequest()
            inValue.poiwateranalysisRequest = poiwateranalysisRequest
            ' Not awaited here; the caller sees completion and faults on the returned Task.
            Return CType(Me,DBUtilities.PCJupiterXLProd.PCJupiterXL).poiwateranalysisCUDAsync(inValue)
        End Function
        
        ''' <summary>
        ''' Forwards the poiwatersample request message to the channel; the public poiwatersampleCUD
        ''' below reaches this method through the interface.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Function PCJupiterXLProd_PCJupiterXL_poiwatersampleCUD(ByVal request As DBUtilities.PCJupiterXLProd.poiwatersampleCUDRequest) As DBUtilities.PCJupiterXLProd.poiwatersampleCUDResponse1 Implements DBUtilities.PCJupiterXLProd.PCJupiterXL.poiwatersampleCUD
            Return MyBase.Channel.poiwatersampleCUD(request)
        End Function
        
        ''' <summary>
        ''' Sends all poiwatersampleRequest items as one message and returns one responseAll for the
        ''' whole array.
        ''' </summary>
        Public Function poiwatersampleCUD(ByVal poiwatersampleRequest() As DBUtilities.PCJupiterXLProd.poiwatersampleRequest) As DBUtilities.PCJupiterXLProd.responseAll
            Dim inValue As DBUtilities.PCJupiterXLProd.poiwatersampleCUDRequest = New DBUtilities.PCJupiterXLProd.poiwatersampleCUDRequest()
            ' The array goes in by reference without validation.
            inValue.poiwatersampleRequest = poiwatersampleRequest
            ' The interface cast reaches the implementing method above; the call blocks and faults
            ' propagate.
            Dim retVal As DBUtilities.PCJupiterXLProd.poiwatersampleCUDResponse1 = CType(Me,DBUtilities.PCJupiterXLProd.PCJupiterXL).poiwatersampleCUD(inValue)
            ' Only totalResponse is returned.
            Return retVal.totalResponse
        End Function
        
        ''' <summary>
        ''' Asynchronous contract implementation for poiwatersample; it takes an already-built
        ''' request message and returns the channel Task unawaited, leaving totalResponse for the
        ''' caller to read from the awaited result.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Function PCJupiterXLProd_PCJupiterXL_poiwatersampleCUDAsync(ByVal request As DBUtilities.PCJupiterXLProd.poiwatersampleCUDRequest) As System.Threading.Tasks.Task(Of DBUtilities.PCJupiterXLProd.poiwatersampleCUDResponse1) Implements DBUtilities.PCJupiterXLProd.PCJupiterXL.poiwatersampleCUDAsync
            Return MyBase.Channel.poiwatersampleCUDAsync(request)
        End Function
        
    End Class
    
End Namespace
