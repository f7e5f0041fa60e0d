' Exposes the PCJupiterXL service operations whose names end in CUD through a WCF ClientBase
' proxy, with each operation offered in up to three forms. The explicit contract implementation is
' hidden from default IntelliSense and forwards an already-built request message to ClientBase's
' Channel. The public synchronous wrapper takes a plain array of records, puts it into a new
' request message and calls back through the contract interface, so the call lands on that
' explicit implementation; it then returns only the reply's totalResponse. The public asynchronous
' wrapper builds the same message but hands back the Task of the whole reply message, without
' unwrapping it. Apart from what ClientBase itself holds, no state carries over between calls.
Option Strict On
Option Explicit On

Imports System
Imports System.ComponentModel
Imports System.ServiceModel

Namespace PCJupiterXLProd
    
    Partial Public Class PCJupiterXLClient
        Inherits System.ServiceModel.ClientBase(Of DBUtilities.PCJupiterXLProd.PCJupiterXL)
        Implements DBUtilities.PCJupiterXLProd.PCJupiterXL
        
        ''' <summary>
        ''' Wraps the caller's array in a drwplantintakeCUDRequest and returns the service Task as
        ''' it is, so whoever awaits it gets the full drwplantintakeCUDResponse1 and must read the
        ''' payload from it.
        ''' </summary>
        Public Function drwplantintakeCUDAsync(drwplantintakeRequest() As drwplantintakeRequest) As System.Threading.Tasks.Task(Of drwplantintakeCUDResponse1)
            ' Each call builds a fresh request message, so calls running at the same time never
            ' share a message object.
            Dim inValue As drwplantintakeCUDRequest = New drwplantintakeCUDRequest()
            inValue.drwplantintakeRequest = drwplantintakeRequest
            ' Casting Me to the contract sends the call through the interface map to the member
            ' declared with Implements PCJupiterXL.drwplantintakeCUDAsync. Without the cast, the
            ' name resolves only to this array-taking overload, and a request object would not fit
            ' its parameter.
            Return CType(Me,PCJupiterXL).drwplantintakeCUDAsync(inValue)
        End Function
        
        ''' <summary>
        ''' Because of the Advanced editor-browsable setting, default completion lists do not show
        ''' this member, which is what the contract method frequencymodificationCUD maps to. Callers
        ''' are expected to use the array-taking wrapper below.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function PCJupiterXLProd_PCJupiterXL_frequencymodificationCUD(request As frequencymodificationCUDRequest) As frequencymodificationCUDResponse1 Implements PCJupiterXL.frequencymodificationCUD
            ' Sends the prepared message on ClientBase's Channel without looking at it, so any
            ' communication failure or service fault comes back to the caller as an exception from
            ' this line.
            Return MyBase.Channel.frequencymodificationCUD(request)
        End Function
        
        ''' <summary>
        ''' The caller works only with a plain array going in and a responseAll coming out, and
        ''' never sees the message wrapper types. The whole array travels in one service call: three
        ''' records mean one request and one responseAll, not three.
        ''' </summary>
        Public Function frequencymodificationCUD(frequencymodificationRequest() As frequencymodificationRequest) As responseAll
            ' This method does no validation, so an empty array or Nothing is passed on to the
            ' service exactly as received.
            Dim inValue As frequencymodificationCUDRequest = New frequencymodificationCUDRequest()
            inValue.frequencymodificationRequest = frequencymodificationRequest
            ' Routing through the interface reaches the explicit implementation above, which keeps
            ' the building of the message separate from the call on the channel.
            Dim retVal As frequencymodificationCUDResponse1 = CType(Me,PCJupiterXL).frequencymodificationCUD(inValue)
            ' Unwraps the reply down to its totalResponse. If the reply object were Nothing, this
            ' member access would throw a NullReferenceException.
            Return retVal.totalResponse
        End Function
        
        ''' <summary>
        ''' The contract's frequencymodificationCUDAsync is mapped here. The Task comes straight
        ''' from the channel, so a fault appears when the Task is awaited, not when this method
        ''' returns.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function PCJupiterXLProd_PCJupiterXL_frequencymodificationCUDAsync(request As frequencymodificationCUDRequest) As System.Threading.Tasks.Task(Of frequencymodificationCUDResponse1) Implements PCJupiterXL.frequencymodificationCUDAsync
            Return MyBase.Channel.frequencymodificationCUDAsync(request)
        End Function
        
        ''' <summary>
        ''' Unlike the synchronous form, this returns the wrapper frequencymodificationCUDResponse1
        ''' rather than responseAll, so an awaiting caller must read totalResponse itself.
        ''' </summary>
        Public Function frequencymodificationCUDAsync(frequencymodificationRequest() As frequencymodificationRequest) As System.Threading.Tasks.Task(Of frequencymodificationCUDResponse1)
            Dim inValue As frequencymodificationCUDRequest = New frequencymodificationCUDRequest()
            inValue.frequencymodificationRequest = frequencymodificationRequest
            ' The same interface cast as in the synchronous form. Calling the name directly with
            ' inValue would not match this overload's array parameter.
            Return CType(Me,PCJupiterXL).frequencymodificationCUDAsync(inValue)
        End Function
        
        ''' <summary>
        ''' The hidden contract implementation for grwairanalysisCUD. It passes the message to the
        ''' channel and returns the reply unchanged.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function PCJupiterXLProd_PCJupiterXL_grwairanalysisCUD(request As grwairanalysisCUDRequest) As grwairanalysisCUDResponse1 Implements PCJupiterXL.grwairanalysisCUD
            ' A blocking call: the calling thread waits here until the channel returns a reply or
            ' throws.
            Return MyBase.Channel.grwairanalysisCUD(request)
        End Function
        
        ''' <summary>
        ''' The synchronous entry point for grwairanalysisRequest records, following the same steps
        ''' of wrapping, dispatching through the interface and unwrapping as
        ''' frequencymodificationCUD.
        ''' </summary>
        Public Function grwairanalysisCUD(grwairanalysisRequest() As grwairanalysisRequest) As responseAll
            Dim inValue As grwairanalysisCUDRequest = New grwairanalysisCUDRequest()
            inValue.grwairanalysisRequest = grwairanalysisRequest
            ' The interface cast lands on the explicit implementation that declares Implements
            ' PCJupiterXL.grwairanalysisCUD.
            Dim retVal As grwairanalysisCUDResponse1 = CType(Me,PCJupiterXL).grwairanalysisCUD(inValue)
            ' Only totalResponse reaches the caller.
            Return retVal.totalResponse
        End Function
        
        ''' <summary>
        ''' The mapped implementation of the contract's grwairanalysisCUDAsync, returning the
        ''' channel's Task unchanged.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function PCJupiterXLProd_PCJupiterXL_grwairanalysisCUDAsync(request As grwairanalysisCUDRequest) As System.Threading.Tasks.Task(Of grwairanalysisCUDResponse1) Implements PCJupiterXL.grwairanalysisCUDAsync
            Return MyBase.Channel.grwairanalysisCUDAsync(request)
        End Function
        
        ''' <summary>
        ''' Builds the message the same way as the synchronous form, but leaves the reply wrapped
        ''' inside the Task.
        ''' </summary>
        Public Function grwairanalysisCUDAsync(grwairanalysisRequest() As grwairanalysisRequest) As System.Threading.Tasks.Task(Of grwairanalysisCUDResponse1)
            Dim inValue As grwairanalysisCUDRequest = New grwairanalysisCUDRequest()
            inValue.grwairanalysisRequest = grwairanalysisRequest
            ' Dispatching through the interface reaches the Advanced-hidden implementation just
            ' above.
            Return CType(Me,PCJupiterXL).grwairanalysisCUDAsync(inValue)
        End Function
        
        ''' <summary>
        ''' The explicit implementation of grwairsampledocCUD. Nothing is checked or changed before
        ''' the message goes to the channel.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function PCJupiterXLProd_PCJupiterXL_grwairsampledocCUD(request As grwairsampledocCUDRequest) As grwairsampledocCUDResponse1 Implements PCJupiterXL.grwairsampledocCUD
            Return MyBase.Channel.grwairsampledocCUD(request)
        End Function
        
        ''' <summary>
        ''' Wraps the array in a grwairsampledocCUDRequest, so one service call carries the whole
        ''' batch, and returns the reply's totalResponse.
        ''' </summary>
        Public Function grwairsampledocCUD(grwairsampledocRequest() As grwairsampledocRequest) As responseAll
            Dim inValue As grwairsampledocCUDRequest = New grwairsampledocCUDRequest()
            inValue.grwairsampledocRequest = grwairsampledocRequest
            ' The cast to PCJupiterXL is required: this class has no public member named
            ' grwairsampledocCUD that takes a request message.
            Dim retVal As grwairsampledocCUDResponse1 = CType(Me,PCJupiterXL).grwairsampledocCUD(inValue)
            Return retVal.totalResponse
        End Function
        
        ''' <summary>
        ''' The channel's Task goes to the caller unchanged, and any failure surfaces when the Task
        ''' is awaited.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function PCJupiterXLProd_PCJupiterXL_grwairsampledocCUDAsync(request As grwairsampledocCUDRequest) As System.Threading.Tasks.Task(Of grwairsampledocCUDResponse1) Implements PCJupiterXL.grwairsampledocCUDAsync
            Return MyBase.Channel.grwairsampledocCUDAsync(request)
        End Function
        
        ''' <summary>
        ''' The asynchronous counterpart of grwairsampledocCUD. It returns the wrapper response, not
        ''' responseAll.
        ''' </summary>
        Public Function grwairsampledocCUDAsync(grwairsampledocRequest() As grwairsampledocRequest) As System.Threading.Tasks.Task(Of grwairsampledocCUDResponse1)
            Dim inValue As grwairsampledocCUDRequest = New grwairsampledocCUDRequest()
            inValue.grwairsampledocRequest = grwairsampledocRequest
            Return CType(Me,PCJupiterXL).grwairsampledocCUDAsync(inValue)
        End Function
        
        ''' <summary>
        ''' Holds the contract mapping for grwairsampleremarkCUD, and is kept out of default
        ''' completion lists by the Advanced setting.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function PCJupiterXLProd_PCJupiterXL_grwairsampleremarkCUD(request As grwairsampleremarkCUDRequest) As grwairsampleremarkCUDResponse1 Implements PCJupiterXL.grwairsampleremarkCUD
            Return MyBase.Channel.grwairsampleremarkCUD(request)
        End Function
        
        ''' <summary>
        ''' Callers pass grwairsampleremarkRequest records and get a responseAll back.
        ''' </summary>
        Public Function grwairsampleremarkCUD(grwairsampleremarkRequest() As grwairsampleremarkRequest) As responseAll
            Dim inValue As grwairsampleremarkCUDRequest = New grwairsampleremarkCUDRequest()
            inValue.grwairsampleremarkRequest = grwairsampleremarkRequest
            ' Reaches the Implements member for grwairsampleremarkCUD through the interface.
            Dim retVal As grwairsampleremarkCUDResponse1 = CType(Me,PCJupiterXL).grwairsampleremarkCUD(inValue)
            Return retVal.totalResponse
        End Function
        
        ''' <summary>
        ''' The hidden asynchronous implementation, which forwards to the channel.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function PCJupiterXLProd_PCJupiterXL_grwairsampleremarkCUDAsync(request As grwairsampleremarkCUDRequest) As System.Threading.Tasks.Task(Of grwairsampleremarkCUDResponse1) Implements PCJupiterXL.grwairsampleremarkCUDAsync
            Return MyBase.Channel.grwairsampleremarkCUDAsync(request)
        End Function
        
        ''' <summary>
        ''' Leaves the reply wrapped, so an awaiting caller reads totalResponse from
        ''' grwairsampleremarkCUDResponse1 itself.
        ''' </summary>
        Public Function grwairsampleremarkCUDAsync(grwairsampleremarkRequest() As grwairsampleremarkRequest) As System.Threading.Tasks.Task(Of grwairsampleremarkCUDResponse1)
            Dim inValue As grwairsampleremarkCUDRequest = New grwairsampleremarkCUDRequest()
            inValue.grwairsampleremarkRequest = grwairsampleremarkRequest
            Return CType(Me,PCJupiterXL).grwairsampleremarkCUDAsync(inValue)
        End Function
        
        ''' <summary>
        ''' The contract mapping for grwairchemanalysisCUD is named grwchemanalysisCUD here; the
        ''' message goes directly to the channel.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function PCJupiterXLProd_PCJupiterXL_grwchemanalysisCUD(request As grwchemanalysisCUDRequest) As grwchemanalysisCUDResponse1 Implements PCJupiterXL.grwchemanalysisCUD
            Return MyBase.Channel.grwchemanalysisCUD(request)
        End Function
        
        ''' <summary>
        ''' Turns an array of grwchemanalysisRequest into one request message and returns the
        ''' unwrapped responseAll.
        ''' </summary>
        Public Function grwchemanalysisCUD(grwchemanalysisRequest() As grwchemanalysisRequest) As responseAll
            Dim inValue As grwchemanalysisCUDRequest = New grwchemanalysisCUDRequest()
            inValue.grwchemanalysisRequest = grwchemanalysisRequest
            Dim retVal As grwchemanalysisCUDResponse1 = CType(Me,PCJupiterXL).grwchemanalysisCUD(inValue)
            ' Returns the totalResponse of the reply message.
            Return retVal.totalResponse
        End Function
        
        ''' <summary>
        ''' The hidden asynchronous implementation; its Task comes straight from the channel.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function PCJupiterXLProd_PCJupiterXL_grwchemanalysisCUDAsync(request As grwchemanalysisCUDRequest) As System.Threading.Tasks.Task(Of grwchemanalysisCUDResponse1) Implements PCJupiterXL.grwchemanalysisCUDAsync
            Return MyBase.Channel.grwchemanalysisCUDAsync(request)
        End Function
        
        ''' <summary>
        ''' Returns Task(Of grwchemanalysisCUDResponse1), which has to be unwrapped after awaiting.
        ''' </summary>
        Public Function grwchemanalysisCUDAsync(grwchemanalysisRequest() As grwchemanalysisRequest) As System.Threading.Tasks.Task(Of grwchemanalysisCUDResponse1)
            Dim inValue As grwchemanalysisCUDRequest = New grwchemanalysisCUDRequest()
            inValue.grwchemanalysisRequest = grwchemanalysisRequest
            Return CType(Me,PCJupiterXL).grwchemanalysisCUDAsync(inValue)
        End Function
        
        ''' <summary>
        ''' The explicit implementation of grwchemsampledocCUD, which forwards the message.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function PCJupiterXLProd_PCJupiterXL_grwchemsampledocCUD(request As grwchemsampledocCUDRequest) As grwchemsampledocCUDResponse1 Implements PCJupiterXL.grwchemsampledocCUD
            Return MyBase.Channel.grwchemsampledocCUD(request)
        End Function
        
        ''' <summary>
        ''' Batches all grwchemsampledocRequest records into a single call and returns responseAll.
        ''' </summary>
        Public Function grwchemsampledocCUD(grwchemsampledocRequest() As grwchemsampledocRequest) As responseAll
            Dim inValue As grwchemsampledocCUDRequest = New grwchemsampledocCUDRequest()
            inValue.grwchemsampledocRequest = grwchemsampledocRequest
            Dim retVal As grwchemsampledocCUDResponse1 = CType(Me,PCJupiterXL).grwchemsampledocCUD(inValue)
            Return retVal.totalResponse
        End Function
        
        ''' <summary>
        ''' The hidden asynchronous implementation for grwchemsampledocCUDAsync.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function PCJupiterXLProd_PCJupiterXL_grwchemsampledocCUDAsync(request As grwchemsampledocCUDRequest) As System.Threading.Tasks.Task(Of grwchemsampledocCUDResponse1) Implements PCJupiterXL.grwchemsampledocCUDAsync
            Return MyBase.Channel.grwchemsampledocCUDAsync(request)
        End Function
        
        ''' <summary>
        ''' The same message building as the synchronous form, with no unwrapping of the Task
        ''' result.
        ''' </summary>
        Public Function grwchemsampledocCUDAsync(grwchemsampledocRequest() As grwchemsampledocRequest) As System.Threading.Tasks.Task(Of grwchemsampledocCUDResponse1)
            Dim inValue As grwchemsampledocCUDRequest = New grwchemsampledocCUDRequest()
            inValue.grwchemsampledocRequest = grwchemsampledocRequest
            Return CType(Me,PCJupiterXL).grwchemsampledocCUDAsync(inValue)
        End Function
        
        ''' <summary>
        ''' The hidden contract implementation for grwsampleremarkCUD.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function PCJupiterXLProd_PCJupiterXL_grwsampleremarkCUD(request As grwsampleremarkCUDRequest) As grwsampleremarkCUDResponse1 Implements PCJupiterXL.grwsampleremarkCUD
            Return MyBase.Channel.grwsampleremarkCUD(request)
        End Function
        
        ''' <summary>
        ''' A synchronous wrapper that returns only the reply's totalResponse.
        ''' </summary>
        Public Function grwsampleremarkCUD(grwsampleremarkRequest() As grwsampleremarkRequest) As responseAll
            Dim inValue As grwsampleremarkCUDRequest = New grwsampleremarkCUDRequest()
            inValue.grwsampleremarkRequest = grwsampleremarkRequest
            Dim retVal As grwsampleremarkCUDResponse1 = CType(Me,PCJupiterXL).grwsampleremarkCUD(inValue)
            Return retVal.totalResponse
        End Function
        
        ''' <summary>
        ''' Forwards to the channel's asynchronous operation without awaiting it.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function PCJupiterXLProd_PCJupiterXL_grwsampleremarkCUDAsync(request As grwsampleremarkCUDRequest) As System.Threading.Tasks.Task(Of grwsampleremarkCUDResponse1) Implements PCJupiterXL.grwsampleremarkCUDAsync
            Return MyBase.Channel.grwsampleremarkCUDAsync(request)
        End Function
        
        ''' <summary>
        ''' Returns the wrapper reply inside the Task.
        ''' </summary>
        Public Function grwsampleremarkCUDAsync(grwsampleremarkRequest() As grwsampleremarkRequest) As System.Threading.Tasks.Task(Of grwsampleremarkCUDResponse1)
            Dim inValue As grwsampleremarkCUDRequest = New grwsampleremarkCUDRequest()
            inValue.grwsampleremarkRequest = grwsampleremarkRequest
            Return CType(Me,PCJupiterXL).grwsampleremarkCUDAsync(inValue)
        End Function
        
        ''' <summary>
        ''' The explicit implementation of grwsoilanalysisCUD, which forwards to the channel.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function PCJupiterXLProd_PCJupiterXL_grwsoilanalysisCUD(request As grwsoilanalysisCUDRequest) As grwsoilanalysisCUDResponse1 Implements PCJupiterXL.grwsoilanalysisCUD
            Return MyBase.Channel.grwsoilanalysisCUD(request)
        End Function
        
        ''' <summary>
        ''' Wraps the array, calls through the interface and unwraps totalResponse, the same pattern
        ''' as the other synchronous wrappers.
        ''' </summary>
        Public Function grwsoilanalysisCUD(grwsoilanalysisRequest() As grwsoilanalysisRequest) As responseAll
            Dim inValue As grwsoilanalysisCUDRequest = New grwsoilanalysisCUDRequest()
            inValue.grwsoilanalysisRequest = grwsoilanalysisRequest
            Dim retVal As grwsoilanalysisCUDResponse1 = CType(Me,PCJupiterXL).grwsoilanalysisCUD(inValue)
            Return retVal.totalResponse
        End Function
        
        ''' <summary>
        ''' The mapped implementation of grwsoilanalysisCUDAsync.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function PCJupiterXLProd_PCJupiterXL_grwsoilanalysisCUDAsync(request As grwsoilanalysisCUDRequest) As System.Threading.Tasks.Task(Of grwsoilanalysisCUDResponse1) Implements PCJupiterXL.grwsoilanalysisCUDAsync
            Return MyBase.Channel.grwsoilanalysisCUDAsync(request)
        End Function
        
        ''' <summary>
        ''' Leaves unwrapping the reply to the caller once the Task completes.
        ''' </summary>
        Public Function grwsoilanalysisCUDAsync(grwsoilanalysisRequest() As grwsoilanalysisRequest) As System.Threading.Tasks.Task(Of grwsoilanalysisCUDResponse1)
            Dim inValue As grwsoilanalysisCUDRequest = New grwsoilanalysisCUDRequest()
            inValue.grwsoilanalysisRequest = grwsoilanalysisRequest
            Return CType(Me,PCJupiterXL).grwsoilanalysisCUDAsync(inValue)
        End Function
        
        ''' <summary>
        ''' The hidden contract implementation for grwsoilsampledocCUD.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function PCJupiterXLProd_PCJupiterXL_grwsoilsampledocCUD(request As grwsoilsampledocCUDRequest) As grwsoilsampledocCUDResponse1 Implements PCJupiterXL.grwsoilsampledocCUD
            Return MyBase.Channel.grwsoilsampledocCUD(request)
        End Function
        
        ''' <summary>
        ''' Sends all grwsoilsampledocRequest records in one call and returns responseAll.
        ''' </summary>
        Public Function grwsoilsampledocCUD(grwsoilsampledocRequest() As grwsoilsampledocRequest) As responseAll
            Dim inValue As grwsoilsampledocCUDRequest = New grwsoilsampledocCUDRequest()
            inValue.grwsoilsampledocRequest = grwsoilsampledocRequest
            Dim retVal As grwsoilsampledocCUDResponse1 = CType(Me,PCJupiterXL).grwsoilsampledocCUD(inValue)
            Return retVal.totalResponse
        End Function
        
        ''' <summary>
        ''' Returns the channel's Task unchanged.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function PCJupiterXLProd_PCJupiterXL_grwsoilsampledocCUDAsync(request As grwsoilsampledocCUDRequest) As System.Threading.Tasks.Task(Of grwsoilsampledocCUDResponse1) Implements PCJupiterXL.grwsoilsampledocCUDAsync
            Return MyBase.Channel.grwsoilsampledocCUDAsync(request)
        End Function
        
        ''' <summary>
        ''' An asynchronous wrapper that returns grwsoilsampledocCUDResponse1 rather than
        ''' responseAll.
        ''' </summary>
        Public Function grwsoilsampledocCUDAsync(grwsoilsampledocRequest() As grwsoilsampledocRequest) As System.Threading.Tasks.Task(Of grwsoilsampledocCUDResponse1)
            Dim inValue As grwsoilsampledocCUDRequest = New grwsoilsampledocCUDRequest()
            inValue.grwsoilsampledocRequest = grwsoilsampledocRequest
            Return CType(Me,PCJupiterXL).grwsoilsampledocCUDAsync(inValue)
        End Function
        
        ''' <summary>
        ''' The hidden implementation for grwsoilsampleremarkCUD.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function PCJupiterXLProd_PCJupiterXL_grwsoilsampleremarkCUD(request As grwsoilsampleremarkCUDRequest) As grwsoilsampleremarkCUDResponse1 Implements PCJupiterXL.grwsoilsampleremarkCUD
            Return MyBase.Channel.grwsoilsampleremarkCUD(request)
        End Function
        
        ''' <summary>
        ''' A synchronous wrapper that unwraps totalResponse from grwsoilsampleremarkCUDResponse1.
        ''' </summary>
        Public Function grwsoilsampleremarkCUD(grwsoilsampleremarkRequest() As grwsoilsampleremarkRequest) As responseAll
            Dim inValue As grwsoilsampleremarkCUDRequest = New grwsoilsampleremarkCUDRequest()
            inValue.grwsoilsampleremarkRequest = grwsoilsampleremarkRequest
            Dim retVal As grwsoilsampleremarkCUDResponse1 = CType(Me,PCJupiterXL).grwsoilsampleremarkCUD(inValue)
            Return retVal.totalResponse
        End Function
        
        ''' <summary>
        ''' The asynchronous contract mapping, which forwards to the channel.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function PCJupiterXLProd_PCJupiterXL_grwsoilsampleremarkCUDAsync(request As grwsoilsampleremarkCUDRequest) As System.Threading.Tasks.Task(Of grwsoilsampleremarkCUDResponse1) Implements PCJupiterXL.grwsoilsampleremarkCUDAsync
            Return MyBase.Channel.grwsoilsampleremarkCUDAsync(request)
        End Function
        
        ''' <summary>
        ''' Returns the still-wrapped reply inside the Task.
        ''' </summary>
        Public Function grwsoilsampleremarkCUDAsync(grwsoilsampleremarkRequest() As grwsoilsampleremarkRequest) As System.Threading.Tasks.Task(Of grwsoilsampleremarkCUDResponse1)
            Dim inValue As grwsoilsampleremarkCUDRequest = New grwsoilsampleremarkCUDRequest()
            inValue.grwsoilsampleremarkRequest = grwsoilsampleremarkRequest
            Return CType(Me,PCJupiterXL).grwsoilsampleremarkCUDAsync(inValue)
        End Function
        
        ''' <summary>
        ''' The hidden implementation for injunctionmeasureCUD.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function PCJupiterXLProd_PCJupiterXL_injunctionmeasureCUD(request As injunctionmeasureCUDRequest) As injunctionmeasureCUDResponse1 Implements PCJupiterXL.injunctionmeasureCUD
            Return MyBase.Channel.injunctionmeasureCUD(request)
        End Function
        
        ''' <summary>
        ''' Accepts injunctionmeasureRequest records and returns responseAll.
        ''' </summary>
        Public Function injunctionmeasureCUD(injunctionmeasureRequest() As injunctionmeasureRequest) As responseAll
            Dim inValue As injunctionmeasureCUDRequest = New injunctionmeasureCUDRequest()
            inValue.injunctionmeasureRequest = injunctionmeasureRequest
            Dim retVal As injunctionmeasureCUDResponse1 = CType(Me,PCJupiterXL).injunctionmeasureCUD(inValue)
            Return retVal.totalResponse
        End Function
        
        ''' <summary>
        ''' The mapped implementation of injunctionmeasureCUDAsync.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function PCJupiterXLProd_PCJupiterXL_injunctionmeasureCUDAsync(request As injunctionmeasureCUDRequest) As System.Threading.Tasks.Task(Of injunctionmeasureCUDResponse1) Implements PCJupiterXL.injunctionmeasureCUDAsync
            Return MyBase.Channel.injunctionmeasureCUDAsync(request)
        End Function
        
        ''' <summary>
        ''' Returns the Task of the full injunctionmeasureCUDResponse1.
        ''' </summary>
        Public Function injunctionmeasureCUDAsync(injunctionmeasureRequest() As injunctionmeasureRequest) As System.Threading.Tasks.Task(Of injunctionmeasureCUDResponse1)
            Dim inValue As injunctionmeasureCUDRequest = New injunctionmeasureCUDRequest()
            inValue.injunctionmeasureRequest = injunctionmeasureRequest
            Return CType(Me,PCJupiterXL).injunctionmeasureCUDAsync(inValue)
        End Function
        
        ''' <summary>
        ''' The hidden implementation for intakecatchmentCUD.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function PCJupiterXLProd_PCJupiterXL_intakecatchmentCUD(request As intakecatchmentCUDRequest) As intakecatchmentCUDResponse1 Implements PCJupiterXL.intakecatchmentCUD
            Return MyBase.Channel.intakecatchmentCUD(request)
        End Function
        
        ''' <summary>
        ''' Wraps intakecatchmentRequest records in one message and unwraps the reply.
        ''' </summary>
        Public Function intakecatchmentCUD(intakecatchmentRequest() As intakecatchmentRequest) As responseAll
            Dim inValue As intakecatchmentCUDRequest = New intakecatchmentCUDRequest()
            inValue.intakecatchmentRequest = intakecatchmentRequest
            Dim retVal As intakecatchmentCUDResponse1 = CType(Me,PCJupiterXL).intakecatchmentCUD(inValue)
            Return retVal.totalResponse
        End Function
        
        ''' <summary>
        ''' The asynchronous contract mapping for intakecatchmentCUDAsync.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function PCJupiterXLProd_PCJupiterXL_intakecatchmentCUDAsync(request As intakecatchmentCUDRequest) As System.Threading.Tasks.Task(Of intakecatchmentCUDResponse1) Implements PCJupiterXL.intakecatchmentCUDAsync
            Return MyBase.Channel.intakecatchmentCUDAsync(request)
        End Function
        
        ''' <summary>
        ''' Returns the wrapper reply without reading totalResponse from it.
        ''' </summary>
        Public Function intakecatchmentCUDAsync(intakecatchmentRequest() As intakecatchmentRequest) As System.Threading.Tasks.Task(Of intakecatchmentCUDResponse1)
            Dim inValue As intakecatchmentCUDRequest = New intakecatchmentCUDRequest()
            inValue.intakecatchmentRequest = intakecatchmentRequest
            Return CType(Me,PCJupiterXL).intakecatchmentCUDAsync(inValue)
        End Function
        
        ''' <summary>
        ''' The hidden implementation for localityborholeCUD; the name is used exactly as the
        ''' contract spells it.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function PCJupiterXLProd_PCJupiterXL_localityborholeCUD(request As localityborholeCUDRequest) As localityborholeCUDResponse1 Implements PCJupiterXL.localityborholeCUD
            Return MyBase.Channel.localityborholeCUD(request)
        End Function
        
        ''' <summary>
        ''' A synchronous wrapper for localityborholeRequest records that returns responseAll.
        ''' </summary>
        Public Function localityborholeCUD(localityborholeRequest() As localityborholeRequest) As responseAll
            Dim inValue As localityborholeCUDRequest = New localityborholeCUDRequest()
            inValue.localityborholeRequest = localityborholeRequest
            Dim retVal As localityborholeCUDResponse1 = CType(Me,PCJupiterXL).localityborholeCUD(inValue)
            Return retVal.totalResponse
        End Function
        
        ''' <summary>
        ''' Forwards localityborholeCUDAsync to the channel.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function PCJupiterXLProd_PCJupiterXL_localityborholeCUDAsync(request As localityborholeCUDRequest) As System.Threading.Tasks.Task(Of localityborholeCUDResponse1) Implements PCJupiterXL.localityborholeCUDAsync
            Return MyBase.Channel.localityborholeCUDAsync(request)
        End Function
        
        ''' <summary>
        ''' Returns the Task of localityborholeCUDResponse1 for the caller to unwrap.
        ''' </summary>
        Public Function localityborholeCUDAsync(localityborholeRequest() As localityborholeRequest) As System.Threading.Tasks.Task(Of localityborholeCUDResponse1)
            Dim inValue As localityborholeCUDRequest = New localityborholeCUDRequest()
            inValue.localityborholeRequest = localityborholeRequest
            Return CType(Me,PCJupiterXL).localityborholeCUDAsync(inValue)
        End Function
        
        ''' <summary>
        ''' The hidden implementation for localitygeotechdocCUD.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function PCJupiterXLProd_PCJupiterXL_localitygeotechdocCUD(request As localitygeotechdocCUDRequest) As localitygeotechdocCUDResponse1 Implements PCJupiterXL.localitygeotechdocCUD
            Return MyBase.Channel.localitygeotechdocCUD(request)
        End Function
        
        ''' <summary>
        ''' Sends the batch of localitygeotechdocRequest records and returns totalResponse.
        ''' </summary>
        Public Function localitygeotechdocCUD(localitygeotechdocRequest() As localitygeotechdocRequest) As responseAll
            Dim inValue As localitygeotechdocCUDRequest = New localitygeotechdocCUDRequest()
            inValue.localitygeotechdocRequest = localitygeotechdocRequest
            Dim retVal As localitygeotechdocCUDResponse1 = CType(Me,PCJupiterXL).localitygeotechdocCUD(inValue)
            Return retVal.totalResponse
        End Function
        
        ''' <summary>
        ''' The mapped implementation of localitygeotechdocCUDAsync.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function PCJupiterXLProd_PCJupiterXL_localitygeotechdocCUDAsync(request As localitygeotechdocCUDRequest) As System.Threading.Tasks.Task(Of localitygeotechdocCUDResponse1) Implements PCJupiterXL.localitygeotechdocCUDAsync
            Return MyBase.Channel.localitygeotechdocCUDAsync(request)
        End Function
        
        ''' <summary>
        ''' Returns the wrapper reply inside the Task.
        ''' </summary>
        Public Function localitygeotechdocCUDAsync(localitygeotechdocRequest() As localitygeotechdocRequest) As System.Threading.Tasks.Task(Of localitygeotechdocCUDResponse1)
            Dim inValue As localitygeotechdocCUDRequest = New localitygeotechdocCUDRequest()
            inValue.localitygeotechdocRequest = localitygeotechdocRequest
            Return CType(Me,PCJupiterXL).localitygeotechdocCUDAsync(inValue)
        End Function
        
        ''' <summary>
        ''' The hidden implementation for localitysamplesiteCUD.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function PCJupiterXLProd_PCJupiterXL_localitysamplesiteCUD(request As localitysamplesiteCUDRequest) As localitysamplesiteCUDResponse1 Implements PCJupiterXL.localitysamplesiteCUD
            Return MyBase.Channel.localitysamplesiteCUD(request)
        End Function
        
        ''' <summary>
        ''' Wraps localitysamplesiteRequest records and returns the unwrapped responseAll.
        ''' </summary>
        Public Function localitysamplesiteCUD(localitysamplesiteRequest() As localitysamplesiteRequest) As responseAll
            Dim inValue As localitysamplesiteCUDRequest = New localitysamplesiteCUDRequest()
            inValue.localitysamplesiteRequest = localitysamplesiteRequest
            Dim retVal As localitysamplesiteCUDResponse1 = CType(Me,PCJupiterXL).localitysamplesiteCUD(inValue)
            Return retVal.totalResponse
        End Function
        
        ''' <summary>
        ''' The asynchronous contract mapping, which forwards to the channel.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function PCJupiterXLProd_PCJupiterXL_localitysamplesiteCUDAsync(request As localitysamplesiteCUDRequest) As System.Threading.Tasks.Task(Of localitysamplesiteCUDResponse1) Implements PCJupiterXL.localitysamplesiteCUDAsync
            Return MyBase.Channel.localitysamplesiteCUDAsync(request)
        End Function
        
        ''' <summary>
        ''' Returns Task(Of localitysamplesiteCUDResponse1) without unwrapping it.
        ''' </summary>
        Public Function localitysamplesiteCUDAsync(localitysamplesiteRequest() As localitysamplesiteRequest) As System.Threading.Tasks.Task(Of localitysamplesiteCUDResponse1)
            Dim inValue As localitysamplesiteCUDRequest = New localitysamplesiteCUDRequest()
            inValue.localitysamplesiteRequest = localitysamplesiteRequest
            Return CType(Me,PCJupiterXL).localitysamplesiteCUDAsync(inValue)
        End Function
        
        ''' <summary>
        ''' The hidden contract implementation for measuringstationCUD, which sends the prepared
        ''' message on the channel and returns the reply message unchanged.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function PCJupiterXLProd_PCJupiterXL_measuringstationCUD(request As measuringstationCUDRequest) As measuringstationCUDResponse1 Implements PCJupiterXL.measuringstationCUD
            Return MyBase.Channel.measuringstationCUD(request)
        End Function
        
    End Class
    
End Namespace
