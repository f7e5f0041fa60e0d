Option Strict On
Option Explicit On

Namespace PCJupiterXLTest
Partial Public Class PCJupiterXLClient
    Inherits System.ServiceModel.ClientBase(Of JupiterUtilities3.PCJupiterXLTest.PCJupiterXL)
    Implements JupiterUtilities3.PCJupiterXLTest.PCJupiterXL

    ''' <summary>
    ''' Async wrappers hand back the whole reply wrapper, not its totalResponse as the synchronous
    ''' wrappers do, so callers must read totalResponse from the awaited result themselves.
    ''' </summary>
    Public Function grwairsampledocCUDAsync(ByVal grwairsampledocRequest() As JupiterUtilities3.PCJupiterXLTest.grwairsampledocRequest) As System.Threading.Tasks.Task(Of JupiterUtilities3.PCJupiterXLTest.grwairsampledocCUDResponse1)
        ' A fresh message object per call means concurrent calls on this client never share
        ' request state.
        Dim inValue As JupiterUtilities3.PCJupiterXLTest.grwairsampledocCUDRequest = New JupiterUtilities3.PCJupiterXLTest.grwairsampledocCUDRequest()
        ' The array is stored by reference, not copied, so the caller's own array is what gets
        ' serialized. Nothing here checks for Nothing or an empty array, so an empty batch still
        ' makes a round trip.
        inValue.grwairsampledocRequest = grwairsampledocRequest
        ' The interface member is implemented under a different name, so this cast is what reaches
        ' it. Without the cast the name resolves only to array overloads, which do not accept the
        ' message type under Option Strict.
        Return CType(Me, JupiterUtilities3.PCJupiterXLTest.PCJupiterXL).grwairsampledocCUDAsync(inValue)
    End Function

    ''' <summary>
    ''' The attribute hides this from IntelliSense. It exists to satisfy the contract interface and
    ''' is reached through the interface cast in the array overloads, not called by name.
    ''' </summary>
    <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>
    Public Function PCJupiterXLTest_PCJupiterXL_grwairsampleremarkCUD(ByVal request As JupiterUtilities3.PCJupiterXLTest.grwairsampleremarkCUDRequest) As JupiterUtilities3.PCJupiterXLTest.grwairsampleremarkCUDResponse1 Implements JupiterUtilities3.PCJupiterXLTest.PCJupiterXL.grwairsampleremarkCUD
        ' ClientBase opens the channel on first use if it is not open yet. A SOAP fault from the
        ' service arrives here as a FaultException, and a transport failure as a
        ' CommunicationException or a TimeoutException.
        Return MyBase.Channel.grwairsampleremarkCUD(request)
    End Function

    ''' <summary>
    ''' Sends one batch of air-sample remark records and blocks the calling thread until the service
    ''' replies or the send timeout expires.
    ''' </summary>
    Public Function grwairsampleremarkCUD(ByVal grwairsampleremarkRequest() As JupiterUtilities3.PCJupiterXLTest.grwairsampleremarkRequest) As JupiterUtilities3.PCJupiterXLTest.responseAll
        Dim inValue As JupiterUtilities3.PCJupiterXLTest.grwairsampleremarkCUDRequest = New JupiterUtilities3.PCJupiterXLTest.grwairsampleremarkCUDRequest()
        inValue.grwairsampleremarkRequest = grwairsampleremarkRequest
        Dim retVal As JupiterUtilities3.PCJupiterXLTest.grwairsampleremarkCUDResponse1 = CType(Me, JupiterUtilities3.PCJupiterXLTest.PCJupiterXL).grwairsampleremarkCUD(inValue)
        ' Only the overall response is passed back, and the reply wrapper stays inside this call.
        ' Callers needing the wrapper must go through the interface.
        Return retVal.totalResponse
    End Function

    ''' <summary>
    ''' Hidden for the same reason as the synchronous counterpart; only the interface route should
    ''' call it.
    ''' </summary>
    <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>
    Public Function PCJupiterXLTest_PCJupiterXL_grwairsampleremarkCUDAsync(ByVal request As JupiterUtilities3.PCJupiterXLTest.grwairsampleremarkCUDRequest) As System.Threading.Tasks.Task(Of JupiterUtilities3.PCJupiterXLTest.grwairsampleremarkCUDResponse1) Implements JupiterUtilities3.PCJupiterXLTest.PCJupiterXL.grwairsampleremarkCUDAsync
        ' The channel's task is returned unawaited, so faults and timeouts surface when the caller
        ' awaits it, not at this call.
        Return MyBase.Channel.grwairsampleremarkCUDAsync(request)
    End Function

    ''' <summary>
    ''' Returns the full reply wrapper, unlike grwairsampleremarkCUD. Read totalResponse after
    ''' awaiting to get the value the synchronous call would return.
    ''' </summary>
    Public Function grwairsampleremarkCUDAsync(ByVal grwairsampleremarkRequest() As JupiterUtilities3.PCJupiterXLTest.grwairsampleremarkRequest) As System.Threading.Tasks.Task(Of JupiterUtilities3.PCJupiterXLTest.grwairsampleremarkCUDResponse1)
        Dim inValue As JupiterUtilities3.PCJupiterXLTest.grwairsampleremarkCUDRequest = New JupiterUtilities3.PCJupiterXLTest.grwairsampleremarkCUDRequest()
        inValue.grwairsampleremarkRequest = grwairsampleremarkRequest
        Return CType(Me, JupiterUtilities3.PCJupiterXLTest.PCJupiterXL).grwairsampleremarkCUDAsync(inValue)
    End Function

    ''' <summary>
    ''' Explicit contract implementation for chemical analyses; it forwards the message unchanged to
    ''' the channel.
    ''' </summary>
    <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>
    Public Function PCJupiterXLTest_PCJupiterXL_grwchemanalysisCUD(ByVal request As JupiterUtilities3.PCJupiterXLTest.grwchemanalysisCUDRequest) As JupiterUtilities3.PCJupiterXLTest.grwchemanalysisCUDResponse1 Implements JupiterUtilities3.PCJupiterXLTest.PCJupiterXL.grwchemanalysisCUD
        Return MyBase.Channel.grwchemanalysisCUD(request)
    End Function

    ''' <summary>
    ''' Sends a batch of chemical-analysis records and blocks until the reply arrives; an empty or
    ''' null array is sent as given.
    ''' </summary>
    Public Function grwchemanalysisCUD(ByVal grwchemanalysisRequest() As JupiterUtilities3.PCJupiterXLTest.grwchemanalysisRequest) As JupiterUtilities3.PCJupiterXLTest.responseAll
        Dim inValue As JupiterUtilities3.PCJupiterXLTest.grwchemanalysisCUDRequest = New JupiterUtilities3.PCJupiterXLTest.grwchemanalysisCUDRequest()
        inValue.grwchemanalysisRequest = grwchemanalysisRequest
        Dim retVal As JupiterUtilities3.PCJupiterXLTest.grwchemanalysisCUDResponse1 = CType(Me, JupiterUtilities3.PCJupiterXLTest.PCJupiterXL).grwchemanalysisCUD(inValue)
        Return retVal.totalResponse
    End Function

    <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>
    Public Function PCJupiterXLTest_PCJupiterXL_grwchemanalysisCUDAsync(ByVal request As JupiterUtilities3.PCJupiterXLTest.grwchemanalysisCUDRequest) As System.Threading.Tasks.Task(Of JupiterUtilities3.PCJupiterXLTest.grwchemanalysisCUDResponse1) Implements JupiterUtilities3.PCJupiterXLTest.PCJupiterXL.grwchemanalysisCUDAsync
        Return MyBase.Channel.grwchemanalysisCUDAsync(request)
    End Function

    ''' <summary>
    ''' The awaited result is the wrapper, so use result.totalResponse to match grwchemanalysisCUD.
    ''' </summary>
    Public Function grwchemanalysisCUDAsync(ByVal grwchemanalysisRequest() As JupiterUtilities3.PCJupiterXLTest.grwchemanalysisRequest) As System.Threading.Tasks.Task(Of JupiterUtilities3.PCJupiterXLTest.grwchemanalysisCUDResponse1)
        Dim inValue As JupiterUtilities3.PCJupiterXLTest.grwchemanalysisCUDRequest = New JupiterUtilities3.PCJupiterXLTest.grwchemanalysisCUDRequest()
        inValue.grwchemanalysisRequest = grwchemanalysisRequest
        Return CType(Me, JupiterUtilities3.PCJupiterXLTest.PCJupiterXL).grwchemanalysisCUDAsync(inValue)
    End Function

    ''' <summary>
    ''' Explicit contract implementation for chemical-sample documents, reached only through the
    ''' interface cast below.
    ''' </summary>
    <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>
    Public Function PCJupiterXLTest_PCJupiterXL_grwchemsampledocCUD(ByVal request As JupiterUtilities3.PCJupiterXLTest.grwchemsampledocCUDRequest) As JupiterUtilities3.PCJupiterXLTest.grwchemsampledocCUDResponse1 Implements JupiterUtilities3.PCJupiterXLTest.PCJupiterXL.grwchemsampledocCUD
        Return MyBase.Channel.grwchemsampledocCUD(request)
    End Function

    ''' <summary>
    ''' Blocking batch send of chemical-sample document records; it returns only the service's
    ''' overall response.
    ''' </summary>
    Public Function grwchemsampledocCUD(ByVal grwchemsampledocRequest() As JupiterUtilities3.PCJupiterXLTest.grwchemsampledocRequest) As JupiterUtilities3.PCJupiterXLTest.responseAll
        Dim inValue As JupiterUtilities3.PCJupiterXLTest.grwchemsampledocCUDRequest = New JupiterUtilities3.PCJupiterXLTest.grwchemsampledocCUDRequest()
        inValue.grwchemsampledocRequest = grwchemsampledocRequest
        Dim retVal As JupiterUtilities3.PCJupiterXLTest.grwchemsampledocCUDResponse1 = CType(Me, JupiterUtilities3.PCJupiterXLTest.PCJupiterXL).grwchemsampledocCUD(inValue)
        Return retVal.totalResponse
    End Function

    <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>
    Public Function PCJupiterXLTest_PCJupiterXL_grwchemsampledocCUDAsync(ByVal request As JupiterUtilities3.PCJupiterXLTest.grwchemsampledocCUDRequest) As System.Threading.Tasks.Task(Of JupiterUtilities3.PCJupiterXLTest.grwchemsampledocCUDResponse1) Implements JupiterUtilities3.PCJupiterXLTest.PCJupiterXL.grwchemsampledocCUDAsync
        Return MyBase.Channel.grwchemsampledocCUDAsync(request)
    End Function

    ''' <summary>
    ''' Faults from the service appear when the returned task is awaited, not when this method
    ''' returns.
    ''' </summary>
    Public Function grwchemsampledocCUDAsync(ByVal grwchemsampledocRequest() As JupiterUtilities3.PCJupiterXLTest.grwchemsampledocRequest) As System.Threading.Tasks.Task(Of JupiterUtilities3.PCJupiterXLTest.grwchemsampledocCUDResponse1)
        Dim inValue As JupiterUtilities3.PCJupiterXLTest.grwchemsampledocCUDRequest = New JupiterUtilities3.PCJupiterXLTest.grwchemsampledocCUDRequest()
        inValue.grwchemsampledocRequest = grwchemsampledocRequest
        Return CType(Me, JupiterUtilities3.PCJupiterXLTest.PCJupiterXL).grwchemsampledocCUDAsync(inValue)
    End Function

    ''' <summary>
    ''' Explicit contract implementation for sample remarks; the message type, not the array,
    ''' crosses the channel.
    ''' </summary>
    <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>
    Public Function PCJupiterXLTest_PCJupiterXL_grwsampleremarkCUD(ByVal request As JupiterUtilities3.PCJupiterXLTest.grwsampleremarkCUDRequest) As JupiterUtilities3.PCJupiterXLTest.grwsampleremarkCUDResponse1 Implements JupiterUtilities3.PCJupiterXLTest.PCJupiterXL.grwsampleremarkCUD
        Return MyBase.Channel.grwsampleremarkCUD(request)
    End Function

    ''' <summary>
    ''' Blocking batch send of sample remark records. The caller's array is placed in the message by
    ''' reference.
    ''' </summary>
    Public Function grwsampleremarkCUD(ByVal grwsampleremarkRequest() As JupiterUtilities3.PCJupiterXLTest.grwsampleremarkRequest) As JupiterUtilities3.PCJupiterXLTest.responseAll
        Dim inValue As JupiterUtilities3.PCJupiterXLTest.grwsampleremarkCUDRequest = New JupiterUtilities3.PCJupiterXLTest.grwsampleremarkCUDRequest()
        inValue.grwsampleremarkRequest = grwsampleremarkRequest
        Dim retVal As JupiterUtilities3.PCJupiterXLTest.grwsampleremarkCUDResponse1 = CType(Me, JupiterUtilities3.PCJupiterXLTest.PCJupiterXL).grwsampleremarkCUD(inValue)
        Return retVal.totalResponse
    End Function

    <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>
    Public Function PCJupiterXLTest_PCJupiterXL_grwsampleremarkCUDAsync(ByVal request As JupiterUtilities3.PCJupiterXLTest.grwsampleremarkCUDRequest) As System.Threading.Tasks.Task(Of JupiterUtilities3.PCJupiterXLTest.grwsampleremarkCUDResponse1) Implements JupiterUtilities3.PCJupiterXLTest.PCJupiterXL.grwsampleremarkCUDAsync
        Return MyBase.Channel.grwsampleremarkCUDAsync(request)
    End Function

    ''' <summary>
    ''' Returns the wrapper task; read totalResponse after awaiting.
    ''' </summary>
    Public Function grwsampleremarkCUDAsync(ByVal grwsampleremarkRequest() As JupiterUtilities3.PCJupiterXLTest.grwsampleremarkRequest) As System.Threading.Tasks.Task(Of JupiterUtilities3.PCJupiterXLTest.grwsampleremarkCUDResponse1)
        Dim inValue As JupiterUtilities3.PCJupiterXLTest.grwsampleremarkCUDRequest = New JupiterUtilities3.PCJupiterXLTest.grwsampleremarkCUDRequest()
        inValue.grwsampleremarkRequest = grwsampleremarkRequest
        Return CType(Me, JupiterUtilities3.PCJupiterXLTest.PCJupiterXL).grwsampleremarkCUDAsync(inValue)
    End Function

    ''' <summary>
    ''' Explicit contract implementation for soil analyses, forwarding to the channel without
    ''' touching the message.
    ''' </summary>
    <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>
    Public Function PCJupiterXLTest_PCJupiterXL_grwsoilanalysisCUD(ByVal request As JupiterUtilities3.PCJupiterXLTest.grwsoilanalysisCUDRequest) As JupiterUtilities3.PCJupiterXLTest.grwsoilanalysisCUDResponse1 Implements JupiterUtilities3.PCJupiterXLTest.PCJupiterXL.grwsoilanalysisCUD
        Return MyBase.Channel.grwsoilanalysisCUD(request)
    End Function

    ''' <summary>
    ''' Blocking batch send of soil-analysis records; a reply that exceeds the timeout throws here
    ''' instead of returning.
    ''' </summary>
    Public Function grwsoilanalysisCUD(ByVal grwsoilanalysisRequest() As JupiterUtilities3.PCJupiterXLTest.grwsoilanalysisRequest) As JupiterUtilities3.PCJupiterXLTest.responseAll
        Dim inValue As JupiterUtilities3.PCJupiterXLTest.grwsoilanalysisCUDRequest = New JupiterUtilities3.PCJupiterXLTest.grwsoilanalysisCUDRequest()
        inValue.grwsoilanalysisRequest = grwsoilanalysisRequest
        Dim retVal As JupiterUtilities3.PCJupiterXLTest.grwsoilanalysisCUDResponse1 = CType(Me, JupiterUtilities3.PCJupiterXLTest.PCJupiterXL).grwsoilanalysisCUD(inValue)
        Return retVal.totalResponse
    End Function

    <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>
    Public Function PCJupiterXLTest_PCJupiterXL_grwsoilanalysisCUDAsync(ByVal request As JupiterUtilities3.PCJupiterXLTest.grwsoilanalysisCUDRequest) As System.Threading.Tasks.Task(Of JupiterUtilities3.PCJupiterXLTest.grwsoilanalysisCUDResponse1) Implements JupiterUtilities3.PCJupiterXLTest.PCJupiterXL.grwsoilanalysisCUDAsync
        Return MyBase.Channel.grwsoilanalysisCUDAsync(request)
    End Function

    ''' <summary>
    ''' Non-blocking variant. Do not modify the array until the task completes, since the message
    ''' holds the same array.
    ''' </summary>
    Public Function grwsoilanalysisCUDAsync(ByVal grwsoilanalysisRequest() As JupiterUtilities3.PCJupiterXLTest.grwsoilanalysisRequest) As System.Threading.Tasks.Task(Of JupiterUtilities3.PCJupiterXLTest.grwsoilanalysisCUDResponse1)
        Dim inValue As JupiterUtilities3.PCJupiterXLTest.grwsoilanalysisCUDRequest = New JupiterUtilities3.PCJupiterXLTest.grwsoilanalysisCUDRequest()
        inValue.grwsoilanalysisRequest = grwsoilanalysisRequest
        Return CType(Me, JupiterUtilities3.PCJupiterXLTest.PCJupiterXL).grwsoilanalysisCUDAsync(inValue)
    End Function

    ''' <summary>
    ''' Explicit contract implementation for soil-sample documents.
    ''' </summary>
    <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>
    Public Function PCJupiterXLTest_PCJupiterXL_grwsoilsampledocCUD(ByVal request As JupiterUtilities3.PCJupiterXLTest.grwsoilsampledocCUDRequest) As JupiterUtilities3.PCJupiterXLTest.grwsoilsampledocCUDResponse1 Implements JupiterUtilities3.PCJupiterXLTest.PCJupiterXL.grwsoilsampledocCUD
        Return MyBase.Channel.grwsoilsampledocCUD(request)
    End Function

    ''' <summary>
    ''' Blocking batch send of soil-sample document records that returns only totalResponse.
    ''' </summary>
    Public Function grwsoilsampledocCUD(ByVal grwsoilsampledocRequest() As JupiterUtilities3.PCJupiterXLTest.grwsoilsampledocRequest) As JupiterUtilities3.PCJupiterXLTest.responseAll
        Dim inValue As JupiterUtilities3.PCJupiterXLTest.grwsoilsampledocCUDRequest = New JupiterUtilities3.PCJupiterXLTest.grwsoilsampledocCUDRequest()
        inValue.grwsoilsampledocRequest = grwsoilsampledocRequest
        Dim retVal As JupiterUtilities3.PCJupiterXLTest.grwsoilsampledocCUDResponse1 = CType(Me, JupiterUtilities3.PCJupiterXLTest.PCJupiterXL).grwsoilsampledocCUD(inValue)
        Return retVal.totalResponse
    End Function

    <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>
    Public Function PCJupiterXLTest_PCJupiterXL_grwsoilsampledocCUDAsync(ByVal request As JupiterUtilities3.PCJupiterXLTest.grwsoilsampledocCUDRequest) As System.Threading.Tasks.Task(Of JupiterUtilities3.PCJupiterXLTest.grwsoilsampledocCUDResponse1) Implements JupiterUtilities3.PCJupiterXLTest.PCJupiterXL.grwsoilsampledocCUDAsync
        Return MyBase.Channel.grwsoilsampledocCUDAsync(request)
    End Function

    ''' <summary>
    ''' Returns the wrapper task, unlike the synchronous overload, which unwraps it.
    ''' </summary>
    Public Function grwsoilsampledocCUDAsync(ByVal grwsoilsampledocRequest() As JupiterUtilities3.PCJupiterXLTest.grwsoilsampledocRequest) As System.Threading.Tasks.Task(Of JupiterUtilities3.PCJupiterXLTest.grwsoilsampledocCUDResponse1)
        Dim inValue As JupiterUtilities3.PCJupiterXLTest.grwsoilsampledocCUDRequest = New JupiterUtilities3.PCJupiterXLTest.grwsoilsampledocCUDRequest()
        inValue.grwsoilsampledocRequest = grwsoilsampledocRequest
        Return CType(Me, JupiterUtilities3.PCJupiterXLTest.PCJupiterXL).grwsoilsampledocCUDAsync(inValue)
    End Function

    ''' <summary>
    ''' Explicit contract implementation for soil-sample remarks.
    ''' </summary>
    <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>
    Public Function PCJupiterXLTest_PCJupiterXL_grwsoilsampleremarkCUD(ByVal request As JupiterUtilities3.PCJupiterXLTest.grwsoilsampleremarkCUDRequest) As JupiterUtilities3.PCJupiterXLTest.grwsoilsampleremarkCUDResponse1 Implements JupiterUtilities3.PCJupiterXLTest.PCJupiterXL.grwsoilsampleremarkCUD
        Return MyBase.Channel.grwsoilsampleremarkCUD(request)
    End Function

    ''' <summary>
    ''' Blocking batch send of soil-sample remark records. The cast on the next lines is needed to
    ''' reach the renamed interface member.
    ''' </summary>
    Public Function grwsoilsampleremarkCUD(ByVal grwsoilsampleremarkRequest() As JupiterUtilities3.PCJupiterXLTest.grwsoilsampleremarkRequest) As JupiterUtilities3.PCJupiterXLTest.responseAll
        Dim inValue As JupiterUtilities3.PCJupiterXLTest.grwsoilsampleremarkCUDRequest = New JupiterUtilities3.PCJupiterXLTest.grwsoilsampleremarkCUDRequest()
        inValue.grwsoilsampleremarkRequest = grwsoilsampleremarkRequest
        Dim retVal As JupiterUtilities3.PCJupiterXLTest.grwsoilsampleremarkCUDResponse1 = CType(Me, JupiterUtilities3.PCJupiterXLTest.PCJupiterXL).grwsoilsampleremarkCUD(inValue)
        Return retVal.totalResponse
    End Function

    <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>
    Public Function PCJupiterXLTest_PCJupiterXL_grwsoilsampleremarkCUDAsync(ByVal request As JupiterUtilities3.PCJupiterXLTest.grwsoilsampleremarkCUDRequest) As System.Threading.Tasks.Task(Of JupiterUtilities3.PCJupiterXLTest.grwsoilsampleremarkCUDResponse1) Implements JupiterUtilities3.PCJupiterXLTest.PCJupiterXL.grwsoilsampleremarkCUDAsync
        Return MyBase.Channel.grwsoilsampleremarkCUDAsync(request)
    End Function

    ''' <summary>
    ''' Exceptions surface when the returned task is awaited.
    ''' </summary>
    Public Function grwsoilsampleremarkCUDAsync(ByVal grwsoilsampleremarkRequest() As JupiterUtilities3.PCJupiterXLTest.grwsoilsampleremarkRequest) As System.Threading.Tasks.Task(Of JupiterUtilities3.PCJupiterXLTest.grwsoilsampleremarkCUDResponse1)
        Dim inValue As JupiterUtilities3.PCJupiterXLTest.grwsoilsampleremarkCUDRequest = New JupiterUtilities3.PCJupiterXLTest.grwsoilsampleremarkCUDRequest()
        inValue.grwsoilsampleremarkRequest = grwsoilsampleremarkRequest
        Return CType(Me, JupiterUtilities3.PCJupiterXLTest.PCJupiterXL).grwsoilsampleremarkCUDAsync(inValue)
    End Function

    ''' <summary>
    ''' Explicit contract implementation for injunction measures.
    ''' </summary>
    <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>
    Public Function PCJupiterXLTest_PCJupiterXL_injunctionmeasureCUD(ByVal request As JupiterUtilities3.PCJupiterXLTest.injunctionmeasureCUDRequest) As JupiterUtilities3.PCJupiterXLTest.injunctionmeasureCUDResponse1 Implements JupiterUtilities3.PCJupiterXLTest.PCJupiterXL.injunctionmeasureCUD
        Return MyBase.Channel.injunctionmeasureCUD(request)
    End Function

    ''' <summary>
    ''' Blocking batch send of injunction-measure records that returns only the overall response.
    ''' </summary>
    Public Function injunctionmeasureCUD(ByVal injunctionmeasureRequest() As JupiterUtilities3.PCJupiterXLTest.injunctionmeasureRequest) As JupiterUtilities3.PCJupiterXLTest.responseAll
        Dim inValue As JupiterUtilities3.PCJupiterXLTest.injunctionmeasureCUDRequest = New JupiterUtilities3.PCJupiterXLTest.injunctionmeasureCUDRequest()
        inValue.injunctionmeasureRequest = injunctionmeasureRequest
        Dim retVal As JupiterUtilities3.PCJupiterXLTest.injunctionmeasureCUDResponse1 = CType(Me, JupiterUtilities3.PCJupiterXLTest.PCJupiterXL).injunctionmeasureCUD(inValue)
        Return retVal.totalResponse
    End Function

    <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>
    Public Function PCJupiterXLTest_PCJupiterXL_injunctionmeasureCUDAsync(ByVal request As JupiterUtilities3.PCJupiterXLTest.injunctionmeasureCUDRequest) As System.Threading.Tasks.Task(Of JupiterUtilities3.PCJupiterXLTest.injunctionmeasureCUDResponse1) Implements JupiterUtilities3.PCJupiterXLTest.PCJupiterXL.injunctionmeasureCUDAsync
        Return MyBase.Channel.injunctionmeasureCUDAsync(request)
    End Function

    ''' <summary>
    ''' Returns the wrapper task; totalResponse must be read from the awaited result.
    ''' </summary>
    Public Function injunctionmeasureCUDAsync(ByVal injunctionmeasureRequest() As JupiterUtilities3.PCJupiterXLTest.injunctionmeasureRequest) As System.Threading.Tasks.Task(Of JupiterUtilities3.PCJupiterXLTest.injunctionmeasureCUDResponse1)
        Dim inValue As JupiterUtilities3.PCJupiterXLTest.injunctionmeasureCUDRequest = New JupiterUtilities3.PCJupiterXLTest.injunctionmeasureCUDRequest()
        inValue.injunctionmeasureRequest = injunctionmeasureRequest
        Return CType(Me, JupiterUtilities3.PCJupiterXLTest.PCJupiterXL).injunctionmeasureCUDAsync(inValue)
    End Function

    ''' <summary>
    ''' Explicit contract implementation for intake catchments.
    ''' </summary>
    <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>
    Public Function PCJupiterXLTest_PCJupiterXL_intakecatchmentCUD(ByVal request As JupiterUtilities3.PCJupiterXLTest.intakecatchmentCUDRequest) As JupiterUtilities3.PCJupiterXLTest.intakecatchmentCUDResponse1 Implements JupiterUtilities3.PCJupiterXLTest.PCJupiterXL.intakecatchmentCUD
        Return MyBase.Channel.intakecatchmentCUD(request)
    End Function

    ''' <summary>
    ''' Blocking batch send of intake-catchment records; no client-side check is made on the batch
    ''' contents.
    ''' </summary>
    Public Function intakecatchmentCUD(ByVal intakecatchmentRequest() As JupiterUtilities3.PCJupiterXLTest.intakecatchmentRequest) As JupiterUtilities3.PCJupiterXLTest.responseAll
        Dim inValue As JupiterUtilities3.PCJupiterXLTest.intakecatchmentCUDRequest = New JupiterUtilities3.PCJupiterXLTest.intakecatchmentCUDRequest()
        inValue.intakecatchmentRequest = intakecatchmentRequest
        Dim retVal As JupiterUtilities3.PCJupiterXLTest.intakecatchmentCUDResponse1 = CType(Me, JupiterUtilities3.PCJupiterXLTest.PCJupiterXL).intakecatchmentCUD(inValue)
        Return retVal.totalResponse
    End Function

    <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>
    Public Function PCJupiterXLTest_PCJupiterXL_intakecatchmentCUDAsync(ByVal request As JupiterUtilities3.PCJupiterXLTest.intakecatchmentCUDRequest) As System.Threading.Tasks.Task(Of JupiterUtilities3.PCJupiterXLTest.intakecatchmentCUDResponse1) Implements JupiterUtilities3.PCJupiterXLTest.PCJupiterXL.intakecatchmentCUDAsync
        Return MyBase.Channel.intakecatchmentCUDAsync(request)
    End Function

    ''' <summary>
    ''' Non-blocking variant that returns the reply wrapper, not totalResponse.
    ''' </summary>
    Public Function intakecatchmentCUDAsync(ByVal intakecatchmentRequest() As JupiterUtilities3.PCJupiterXLTest.intakecatchmentRequest) As System.Threading.Tasks.Task(Of JupiterUtilities3.PCJupiterXLTest.intakecatchmentCUDResponse1)
        Dim inValue As JupiterUtilities3.PCJupiterXLTest.intakecatchmentCUDRequest = New JupiterUtilities3.PCJupiterXLTest.intakecatchmentCUDRequest()
        inValue.intakecatchmentRequest = intakecatchmentRequest
        Return CType(Me, JupiterUtilities3.PCJupiterXLTest.PCJupiterXL).intakecatchmentCUDAsync(inValue)
    End Function

    ''' <summary>
    ''' Explicit contract implementation for locality boreholes. The operation name is used as
    ''' spelled in the contract, so renaming it would break the interface match.
    ''' </summary>
    <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>
    Public Function PCJupiterXLTest_PCJupiterXL_localityborholeCUD(ByVal request As JupiterUtilities3.PCJupiterXLTest.localityborholeCUDRequest) As JupiterUtilities3.PCJupiterXLTest.localityborholeCUDResponse1 Implements JupiterUtilities3.PCJupiterXLTest.PCJupiterXL.localityborholeCUD
        Return MyBase.Channel.localityborholeCUD(request)
    End Function

    ''' <summary>
    ''' Blocking batch send of locality borehole records that returns only totalResponse.
    ''' </summary>
    Public Function localityborholeCUD(ByVal localityborholeRequest() As JupiterUtilities3.PCJupiterXLTest.localityborholeRequest) As JupiterUtilities3.PCJupiterXLTest.responseAll
        Dim inValue As JupiterUtilities3.PCJupiterXLTest.localityborholeCUDRequest = New JupiterUtilities3.PCJupiterXLTest.localityborholeCUDRequest()
        inValue.localityborholeRequest = localityborholeRequest
        Dim retVal As JupiterUtilities3.PCJupiterXLTest.localityborholeCUDResponse1 = CType(Me, JupiterUtilities3.PCJupiterXLTest.PCJupiterXL).localityborholeCUD(inValue)
        Return retVal.totalResponse
    End Function

    <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>
    Public Function PCJupiterXLTest_PCJupiterXL_localityborholeCUDAsync(ByVal request As JupiterUtilities3.PCJupiterXLTest.localityborholeCUDRequest) As System.Threading.Tasks.Task(Of JupiterUtilities3.PCJupiterXLTest.localityborholeCUDResponse1) Implements JupiterUtilities3.PCJupiterXLTest.PCJupiterXL.localityborholeCUDAsync
        Return MyBase.Channel.localityborholeCUDAsync(request)
    End Function

    ''' <summary>
    ''' Returns the wrapper task; faults appear on await.
    ''' </summary>
    Public Function localityborholeCUDAsync(ByVal localityborholeRequest() As JupiterUtilities3.PCJupiterXLTest.localityborholeRequest) As System.Threading.Tasks.Task(Of JupiterUtilities3.PCJupiterXLTest.localityborholeCUDResponse1)
        Dim inValue As JupiterUtilities3.PCJupiterXLTest.localityborholeCUDRequest = New JupiterUtilities3.PCJupiterXLTest.localityborholeCUDRequest()
        inValue.localityborholeRequest = localityborholeRequest
        Return CType(Me, JupiterUtilities3.PCJupiterXLTest.PCJupiterXL).localityborholeCUDAsync(inValue)
    End Function

    ''' <summary>
    ''' Explicit contract implementation for locality geotechnical documents.
    ''' </summary>
    <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>
    Public Function PCJupiterXLTest_PCJupiterXL_localitygeotechdocCUD(ByVal request As JupiterUtilities3.PCJupiterXLTest.localitygeotechdocCUDRequest) As JupiterUtilities3.PCJupiterXLTest.localitygeotechdocCUDResponse1 Implements JupiterUtilities3.PCJupiterXLTest.PCJupiterXL.localitygeotechdocCUD
        Return MyBase.Channel.localitygeotechdocCUD(request)
    End Function

    ''' <summary>
    ''' Blocking batch send of geotechnical document records for localities.
    ''' </summary>
    Public Function localitygeotechdocCUD(ByVal localitygeotechdocRequest() As JupiterUtilities3.PCJupiterXLTest.localitygeotechdocRequest) As JupiterUtilities3.PCJupiterXLTest.responseAll
        Dim inValue As JupiterUtilities3.PCJupiterXLTest.localitygeotechdocCUDRequest = New JupiterUtilities3.PCJupiterXLTest.localitygeotechdocCUDRequest()
        inValue.localitygeotechdocRequest = localitygeotechdocRequest
        Dim retVal As JupiterUtilities3.PCJupiterXLTest.localitygeotechdocCUDResponse1 = CType(Me, JupiterUtilities3.PCJupiterXLTest.PCJupiterXL).localitygeotechdocCUD(inValue)
        Return retVal.totalResponse
    End Function

    <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>
    Public Function PCJupiterXLTest_PCJupiterXL_localitygeotechdocCUDAsync(ByVal request As JupiterUtilities3.PCJupiterXLTest.localitygeotechdocCUDRequest) As System.Threading.Tasks.Task(Of JupiterUtilities3.PCJupiterXLTest.localitygeotechdocCUDResponse1) Implements JupiterUtilities3.PCJupiterXLTest.PCJupiterXL.localitygeotechdocCUDAsync
        Return MyBase.Channel.localitygeotechdocCUDAsync(request)
    End Function

    ''' <summary>
    ''' Returns the wrapper task, unlike the synchronous overload.
    ''' </summary>
    Public Function localitygeotechdocCUDAsync(ByVal localitygeotechdocRequest() As JupiterUtilities3.PCJupiterXLTest.localitygeotechdocRequest) As System.Threading.Tasks.Task(Of JupiterUtilities3.PCJupiterXLTest.localitygeotechdocCUDResponse1)
        Dim inValue As JupiterUtilities3.PCJupiterXLTest.localitygeotechdocCUDRequest = New JupiterUtilities3.PCJupiterXLTest.localitygeotechdocCUDRequest()
        inValue.localitygeotechdocRequest = localitygeotechdocRequest
        Return CType(Me, JupiterUtilities3.PCJupiterXLTest.PCJupiterXL).localitygeotechdocCUDAsync(inValue)
    End Function

    ''' <summary>
    ''' Explicit contract implementation for locality sample sites.
    ''' </summary>
    <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>
    Public Function PCJupiterXLTest_PCJupiterXL_localitysamplesiteCUD(ByVal request As JupiterUtilities3.PCJupiterXLTest.localitysamplesiteCUDRequest) As JupiterUtilities3.PCJupiterXLTest.localitysamplesiteCUDResponse1 Implements JupiterUtilities3.PCJupiterXLTest.PCJupiterXL.localitysamplesiteCUD
        Return MyBase.Channel.localitysamplesiteCUD(request)
    End Function

    ''' <summary>
    ''' Blocking batch send of sample-site records; the caller's array goes into the message
    ''' uncopied.
    ''' </summary>
    Public Function localitysamplesiteCUD(ByVal localitysamplesiteRequest() As JupiterUtilities3.PCJupiterXLTest.localitysamplesiteRequest) As JupiterUtilities3.PCJupiterXLTest.responseAll
        Dim inValue As JupiterUtilities3.PCJupiterXLTest.localitysamplesiteCUDRequest = New JupiterUtilities3.PCJupiterXLTest.localitysamplesiteCUDRequest()
        inValue.localitysamplesiteRequest = localitysamplesiteRequest
        Dim retVal As JupiterUtilities3.PCJupiterXLTest.localitysamplesiteCUDResponse1 = CType(Me, JupiterUtilities3.PCJupiterXLTest.PCJupiterXL).localitysamplesiteCUD(inValue)
        Return retVal.totalResponse
    End Function

    <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>
    Public Function PCJupiterXLTest_PCJupiterXL_localitysamplesiteCUDAsync(ByVal request As JupiterUtilities3.PCJupiterXLTest.localitysamplesiteCUDRequest) As System.Threading.Tasks.Task(Of JupiterUtilities3.PCJupiterXLTest.localitysamplesiteCUDResponse1) Implements JupiterUtilities3.PCJupiterXLTest.PCJupiterXL.localitysamplesiteCUDAsync
        Return MyBase.Channel.localitysamplesiteCUDAsync(request)
    End Function

    ''' <summary>
    ''' Returns the wrapper task; read totalResponse after awaiting.
    ''' </summary>
    Public Function localitysamplesiteCUDAsync(ByVal localitysamplesiteRequest() As JupiterUtilities3.PCJupiterXLTest.localitysamplesiteRequest) As System.Threading.Tasks.Task(Of JupiterUtilities3.PCJupiterXLTest.localitysamplesiteCUDResponse1)
        Dim inValue As JupiterUtilities3.PCJupiterXLTest.localitysamplesiteCUDRequest = New JupiterUtilities3.PCJupiterXLTest.localitysamplesiteCUDRequest()
        inValue.localitysamplesiteRequest = localitysamplesiteRequest
        Return CType(Me, JupiterUtilities3.PCJupiterXLTest.PCJupiterXL).localitysamplesiteCUDAsync(inValue)
    End Function

    ''' <summary>
    ''' Explicit contract implementation for measuring stations.
    ''' </summary>
    <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>
    Public Function PCJupiterXLTest_PCJupiterXL_measuringstationCUD(ByVal request As JupiterUtilities3.PCJupiterXLTest.measuringstationCUDRequest) As JupiterUtilities3.PCJupiterXLTest.measuringstationCUDResponse1 Implements JupiterUtilities3.PCJupiterXLTest.PCJupiterXL.measuringstationCUD
        Return MyBase.Channel.measuringstationCUD(request)
    End Function

    ''' <summary>
    ''' Blocking batch send of measuring-station records that returns only the overall response.
    ''' </summary>
    Public Function measuringstationCUD(ByVal measuringstationRequest() As JupiterUtilities3.PCJupiterXLTest.measuringstationRequest) As JupiterUtilities3.PCJupiterXLTest.responseAll
        Dim inValue As JupiterUtilities3.PCJupiterXLTest.measuringstationCUDRequest = New JupiterUtilities3.PCJupiterXLTest.measuringstationCUDRequest()
        inValue.measuringstationRequest = measuringstationRequest
        Dim retVal As JupiterUtilities3.PCJupiterXLTest.measuringstationCUDResponse1 = CType(Me, JupiterUtilities3.PCJupiterXLTest.PCJupiterXL).measuringstationCUD(inValue)
        Return retVal.totalResponse
    End Function

    <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>
    Public Function PCJupiterXLTest_PCJupiterXL_measuringstationCUDAsync(ByVal request As JupiterUtilities3.PCJupiterXLTest.measuringstationCUDRequest) As System.Threading.Tasks.Task(Of JupiterUtilities3.PCJupiterXLTest.measuringstationCUDResponse1) Implements JupiterUtilities3.PCJupiterXLTest.PCJupiterXL.measuringstationCUDAsync
        Return MyBase.Channel.measuringstationCUDAsync(request)
    End Function

    ''' <summary>
    ''' Non-blocking variant; timeouts and faults surface on await.
    ''' </summary>
    Public Function measuringstationCUDAsync(ByVal measuringstationRequest() As JupiterUtilities3.PCJupiterXLTest.measuringstationRequest) As System.Threading.Tasks.Task(Of JupiterUtilities3.PCJupiterXLTest.measuringstationCUDResponse1)
        Dim inValue As JupiterUtilities3.PCJupiterXLTest.measuringstationCUDRequest = New JupiterUtilities3.PCJupiterXLTest.measuringstationCUDRequest()
        inValue.measuringstationRequest = measuringstationRequest
        Return CType(Me, JupiterUtilities3.PCJupiterXLTest.PCJupiterXL).measuringstationCUDAsync(inValue)
    End Function

    ''' <summary>
    ''' Explicit contract implementation for plant injunctions.
    ''' </summary>
    <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>
    Public Function PCJupiterXLTest_PCJupiterXL_plantinjunctionCUD(ByVal request As JupiterUtilities3.PCJupiterXLTest.plantinjunctionCUDRequest) As JupiterUtilities3.PCJupiterXLTest.plantinjunctionCUDResponse1 Implements JupiterUtilities3.PCJupiterXLTest.PCJupiterXL.plantinjunctionCUD
        Return MyBase.Channel.plantinjunctionCUD(request)
    End Function

    ''' <summary>
    ''' The element type is declared as plantInjunctionRequest. VB resolves names without regard to
    ''' case, so it matches the message member of the same name.
    ''' </summary>
    Public Function plantinjunctionCUD(ByVal plantinjunctionRequest() As JupiterUtilities3.PCJupiterXLTest.plantInjunctionRequest) As JupiterUtilities3.PCJupiterXLTest.responseAll
        Dim inValue As JupiterUtilities3.PCJupiterXLTest.plantinjunctionCUDRequest = New JupiterUtilities3.PCJupiterXLTest.plantinjunctionCUDRequest()
        inValue.plantinjunctionRequest = plantinjunctionRequest
        Dim retVal As JupiterUtilities3.PCJupiterXLTest.plantinjunctionCUDResponse1 = CType(Me, JupiterUtilities3.PCJupiterXLTest.PCJupiterXL).plantinjunctionCUD(inValue)
        Return retVal.totalResponse
    End Function

    <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>
    Public Function PCJupiterXLTest_PCJupiterXL_plantinjunctionCUDAsync(ByVal request As JupiterUtilities3.PCJupiterXLTest.plantinjunctionCUDRequest) As System.Threading.Tasks.Task(Of JupiterUtilities3.PCJupiterXLTest.plantinjunctionCUDResponse1) Implements JupiterUtilities3.PCJupiterXLTest.PCJupiterXL.plantinjunctionCUDAsync
        Return MyBase.Channel.plantinjunctionCUDAsync(request)
    End Function

    ''' <summary>
    ''' Returns the wrapper task, not totalResponse.
    ''' </summary>
    Public Function plantinjunctionCUDAsync(ByVal plantinjunctionRequest() As JupiterUtilities3.PCJupiterXLTest.plantInjunctionRequest) As System.Threading.Tasks.Task(Of JupiterUtilities3.PCJupiterXLTest.plantinjunctionCUDResponse1)
        Dim inValue As JupiterUtilities3.PCJupiterXLTest.plantinjunctionCUDRequest = New JupiterUtilities3.PCJupiterXLTest.plantinjunctionCUDRequest()
        inValue.plantinjunctionRequest = plantinjunctionRequest
        Return CType(Me, JupiterUtilities3.PCJupiterXLTest.PCJupiterXL).plantinjunctionCUDAsync(inValue)
    End Function

    ''' <summary>
    ''' Explicit contract implementation for plant air analyses.
    ''' </summary>
    <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>
    Public Function PCJupiterXLTest_PCJupiterXL_pltairanalysisCUD(ByVal request As JupiterUtilities3.PCJupiterXLTest.pltairanalysisCUDRequest) As JupiterUtilities3.PCJupiterXLTest.pltairanalysisCUDResponse1 Implements JupiterUtilities3.PCJupiterXLTest.PCJupiterXL.pltairanalysisCUD
        Return MyBase.Channel.pltairanalysisCUD(request)
    End Function

    ''' <summary>
    ''' Blocking batch send of plant air-analysis records that returns only totalResponse.
    ''' </summary>
    Public Function pltairanalysisCUD(ByVal pltairanalysisRequest() As JupiterUtilities3.PCJupiterXLTest.pltairanalysisRequest) As JupiterUtilities3.PCJupiterXLTest.responseAll
        Dim inValue As JupiterUtilities3.PCJupiterXLTest.pltairanalysisCUDRequest = New JupiterUtilities3.PCJupiterXLTest.pltairanalysisCUDRequest()
        inValue.pltairanalysisRequest = pltairanalysisRequest
        Dim retVal As JupiterUtilities3.PCJupiterXLTest.pltairanalysisCUDResponse1 = CType(Me, JupiterUtilities3.PCJupiterXLTest.PCJupiterXL).pltairanalysisCUD(inValue)
        Return retVal.totalResponse
    End Function

    <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>
    Public Function PCJupiterXLTest_PCJupiterXL_pltairanalysisCUDAsync(ByVal request As JupiterUtilities3.PCJupiterXLTest.pltairanalysisCUDRequest) As System.Threading.Tasks.Task(Of JupiterUtilities3.PCJupiterXLTest.pltairanalysisCUDResponse1) Implements JupiterUtilities3.PCJupiterXLTest.PCJupiterXL.pltairanalysisCUDAsync
        Return MyBase.Channel.pltairanalysisCUDAsync(request)
    End Function

    ''' <summary>
    ''' Returns the wrapper task; read totalResponse from the awaited result.
    ''' </summary>
    Public Function pltairanalysisCUDAsync(ByVal pltairanalysisRequest() As JupiterUtilities3.PCJupiterXLTest.pltairanalysisRequest) As System.Threading.Tasks.Task(Of JupiterUtilities3.PCJupiterXLTest.pltairanalysisCUDResponse1)
        Dim inValue As JupiterUtilities3.PCJupiterXLTest.pltairanalysisCUDRequest = New JupiterUtilities3.PCJupiterXLTest.pltairanalysisCUDRequest()
        inValue.pltairanalysisRequest = pltairanalysisRequest
        Return CType(Me, JupiterUtilities3.PCJupiterXLTest.PCJupiterXL).pltairanalysisCUDAsync(inValue)
    End Function

    ''' <summary>
    ''' Explicit contract implementation for plant air-sample documents, forwarding the message
    ''' unchanged to the channel.
    ''' </summary>
    <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>
    Public Function PCJupiterXLTest_PCJupiterXL_pltairsampledocCUD(ByVal request As JupiterUtilities3.PCJupiterXLTest.pltairsampledocCUDRequest) As JupiterUtilities3.PCJupiterXLTest.pltairsampledocCUDResponse1 Implements JupiterUtilities3.PCJupiterXLTest.PCJupiterXL.pltairsampledocCUD
        Return MyBase.Channel.pltairsampledocCUD(request)
    End Function

End Class
End Namespace
