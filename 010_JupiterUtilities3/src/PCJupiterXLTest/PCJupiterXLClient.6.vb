Option Strict Off
Option Explicit On


Namespace PCJupiterXLTest
    
    Partial Public Class PCJupiterXLClient
        Inherits System.ServiceModel.ClientBase(Of JupiterUtilities3.PCJupiterXLTest.PCJupiterXL)
        Implements JupiterUtilities3.PCJupiterXLTest.PCJupiterXL
        
        ''' <summary>
        ''' Synchronous form: wraps the caller's array in the message-contract request, sends it,
        ''' and hands back only the service's overall response.
        ''' </summary>
        Public Function pltairsampledocCUD(ByVal pltairsampledocRequest() As pltairsampledocRequest) As responseAll
            ' A new request object is built on every call, so no request state is carried from one
            ' call to the next.
            Dim inValue As pltairsampledocCUDRequest = New pltairsampledocCUDRequest()
            ' The array reference is stored as given. Nothing or an empty array is not checked
            ' here and reaches the channel unchanged.
            inValue.pltairsampledocRequest = pltairsampledocRequest
            ' The cast sends the call to the interface member that takes the wrapped request.
            ' Calling pltairsampledocCUD on Me would not bind, because the public member of that
            ' name takes the array. Faults, timeouts and communication errors are not caught here
            ' and reach the caller.
            Dim retVal As pltairsampledocCUDResponse1 = CType(Me,PCJupiterXL).pltairsampledocCUD(inValue)
            ' Only totalResponse is passed back, and any other member of the response message is
            ' dropped. If the call returns Nothing, reading totalResponse throws
            ' NullReferenceException.
            Return retVal.totalResponse
        End Function
        
        ''' <summary>
        ''' Advanced keeps this member out of the default IntelliSense list, so callers see the
        ''' array overload first. It is still callable, and it is the member the array overload
        ''' reaches through the cast.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Function PCJupiterXLTest_PCJupiterXL_pltairsampledocCUDAsync(ByVal request As pltairsampledocCUDRequest) As System.Threading.Tasks.Task(Of pltairsampledocCUDResponse1) Implements PCJupiterXL.pltairsampledocCUDAsync
            ' Channel is the contract proxy held by ClientBase. The task completes with the whole
            ' response message, not only responseAll.
            Return MyBase.Channel.pltairsampledocCUDAsync(request)
        End Function
        
        ''' <summary>
        ''' Unlike the synchronous form, this returns the full response message. Callers read
        ''' totalResponse themselves after awaiting.
        ''' </summary>
        Public Function pltairsampledocCUDAsync(ByVal pltairsampledocRequest() As pltairsampledocRequest) As System.Threading.Tasks.Task(Of pltairsampledocCUDResponse1)
            Dim inValue As pltairsampledocCUDRequest = New pltairsampledocCUDRequest()
            inValue.pltairsampledocRequest = pltairsampledocRequest
            ' Nothing is awaited here. The channel's task is returned as it is, so its exceptions
            ' are seen by whoever awaits it.
            Return CType(Me,PCJupiterXL).pltairsampledocCUDAsync(inValue)
        End Function
        
        ''' <summary>
        ''' Interface member for the synchronous air sample remark operation. The public array
        ''' overload below reaches it through the cast.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Function PCJupiterXLTest_PCJupiterXL_pltairsampleremarkCUD(ByVal request As pltairsampleremarkCUDRequest) As pltairsampleremarkCUDResponse1 Implements PCJupiterXL.pltairsampleremarkCUD
            ' Passes the request through unchanged and returns the entire response message.
            Return MyBase.Channel.pltairsampleremarkCUD(request)
        End Function
        
        ''' <summary>
        ''' Same shape as the other synchronous forms: one array in, only totalResponse out.
        ''' </summary>
        Public Function pltairsampleremarkCUD(ByVal pltairsampleremarkRequest() As pltairsampleremarkRequest) As responseAll
            Dim inValue As pltairsampleremarkCUDRequest = New pltairsampleremarkCUDRequest()
            inValue.pltairsampleremarkRequest = pltairsampleremarkRequest
            ' The cast is needed because the public pltairsampleremarkCUD on this class takes the
            ' array, not the wrapped request.
            Dim retVal As pltairsampleremarkCUDResponse1 = CType(Me,PCJupiterXL).pltairsampleremarkCUD(inValue)
            ' Throws NullReferenceException if the call returned Nothing.
            Return retVal.totalResponse
        End Function
        
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Function PCJupiterXLTest_PCJupiterXL_pltairsampleremarkCUDAsync(ByVal request As pltairsampleremarkCUDRequest) As System.Threading.Tasks.Task(Of pltairsampleremarkCUDResponse1) Implements PCJupiterXL.pltairsampleremarkCUDAsync
            Return MyBase.Channel.pltairsampleremarkCUDAsync(request)
        End Function
        
        ''' <summary>
        ''' Returns the response message, not responseAll, as every asynchronous form here does.
        ''' </summary>
        Public Function pltairsampleremarkCUDAsync(ByVal pltairsampleremarkRequest() As pltairsampleremarkRequest) As System.Threading.Tasks.Task(Of pltairsampleremarkCUDResponse1)
            Dim inValue As pltairsampleremarkCUDRequest = New pltairsampleremarkCUDRequest()
            inValue.pltairsampleremarkRequest = pltairsampleremarkRequest
            Return CType(Me,PCJupiterXL).pltairsampleremarkCUDAsync(inValue)
        End Function
        
        ''' <summary>
        ''' Interface member for chemistry analyses. It is hidden from the default IntelliSense
        ''' list, like the other request-typed members.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Function PCJupiterXLTest_PCJupiterXL_pltchemanalysisCUD(ByVal request As pltchemanalysisCUDRequest) As pltchemanalysisCUDResponse1 Implements PCJupiterXL.pltchemanalysisCUD
            Return MyBase.Channel.pltchemanalysisCUD(request)
        End Function
        
        ''' <summary>
        ''' The array goes to the service as one batch in a single call. Nothing here splits or
        ''' reorders it.
        ''' </summary>
        Public Function pltchemanalysisCUD(ByVal pltchemanalysisRequest() As pltchemanalysisRequest) As responseAll
            Dim inValue As pltchemanalysisCUDRequest = New pltchemanalysisCUDRequest()
            inValue.pltchemanalysisRequest = pltchemanalysisRequest
            ' Errors from the channel are not caught, so a failed batch surfaces as an exception
            ' rather than as a responseAll.
            Dim retVal As pltchemanalysisCUDResponse1 = CType(Me,PCJupiterXL).pltchemanalysisCUD(inValue)
            Return retVal.totalResponse
        End Function
        
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Function PCJupiterXLTest_PCJupiterXL_pltchemanalysisCUDAsync(ByVal request As pltchemanalysisCUDRequest) As System.Threading.Tasks.Task(Of pltchemanalysisCUDResponse1) Implements PCJupiterXL.pltchemanalysisCUDAsync
            Return MyBase.Channel.pltchemanalysisCUDAsync(request)
        End Function
        
        ''' <summary>
        ''' The task result must be unwrapped through totalResponse to match what the synchronous
        ''' form returns.
        ''' </summary>
        Public Function pltchemanalysisCUDAsync(ByVal pltchemanalysisRequest() As pltchemanalysisRequest) As System.Threading.Tasks.Task(Of pltchemanalysisCUDResponse1)
            Dim inValue As pltchemanalysisCUDRequest = New pltchemanalysisCUDRequest()
            inValue.pltchemanalysisRequest = pltchemanalysisRequest
            Return CType(Me,PCJupiterXL).pltchemanalysisCUDAsync(inValue)
        End Function
        
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Function PCJupiterXLTest_PCJupiterXL_pltchemsampledocCUD(ByVal request As pltchemsampledocCUDRequest) As pltchemsampledocCUDResponse1 Implements PCJupiterXL.pltchemsampledocCUD
            Return MyBase.Channel.pltchemsampledocCUD(request)
        End Function
        
        ''' <summary>
        ''' Same wrapping for chemistry sample documents: the array is stored as given and only
        ''' totalResponse is returned.
        ''' </summary>
        Public Function pltchemsampledocCUD(ByVal pltchemsampledocRequest() As pltchemsampledocRequest) As responseAll
            Dim inValue As pltchemsampledocCUDRequest = New pltchemsampledocCUDRequest()
            inValue.pltchemsampledocRequest = pltchemsampledocRequest
            ' The cast reaches the interface member that takes the wrapped request.
            Dim retVal As pltchemsampledocCUDResponse1 = CType(Me,PCJupiterXL).pltchemsampledocCUD(inValue)
            Return retVal.totalResponse
        End Function
        
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Function PCJupiterXLTest_PCJupiterXL_pltchemsampledocCUDAsync(ByVal request As pltchemsampledocCUDRequest) As System.Threading.Tasks.Task(Of pltchemsampledocCUDResponse1) Implements PCJupiterXL.pltchemsampledocCUDAsync
            Return MyBase.Channel.pltchemsampledocCUDAsync(request)
        End Function
        
        ''' <summary>
        ''' No await, so exceptions from the channel stay inside the returned task.
        ''' </summary>
        Public Function pltchemsampledocCUDAsync(ByVal pltchemsampledocRequest() As pltchemsampledocRequest) As System.Threading.Tasks.Task(Of pltchemsampledocCUDResponse1)
            Dim inValue As pltchemsampledocCUDRequest = New pltchemsampledocCUDRequest()
            inValue.pltchemsampledocRequest = pltchemsampledocRequest
            Return CType(Me,PCJupiterXL).pltchemsampledocCUDAsync(inValue)
        End Function
        
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Function PCJupiterXLTest_PCJupiterXL_pltchemsampleremarkCUD(ByVal request As pltchemsampleremarkCUDRequest) As pltchemsampleremarkCUDResponse1 Implements PCJupiterXL.pltchemsampleremarkCUD
            Return MyBase.Channel.pltchemsampleremarkCUD(request)
        End Function
        
        ''' <summary>
        ''' Chemistry sample remarks follow the same pattern. Nothing or an empty array is passed on
        ''' without a check.
        ''' </summary>
        Public Function pltchemsampleremarkCUD(ByVal pltchemsampleremarkRequest() As pltchemsampleremarkRequest) As responseAll
            Dim inValue As pltchemsampleremarkCUDRequest = New pltchemsampleremarkCUDRequest()
            inValue.pltchemsampleremarkRequest = pltchemsampleremarkRequest
            ' The cast reaches the interface member. A direct call with the request type would not
            ' bind to the array overload.
            Dim retVal As pltchemsampleremarkCUDResponse1 = CType(Me,PCJupiterXL).pltchemsampleremarkCUD(inValue)
            Return retVal.totalResponse
        End Function
        
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Function PCJupiterXLTest_PCJupiterXL_pltchemsampleremarkCUDAsync(ByVal request As pltchemsampleremarkCUDRequest) As System.Threading.Tasks.Task(Of pltchemsampleremarkCUDResponse1) Implements PCJupiterXL.pltchemsampleremarkCUDAsync
            Return MyBase.Channel.pltchemsampleremarkCUDAsync(request)
        End Function
        
        ''' <summary>
        ''' The full response message is returned. Read totalResponse after awaiting.
        ''' </summary>
        Public Function pltchemsampleremarkCUDAsync(ByVal pltchemsampleremarkRequest() As pltchemsampleremarkRequest) As System.Threading.Tasks.Task(Of pltchemsampleremarkCUDResponse1)
            Dim inValue As pltchemsampleremarkCUDRequest = New pltchemsampleremarkCUDRequest()
            inValue.pltchemsampleremarkRequest = pltchemsampleremarkRequest
            Return CType(Me,PCJupiterXL).pltchemsampleremarkCUDAsync(inValue)
        End Function
        
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Function PCJupiterXLTest_PCJupiterXL_poiairanalysisCUD(ByVal request As poiairanalysisCUDRequest) As poiairanalysisCUDResponse1 Implements PCJupiterXL.poiairanalysisCUD
            Return MyBase.Channel.poiairanalysisCUD(request)
        End Function
        
        ''' <summary>
        ''' Air analyses: one array in, only totalResponse out. Errors from the channel reach the
        ''' caller.
        ''' </summary>
        Public Function poiairanalysisCUD(ByVal poiairanalysisRequest() As poiairanalysisRequest) As responseAll
            Dim inValue As poiairanalysisCUDRequest = New poiairanalysisCUDRequest()
            inValue.poiairanalysisRequest = poiairanalysisRequest
            ' Throws NullReferenceException at the next line if the call returned Nothing.
            Dim retVal As poiairanalysisCUDResponse1 = CType(Me,PCJupiterXL).poiairanalysisCUD(inValue)
            Return retVal.totalResponse
        End Function
        
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Function PCJupiterXLTest_PCJupiterXL_poiairanalysisCUDAsync(ByVal request As poiairanalysisCUDRequest) As System.Threading.Tasks.Task(Of poiairanalysisCUDResponse1) Implements PCJupiterXL.poiairanalysisCUDAsync
            Return MyBase.Channel.poiairanalysisCUDAsync(request)
        End Function
        
        ''' <summary>
        ''' Returns the task from the channel as it is.
        ''' </summary>
        Public Function poiairanalysisCUDAsync(ByVal poiairanalysisRequest() As poiairanalysisRequest) As System.Threading.Tasks.Task(Of poiairanalysisCUDResponse1)
            Dim inValue As poiairanalysisCUDRequest = New poiairanalysisCUDRequest()
            inValue.poiairanalysisRequest = poiairanalysisRequest
            Return CType(Me,PCJupiterXL).poiairanalysisCUDAsync(inValue)
        End Function
        
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Function PCJupiterXLTest_PCJupiterXL_poiairsampledocCUD(ByVal request As poiairsampledocCUDRequest) As poiairsampledocCUDResponse1 Implements PCJupiterXL.poiairsampledocCUD
            Return MyBase.Channel.poiairsampledocCUD(request)
        End Function
        
        ''' <summary>
        ''' Air sample documents, wrapped the same way. The array reference is stored as given.
        ''' </summary>
        Public Function poiairsampledocCUD(ByVal poiairsampledocRequest() As poiairsampledocRequest) As responseAll
            Dim inValue As poiairsampledocCUDRequest = New poiairsampledocCUDRequest()
            inValue.poiairsampledocRequest = poiairsampledocRequest
            Dim retVal As poiairsampledocCUDResponse1 = CType(Me,PCJupiterXL).poiairsampledocCUD(inValue)
            Return retVal.totalResponse
        End Function
        
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Function PCJupiterXLTest_PCJupiterXL_poiairsampledocCUDAsync(ByVal request As poiairsampledocCUDRequest) As System.Threading.Tasks.Task(Of poiairsampledocCUDResponse1) Implements PCJupiterXL.poiairsampledocCUDAsync
            Return MyBase.Channel.poiairsampledocCUDAsync(request)
        End Function
        
        ''' <summary>
        ''' The asynchronous form hands back the whole response message, not responseAll.
        ''' </summary>
        Public Function poiairsampledocCUDAsync(ByVal poiairsampledocRequest() As poiairsampledocRequest) As System.Threading.Tasks.Task(Of poiairsampledocCUDResponse1)
            Dim inValue As poiairsampledocCUDRequest = New poiairsampledocCUDRequest()
            inValue.poiairsampledocRequest = poiairsampledocRequest
            Return CType(Me,PCJupiterXL).poiairsampledocCUDAsync(inValue)
        End Function
        
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Function PCJupiterXLTest_PCJupiterXL_poiairsampleremarkCUD(ByVal request As poiairsampleremarkCUDRequest) As poiairsampleremarkCUDResponse1 Implements PCJupiterXL.poiairsampleremarkCUD
            Return MyBase.Channel.poiairsampleremarkCUD(request)
        End Function
        
        ''' <summary>
        ''' Air sample remarks: other members of the response message are dropped, and only
        ''' totalResponse is returned.
        ''' </summary>
        Public Function poiairsampleremarkCUD(ByVal poiairsampleremarkRequest() As poiairsampleremarkRequest) As responseAll
            Dim inValue As poiairsampleremarkCUDRequest = New poiairsampleremarkCUDRequest()
            inValue.poiairsampleremarkRequest = poiairsampleremarkRequest
            Dim retVal As poiairsampleremarkCUDResponse1 = CType(Me,PCJupiterXL).poiairsampleremarkCUD(inValue)
            Return retVal.totalResponse
        End Function
        
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Function PCJupiterXLTest_PCJupiterXL_poiairsampleremarkCUDAsync(ByVal request As poiairsampleremarkCUDRequest) As System.Threading.Tasks.Task(Of poiairsampleremarkCUDResponse1) Implements PCJupiterXL.poiairsampleremarkCUDAsync
            Return MyBase.Channel.poiairsampleremarkCUDAsync(request)
        End Function
        
        ''' <summary>
        ''' No await here. Exceptions are seen by whoever awaits the task.
        ''' </summary>
        Public Function poiairsampleremarkCUDAsync(ByVal poiairsampleremarkRequest() As poiairsampleremarkRequest) As System.Threading.Tasks.Task(Of poiairsampleremarkCUDResponse1)
            Dim inValue As poiairsampleremarkCUDRequest = New poiairsampleremarkCUDRequest()
            inValue.poiairsampleremarkRequest = poiairsampleremarkRequest
            Return CType(Me,PCJupiterXL).poiairsampleremarkCUDAsync(inValue)
        End Function
        
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Function PCJupiterXLTest_PCJupiterXL_poisoilanalysisCUD(ByVal request As poisoilanalysisCUDRequest) As poisoilanalysisCUDResponse1 Implements PCJupiterXL.poisoilanalysisCUD
            Return MyBase.Channel.poisoilanalysisCUD(request)
        End Function
        
        ''' <summary>
        ''' Soil analyses, sent as one batch in a single call.
        ''' </summary>
        Public Function poisoilanalysisCUD(ByVal poisoilanalysisRequest() As poisoilanalysisRequest) As responseAll
            Dim inValue As poisoilanalysisCUDRequest = New poisoilanalysisCUDRequest()
            inValue.poisoilanalysisRequest = poisoilanalysisRequest
            ' The cast is needed because the public poisoilanalysisCUD takes the array.
            Dim retVal As poisoilanalysisCUDResponse1 = CType(Me,PCJupiterXL).poisoilanalysisCUD(inValue)
            Return retVal.totalResponse
        End Function
        
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Function PCJupiterXLTest_PCJupiterXL_poisoilanalysisCUDAsync(ByVal request As poisoilanalysisCUDRequest) As System.Threading.Tasks.Task(Of poisoilanalysisCUDResponse1) Implements PCJupiterXL.poisoilanalysisCUDAsync
            Return MyBase.Channel.poisoilanalysisCUDAsync(request)
        End Function
        
        ''' <summary>
        ''' Callers read totalResponse from the task result themselves.
        ''' </summary>
        Public Function poisoilanalysisCUDAsync(ByVal poisoilanalysisRequest() As poisoilanalysisRequest) As System.Threading.Tasks.Task(Of poisoilanalysisCUDResponse1)
            Dim inValue As poisoilanalysisCUDRequest = New poisoilanalysisCUDRequest()
            inValue.poisoilanalysisRequest = poisoilanalysisRequest
            Return CType(Me,PCJupiterXL).poisoilanalysisCUDAsync(inValue)
        End Function
        
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Function PCJupiterXLTest_PCJupiterXL_poisoilsampledocCUD(ByVal request As poisoilsampledocCUDRequest) As poisoilsampledocCUDResponse1 Implements PCJupiterXL.poisoilsampledocCUD
            Return MyBase.Channel.poisoilsampledocCUD(request)
        End Function
        
        ''' <summary>
        ''' Soil sample documents: an empty or Nothing array is not checked here.
        ''' </summary>
        Public Function poisoilsampledocCUD(ByVal poisoilsampledocRequest() As poisoilsampledocRequest) As responseAll
            Dim inValue As poisoilsampledocCUDRequest = New poisoilsampledocCUDRequest()
            inValue.poisoilsampledocRequest = poisoilsampledocRequest
            Dim retVal As poisoilsampledocCUDResponse1 = CType(Me,PCJupiterXL).poisoilsampledocCUD(inValue)
            Return retVal.totalResponse
        End Function
        
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Function PCJupiterXLTest_PCJupiterXL_poisoilsampledocCUDAsync(ByVal request As poisoilsampledocCUDRequest) As System.Threading.Tasks.Task(Of poisoilsampledocCUDResponse1) Implements PCJupiterXL.poisoilsampledocCUDAsync
            Return MyBase.Channel.poisoilsampledocCUDAsync(request)
        End Function
        
        ''' <summary>
        ''' Returns the full response message.
        ''' </summary>
        Public Function poisoilsampledocCUDAsync(ByVal poisoilsampledocRequest() As poisoilsampledocRequest) As System.Threading.Tasks.Task(Of poisoilsampledocCUDResponse1)
            Dim inValue As poisoilsampledocCUDRequest = New poisoilsampledocCUDRequest()
            inValue.poisoilsampledocRequest = poisoilsampledocRequest
            Return CType(Me,PCJupiterXL).poisoilsampledocCUDAsync(inValue)
        End Function
        
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Function PCJupiterXLTest_PCJupiterXL_poisoilsampleremarkCUD(ByVal request As poisoilsampleremarkCUDRequest) As poisoilsampleremarkCUDResponse1 Implements PCJupiterXL.poisoilsampleremarkCUD
            Return MyBase.Channel.poisoilsampleremarkCUD(request)
        End Function
        
        ''' <summary>
        ''' Soil sample remarks follow the same wrapping. Errors from the channel are not caught.
        ''' </summary>
        Public Function poisoilsampleremarkCUD(ByVal poisoilsampleremarkRequest() As poisoilsampleremarkRequest) As responseAll
            Dim inValue As poisoilsampleremarkCUDRequest = New poisoilsampleremarkCUDRequest()
            inValue.poisoilsampleremarkRequest = poisoilsampleremarkRequest
            Dim retVal As poisoilsampleremarkCUDResponse1 = CType(Me,PCJupiterXL).poisoilsampleremarkCUD(inValue)
            Return retVal.totalResponse
        End Function
        
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Function PCJupiterXLTest_PCJupiterXL_poisoilsampleremarkCUDAsync(ByVal request As poisoilsampleremarkCUDRequest) As System.Threading.Tasks.Task(Of poisoilsampleremarkCUDResponse1) Implements PCJupiterXL.poisoilsampleremarkCUDAsync
            Return MyBase.Channel.poisoilsampleremarkCUDAsync(request)
        End Function
        
        ''' <summary>
        ''' The task from the channel is returned without awaiting it.
        ''' </summary>
        Public Function poisoilsampleremarkCUDAsync(ByVal poisoilsampleremarkRequest() As poisoilsampleremarkRequest) As System.Threading.Tasks.Task(Of poisoilsampleremarkCUDResponse1)
            Dim inValue As poisoilsampleremarkCUDRequest = New poisoilsampleremarkCUDRequest()
            inValue.poisoilsampleremarkRequest = poisoilsampleremarkRequest
            Return CType(Me,PCJupiterXL).poisoilsampleremarkCUDAsync(inValue)
        End Function
        
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Function PCJupiterXLTest_PCJupiterXL_poiwateranalysisCUD(ByVal request As poiwateranalysisCUDRequest) As poiwateranalysisCUDResponse1 Implements PCJupiterXL.poiwateranalysisCUD
            Return MyBase.Channel.poiwateranalysisCUD(request)
        End Function
        
        ''' <summary>
        ''' Water analyses: one array in, only totalResponse out.
        ''' </summary>
        Public Function poiwateranalysisCUD(ByVal poiwateranalysisRequest() As poiwateranalysisRequest) As responseAll
            Dim inValue As poiwateranalysisCUDRequest = New poiwateranalysisCUDRequest()
            inValue.poiwateranalysisRequest = poiwateranalysisRequest
            ' Throws NullReferenceException at the next line if the call returned Nothing.
            Dim retVal As poiwateranalysisCUDResponse1 = CType(Me,PCJupiterXL).poiwateranalysisCUD(inValue)
            Return retVal.totalResponse
        End Function
        
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Function PCJupiterXLTest_PCJupiterXL_poiwateranalysisCUDAsync(ByVal request As poiwateranalysisCUDRequest) As System.Threading.Tasks.Task(Of poiwateranalysisCUDResponse1) Implements PCJupiterXL.poiwateranalysisCUDAsync
            Return MyBase.Channel.poiwateranalysisCUDAsync(request)
        End Function
        
        ''' <summary>
        ''' The asynchronous form returns the response message, not responseAll.
        ''' </summary>
        Public Function poiwateranalysisCUDAsync(ByVal poiwateranalysisRequest() As poiwateranalysisRequest) As System.Threading.Tasks.Task(Of poiwateranalysisCUDResponse1)
            Dim inValue As poiwateranalysisCUDRequest = New poiwateranalysisCUDRequest()
            inValue.poiwateranalysisRequest = poiwateranalysisRequest
            Return CType(Me,PCJupiterXL).poiwateranalysisCUDAsync(inValue)
        End Function
        
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Function PCJupiterXLTest_PCJupiterXL_poiwatersampleCUD(ByVal request As poiwatersampleCUDRequest) As poiwatersampleCUDResponse1 Implements PCJupiterXL.poiwatersampleCUD
            Return MyBase.Channel.poiwatersampleCUD(request)
        End Function
        
        ''' <summary>
        ''' Water samples: the array reference is stored as given and sent as one batch.
        ''' </summary>
        Public Function poiwatersampleCUD(ByVal poiwatersampleRequest() As poiwatersampleRequest) As responseAll
            Dim inValue As poiwatersampleCUDRequest = New poiwatersampleCUDRequest()
            inValue.poiwatersampleRequest = poiwatersampleRequest
            ' The cast reaches the interface member that takes the wrapped request.
            Dim retVal As poiwatersampleCUDResponse1 = CType(Me,PCJupiterXL).poiwatersampleCUD(inValue)
            Return retVal.totalResponse
        End Function
        
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Function PCJupiterXLTest_PCJupiterXL_poiwatersampleCUDAsync(ByVal request As poiwatersampleCUDRequest) As System.Threading.Tasks.Task(Of poiwatersampleCUDResponse1) Implements PCJupiterXL.poiwatersampleCUDAsync
            Return MyBase.Channel.poiwatersampleCUDAsync(request)
        End Function
        
        ''' <summary>
        ''' No await, so exceptions from the channel stay in the returned task.
        ''' </summary>
        Public Function poiwatersampleCUDAsync(ByVal poiwatersampleRequest() As poiwatersampleRequest) As System.Threading.Tasks.Task(Of poiwatersampleCUDResponse1)
            Dim inValue As poiwatersampleCUDRequest = New poiwatersampleCUDRequest()
            inValue.poiwatersampleRequest = poiwatersampleRequest
            Return CType(Me,PCJupiterXL).poiwatersampleCUDAsync(inValue)
        End Function
        
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Function PCJupiterXLTest_PCJupiterXL_poiwatersampledocCUD(ByVal request As poiwatersampledocCUDRequest) As poiwatersampledocCUDResponse1 Implements PCJupiterXL.poiwatersampledocCUD
            Return MyBase.Channel.poiwatersampledocCUD(request)
        End Function
        
        ''' <summary>
        ''' Water sample documents, wrapped like every other synchronous form.
        ''' </summary>
        Public Function poiwatersampledocCUD(ByVal poiwatersampledocRequest() As poiwatersampledocRequest) As responseAll
            Dim inValue As poiwatersampledocCUDRequest = New poiwatersampledocCUDRequest()
            inValue.poiwatersampledocRequest = poiwatersampledocRequest
            Dim retVal As poiwatersampledocCUDResponse1 = CType(Me,PCJupiterXL).poiwatersampledocCUD(inValue)
            Return retVal.totalResponse
        End Function
        
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Function PCJupiterXLTest_PCJupiterXL_poiwatersampledocCUDAsync(ByVal request As poiwatersampledocCUDRequest) As System.Threading.Tasks.Task(Of poiwatersampledocCUDResponse1) Implements PCJupiterXL.poiwatersampledocCUDAsync
            Return MyBase.Channel.poiwatersampledocCUDAsync(request)
        End Function
        
        ''' <summary>
        ''' Callers unwrap totalResponse from the task result.
        ''' </summary>
        Public Function poiwatersampledocCUDAsync(ByVal poiwatersampledocRequest() As poiwatersampledocRequest) As System.Threading.Tasks.Task(Of poiwatersampledocCUDResponse1)
            Dim inValue As poiwatersampledocCUDRequest = New poiwatersampledocCUDRequest()
            inValue.poiwatersampledocRequest = poiwatersampledocRequest
            Return CType(Me,PCJupiterXL).poiwatersampledocCUDAsync(inValue)
        End Function
        
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Function PCJupiterXLTest_PCJupiterXL_poiwatersampleremarkCUD(ByVal request As poiwatersampleremarkCUDRequest) As poiwatersampleremarkCUDResponse1 Implements PCJupiterXL.poiwatersampleremarkCUD
            Return MyBase.Channel.poiwatersampleremarkCUD(request)
        End Function
        
        ''' <summary>
        ''' Water sample remarks: other members of the response message are dropped.
        ''' </summary>
        Public Function poiwatersampleremarkCUD(ByVal poiwatersampleremarkRequest() As poiwatersampleremarkRequest) As responseAll
            Dim inValue As poiwatersampleremarkCUDRequest = New poiwatersampleremarkCUDRequest()
            inValue.poiwatersampleremarkRequest = poiwatersampleremarkRequest
            Dim retVal As poiwatersampleremarkCUDResponse1 = CType(Me,PCJupiterXL).poiwatersampleremarkCUD(inValue)
            Return retVal.totalResponse
        End Function
        
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Function PCJupiterXLTest_PCJupiterXL_poiwatersampleremarkCUDAsync(ByVal request As poiwatersampleremarkCUDRequest) As System.Threading.Tasks.Task(Of poiwatersampleremarkCUDResponse1) Implements PCJupiterXL.poiwatersampleremarkCUDAsync
            Return MyBase.Channel.poiwatersampleremarkCUDAsync(request)
        End Function
        
        ''' <summary>
        ''' Returns the task from the channel as it is.
        ''' </summary>
        Public Function poiwatersampleremarkCUDAsync(ByVal poiwatersampleremarkRequest() As poiwatersampleremarkRequest) As System.Threading.Tasks.Task(Of poiwatersampleremarkCUDResponse1)
            Dim inValue As poiwatersampleremarkCUDRequest = New poiwatersampleremarkCUDRequest()
            inValue.poiwatersampleremarkRequest = poiwatersampleremarkRequest
            Return CType(Me,PCJupiterXL).poiwatersampleremarkCUDAsync(inValue)
        End Function
        
        ''' <summary>
        ''' Interface member for substance frequencies. It is hidden from the default IntelliSense
        ''' list like the others.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Function PCJupiterXLTest_PCJupiterXL_substancefrequencyCUD(ByVal request As substancefrequencyCUDRequest) As substancefrequencyCUDResponse1 Implements PCJupiterXL.substancefrequencyCUD
            Return MyBase.Channel.substancefrequencyCUD(request)
        End Function
        
        ''' <summary>
        ''' Substance frequencies: one array in, only totalResponse out. Nothing or an empty array
        ''' is passed on without a check.
        ''' </summary>
        Public Function substancefrequencyCUD(ByVal substancefrequencyRequest() As substancefrequencyRequest) As responseAll
            Dim inValue As substancefrequencyCUDRequest = New substancefrequencyCUDRequest()
            inValue.substancefrequencyRequest = substancefrequencyRequest
            ' The cast is needed because the public substancefrequencyCUD takes the array. Errors
            ' from the channel are not caught here.
            Dim retVal As substancefrequencyCUDResponse1 = CType(Me,PCJupiterXL).substancefrequencyCUD(inValue)
            ' Throws NullReferenceException if the call returned Nothing.
            Return retVal.totalResponse
        End Function
        
    End Class
    
End Namespace
