Option Strict Off
Option Explicit On

Imports System
Imports System.ComponentModel
Imports System.ServiceModel
Imports System.Threading.Tasks

Namespace PCJupiterXLTest
    
    Partial Public Class PCJupiterXLClient
        Inherits System.ServiceModel.ClientBase(Of JupiterUtilities3.PCJupiterXLTest.PCJupiterXL)
        Implements JupiterUtilities3.PCJupiterXLTest.PCJupiterXL
        
        ''' <summary>
        ''' This explicit interface member takes the message-contract wrapper rather than the bare
        ''' array. EditorBrowsable Advanced keeps it out of ordinary IntelliSense lists, so callers
        ''' normally go through the array overload below.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Function PCJupiterXLTest_PCJupiterXL_localityCUDAsync(ByVal request As JupiterUtilities3.PCJupiterXLTest.localityCUDRequest) As System.Threading.Tasks.Task(Of JupiterUtilities3.PCJupiterXLTest.localityCUDResponse1) Implements JupiterUtilities3.PCJupiterXLTest.PCJupiterXL.localityCUDAsync
            ' MyBase.Channel opens the client on first use if Open was not called. If the channel
            ' ends up Faulted after a communication error, this client instance cannot be reused
            ' and must be aborted and replaced.
            Return MyBase.Channel.localityCUDAsync(request)
        End Function
        
        ''' <summary>
        ''' This returns the full localityCUDResponse1 wrapper rather than just totalResponse,
        ''' unlike the blocking forms of the other operations. Callers must read totalResponse
        ''' themselves once the task completes.
        ''' </summary>
        Public Function localityCUDAsync(ByVal localityRequest() As JupiterUtilities3.PCJupiterXLTest.localityRequest) As System.Threading.Tasks.Task(Of JupiterUtilities3.PCJupiterXLTest.localityCUDResponse1)
            Dim inValue As JupiterUtilities3.PCJupiterXLTest.localityCUDRequest = New JupiterUtilities3.PCJupiterXLTest.localityCUDRequest()
            ' The array is stored by reference, not copied, so the caller should leave it
            ' unchanged until the returned task completes. No check for Nothing or an empty array
            ' is made here; the value is sent as given.
            inValue.localityRequest = localityRequest
            ' The cast to the service interface is what reaches the explicit implementation above.
            ' That member is reachable only through the interface or its own longer name, and a
            ' plain call to localityCUDAsync would only find this array overload.
            Return CType(Me,JupiterUtilities3.PCJupiterXLTest.PCJupiterXL).localityCUDAsync(inValue)
        End Function
        
        ''' <summary>
        ''' This forwards the localityplant wrapper straight to the channel without inspecting or
        ''' altering it.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Function PCJupiterXLTest_PCJupiterXL_localityplantCUD(ByVal request As JupiterUtilities3.PCJupiterXLTest.localityplantCUDRequest) As JupiterUtilities3.PCJupiterXLTest.localityplantCUDResponse1 Implements JupiterUtilities3.PCJupiterXLTest.PCJupiterXL.localityplantCUD
            ' Any fault raised by the service for this batch propagates from here unchanged to the
            ' caller of localityplantCUD.
            Return MyBase.Channel.localityplantCUD(request)
        End Function
        
        ''' <summary>
        ''' This wraps the localityplant rows in a localityplantCUDRequest and returns only the
        ''' overall response for the batch.
        ''' </summary>
        Public Function localityplantCUD(ByVal localityplantRequest() As JupiterUtilities3.PCJupiterXLTest.localityplantRequest) As JupiterUtilities3.PCJupiterXLTest.responseAll
            Dim inValue As JupiterUtilities3.PCJupiterXLTest.localityplantCUDRequest = New JupiterUtilities3.PCJupiterXLTest.localityplantCUDRequest()
            inValue.localityplantRequest = localityplantRequest
            ' This blocks the calling thread until the service replies, or until the binding's
            ' send timeout raises a TimeoutException. Unlike the Async form, it does not leave the
            ' caller free while the batch is processed.
            Dim retVal As JupiterUtilities3.PCJupiterXLTest.localityplantCUDResponse1 = CType(Me,JupiterUtilities3.PCJupiterXLTest.PCJupiterXL).localityplantCUD(inValue)
            ' Only totalResponse is returned, as responseAll. Anything else the reply wrapper
            ' carries is dropped here, so a caller needing more must use plantdoc-style Async
            ' forms, which hand back the whole wrapper.
            Return retVal.totalResponse
        End Function
        
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Function PCJupiterXLTest_PCJupiterXL_localityplantCUDAsync(ByVal request As JupiterUtilities3.PCJupiterXLTest.localityplantCUDRequest) As System.Threading.Tasks.Task(Of JupiterUtilities3.PCJupiterXLTest.localityplantCUDResponse1) Implements JupiterUtilities3.PCJupiterXLTest.PCJupiterXL.localityplantCUDAsync
            Return MyBase.Channel.localityplantCUDAsync(request)
        End Function
        
        ''' <summary>
        ''' The task completes with the whole localityplantCUDResponse1. Faults from the call reach
        ''' the caller through the task.
        ''' </summary>
        Public Function localityplantCUDAsync(ByVal localityplantRequest() As JupiterUtilities3.PCJupiterXLTest.localityplantRequest) As System.Threading.Tasks.Task(Of JupiterUtilities3.PCJupiterXLTest.localityplantCUDResponse1)
            Dim inValue As JupiterUtilities3.PCJupiterXLTest.localityplantCUDRequest = New JupiterUtilities3.PCJupiterXLTest.localityplantCUDRequest()
            ' The localityplant array is passed by reference into the wrapper. Later changes by
            ' the caller can still affect what is sent until the call finishes.
            inValue.localityplantRequest = localityplantRequest
            Return CType(Me,JupiterUtilities3.PCJupiterXLTest.PCJupiterXL).localityplantCUDAsync(inValue)
        End Function
        
        ''' <summary>
        ''' This takes the minerals wrapper built by mineralsCUD and sends it unchanged over the
        ''' channel.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Function PCJupiterXLTest_PCJupiterXL_mineralsCUD(ByVal request As JupiterUtilities3.PCJupiterXLTest.mineralsCUDRequest) As JupiterUtilities3.PCJupiterXLTest.mineralsCUDResponse1 Implements JupiterUtilities3.PCJupiterXLTest.PCJupiterXL.mineralsCUD
            Return MyBase.Channel.mineralsCUD(request)
        End Function
        
        ''' <summary>
        ''' This is the blocking minerals batch call. The whole array goes as one request, and one
        ''' responseAll comes back for it.
        ''' </summary>
        Public Function mineralsCUD(ByVal mineralsRequest() As JupiterUtilities3.PCJupiterXLTest.mineralsRequest) As JupiterUtilities3.PCJupiterXLTest.responseAll
            Dim inValue As JupiterUtilities3.PCJupiterXLTest.mineralsCUDRequest = New JupiterUtilities3.PCJupiterXLTest.mineralsCUDRequest()
            inValue.mineralsRequest = mineralsRequest
            Dim retVal As JupiterUtilities3.PCJupiterXLTest.mineralsCUDResponse1 = CType(Me,JupiterUtilities3.PCJupiterXLTest.PCJupiterXL).mineralsCUD(inValue)
            ' Only the summary for the minerals batch is returned; the rest of
            ' mineralsCUDResponse1 is not exposed by this overload.
            Return retVal.totalResponse
        End Function
        
        ''' <summary>
        ''' This is the explicit task-based minerals member, reached through the interface cast in
        ''' mineralsCUDAsync.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Function PCJupiterXLTest_PCJupiterXL_mineralsCUDAsync(ByVal request As JupiterUtilities3.PCJupiterXLTest.mineralsCUDRequest) As System.Threading.Tasks.Task(Of JupiterUtilities3.PCJupiterXLTest.mineralsCUDResponse1) Implements JupiterUtilities3.PCJupiterXLTest.PCJupiterXL.mineralsCUDAsync
            Return MyBase.Channel.mineralsCUDAsync(request)
        End Function
        
        ''' <summary>
        ''' This returns the full minerals reply wrapper inside the task, so totalResponse must be
        ''' read after awaiting it.
        ''' </summary>
        Public Function mineralsCUDAsync(ByVal mineralsRequest() As JupiterUtilities3.PCJupiterXLTest.mineralsRequest) As System.Threading.Tasks.Task(Of JupiterUtilities3.PCJupiterXLTest.mineralsCUDResponse1)
            Dim inValue As JupiterUtilities3.PCJupiterXLTest.mineralsCUDRequest = New JupiterUtilities3.PCJupiterXLTest.mineralsCUDRequest()
            inValue.mineralsRequest = mineralsRequest
            Return CType(Me,JupiterUtilities3.PCJupiterXLTest.PCJupiterXL).mineralsCUDAsync(inValue)
        End Function
        
        ''' <summary>
        ''' This forwards the minorcomps wrapper to the channel as is.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Function PCJupiterXLTest_PCJupiterXL_minorcompsCUD(ByVal request As JupiterUtilities3.PCJupiterXLTest.minorcompsCUDRequest) As JupiterUtilities3.PCJupiterXLTest.minorcompsCUDResponse1 Implements JupiterUtilities3.PCJupiterXLTest.PCJupiterXL.minorcompsCUD
            Return MyBase.Channel.minorcompsCUD(request)
        End Function
        
        ''' <summary>
        ''' The minorcomps rows are sent as a single request, and the caller gets one responseAll
        ''' for the whole batch.
        ''' </summary>
        Public Function minorcompsCUD(ByVal minorcompsRequest() As JupiterUtilities3.PCJupiterXLTest.minorcompsRequest) As JupiterUtilities3.PCJupiterXLTest.responseAll
            Dim inValue As JupiterUtilities3.PCJupiterXLTest.minorcompsCUDRequest = New JupiterUtilities3.PCJupiterXLTest.minorcompsCUDRequest()
            inValue.minorcompsRequest = minorcompsRequest
            ' This blocks until the minorcomps reply arrives or the binding times out.
            Dim retVal As JupiterUtilities3.PCJupiterXLTest.minorcompsCUDResponse1 = CType(Me,JupiterUtilities3.PCJupiterXLTest.PCJupiterXL).minorcompsCUD(inValue)
            Return retVal.totalResponse
        End Function
        
        ''' <summary>
        ''' This is the explicit task-based minorcomps member. It is only called through the
        ''' interface cast in minorcompsCUDAsync.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Function PCJupiterXLTest_PCJupiterXL_minorcompsCUDAsync(ByVal request As JupiterUtilities3.PCJupiterXLTest.minorcompsCUDRequest) As System.Threading.Tasks.Task(Of JupiterUtilities3.PCJupiterXLTest.minorcompsCUDResponse1) Implements JupiterUtilities3.PCJupiterXLTest.PCJupiterXL.minorcompsCUDAsync
            Return MyBase.Channel.minorcompsCUDAsync(request)
        End Function
        
        ''' <summary>
        ''' The returned task carries the whole minorcompsCUDResponse1, not just its totalResponse.
        ''' </summary>
        Public Function minorcompsCUDAsync(ByVal minorcompsRequest() As JupiterUtilities3.PCJupiterXLTest.minorcompsRequest) As System.Threading.Tasks.Task(Of JupiterUtilities3.PCJupiterXLTest.minorcompsCUDResponse1)
            Dim inValue As JupiterUtilities3.PCJupiterXLTest.minorcompsCUDRequest = New JupiterUtilities3.PCJupiterXLTest.minorcompsCUDRequest()
            inValue.minorcompsRequest = minorcompsRequest
            Return CType(Me,JupiterUtilities3.PCJupiterXLTest.PCJupiterXL).minorcompsCUDAsync(inValue)
        End Function
        
        ''' <summary>
        ''' This forwards the outtake wrapper to the channel unchanged.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Function PCJupiterXLTest_PCJupiterXL_outtakeCUD(ByVal request As JupiterUtilities3.PCJupiterXLTest.outtakeCUDRequest) As JupiterUtilities3.PCJupiterXLTest.outtakeCUDResponse1 Implements JupiterUtilities3.PCJupiterXLTest.PCJupiterXL.outtakeCUD
            Return MyBase.Channel.outtakeCUD(request)
        End Function
        
        ''' <summary>
        ''' This is the blocking outtake batch call, returning only the overall response.
        ''' </summary>
        Public Function outtakeCUD(ByVal outtakeRequest() As JupiterUtilities3.PCJupiterXLTest.outtakeRequest) As JupiterUtilities3.PCJupiterXLTest.responseAll
            Dim inValue As JupiterUtilities3.PCJupiterXLTest.outtakeCUDRequest = New JupiterUtilities3.PCJupiterXLTest.outtakeCUDRequest()
            inValue.outtakeRequest = outtakeRequest
            ' A service fault or communication error for the outtake batch surfaces here as an
            ' exception, so nothing is returned in that case.
            Dim retVal As JupiterUtilities3.PCJupiterXLTest.outtakeCUDResponse1 = CType(Me,JupiterUtilities3.PCJupiterXLTest.PCJupiterXL).outtakeCUD(inValue)
            Return retVal.totalResponse
        End Function
        
        ''' <summary>
        ''' This is the explicit task-based outtake member behind outtakeCUDAsync.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Function PCJupiterXLTest_PCJupiterXL_outtakeCUDAsync(ByVal request As JupiterUtilities3.PCJupiterXLTest.outtakeCUDRequest) As System.Threading.Tasks.Task(Of JupiterUtilities3.PCJupiterXLTest.outtakeCUDResponse1) Implements JupiterUtilities3.PCJupiterXLTest.PCJupiterXL.outtakeCUDAsync
            Return MyBase.Channel.outtakeCUDAsync(request)
        End Function
        
        ''' <summary>
        ''' This returns the outtake reply wrapper unopened, so the caller reads totalResponse after
        ''' awaiting it.
        ''' </summary>
        Public Function outtakeCUDAsync(ByVal outtakeRequest() As JupiterUtilities3.PCJupiterXLTest.outtakeRequest) As System.Threading.Tasks.Task(Of JupiterUtilities3.PCJupiterXLTest.outtakeCUDResponse1)
            Dim inValue As JupiterUtilities3.PCJupiterXLTest.outtakeCUDRequest = New JupiterUtilities3.PCJupiterXLTest.outtakeCUDRequest()
            inValue.outtakeRequest = outtakeRequest
            Return CType(Me,JupiterUtilities3.PCJupiterXLTest.PCJupiterXL).outtakeCUDAsync(inValue)
        End Function
        
        ''' <summary>
        ''' This forwards the plantdoc wrapper to the channel as given.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Function PCJupiterXLTest_PCJupiterXL_plantdocCUD(ByVal request As JupiterUtilities3.PCJupiterXLTest.plantdocCUDRequest) As JupiterUtilities3.PCJupiterXLTest.plantdocCUDResponse1 Implements JupiterUtilities3.PCJupiterXLTest.PCJupiterXL.plantdocCUD
            Return MyBase.Channel.plantdocCUD(request)
        End Function
        
        ''' <summary>
        ''' The plantdoc rows travel as one request, and a single responseAll summarises the batch.
        ''' </summary>
        Public Function plantdocCUD(ByVal plantdocRequest() As JupiterUtilities3.PCJupiterXLTest.plantdocRequest) As JupiterUtilities3.PCJupiterXLTest.responseAll
            Dim inValue As JupiterUtilities3.PCJupiterXLTest.plantdocCUDRequest = New JupiterUtilities3.PCJupiterXLTest.plantdocCUDRequest()
            inValue.plantdocRequest = plantdocRequest
            Dim retVal As JupiterUtilities3.PCJupiterXLTest.plantdocCUDResponse1 = CType(Me,JupiterUtilities3.PCJupiterXLTest.PCJupiterXL).plantdocCUD(inValue)
            ' Only totalResponse leaves this method; the wrapper object itself is discarded.
            Return retVal.totalResponse
        End Function
        
        ''' <summary>
        ''' This is the explicit task-based plantdoc member, reached through the interface cast
        ''' below.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Function PCJupiterXLTest_PCJupiterXL_plantdocCUDAsync(ByVal request As JupiterUtilities3.PCJupiterXLTest.plantdocCUDRequest) As System.Threading.Tasks.Task(Of JupiterUtilities3.PCJupiterXLTest.plantdocCUDResponse1) Implements JupiterUtilities3.PCJupiterXLTest.PCJupiterXL.plantdocCUDAsync
            Return MyBase.Channel.plantdocCUDAsync(request)
        End Function
        
        ''' <summary>
        ''' This returns the whole plantdocCUDResponse1 in the task, unlike the blocking
        ''' plantdocCUD.
        ''' </summary>
        Public Function plantdocCUDAsync(ByVal plantdocRequest() As JupiterUtilities3.PCJupiterXLTest.plantdocRequest) As System.Threading.Tasks.Task(Of JupiterUtilities3.PCJupiterXLTest.plantdocCUDResponse1)
            Dim inValue As JupiterUtilities3.PCJupiterXLTest.plantdocCUDRequest = New JupiterUtilities3.PCJupiterXLTest.plantdocCUDRequest()
            inValue.plantdocRequest = plantdocRequest
            Return CType(Me,JupiterUtilities3.PCJupiterXLTest.PCJupiterXL).plantdocCUDAsync(inValue)
        End Function
        
        ''' <summary>
        ''' This forwards the pltairsample wrapper to the channel unchanged.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Function PCJupiterXLTest_PCJupiterXL_pltairsampleCUD(ByVal request As JupiterUtilities3.PCJupiterXLTest.pltairsampleCUDRequest) As JupiterUtilities3.PCJupiterXLTest.pltairsampleCUDResponse1 Implements JupiterUtilities3.PCJupiterXLTest.PCJupiterXL.pltairsampleCUD
            Return MyBase.Channel.pltairsampleCUD(request)
        End Function
        
        ''' <summary>
        ''' This is the blocking pltairsample batch call, returning the overall response only.
        ''' </summary>
        Public Function pltairsampleCUD(ByVal pltairsampleRequest() As JupiterUtilities3.PCJupiterXLTest.pltairsampleRequest) As JupiterUtilities3.PCJupiterXLTest.responseAll
            Dim inValue As JupiterUtilities3.PCJupiterXLTest.pltairsampleCUDRequest = New JupiterUtilities3.PCJupiterXLTest.pltairsampleCUDRequest()
            inValue.pltairsampleRequest = pltairsampleRequest
            Dim retVal As JupiterUtilities3.PCJupiterXLTest.pltairsampleCUDResponse1 = CType(Me,JupiterUtilities3.PCJupiterXLTest.PCJupiterXL).pltairsampleCUD(inValue)
            Return retVal.totalResponse
        End Function
        
        ''' <summary>
        ''' This is the explicit task-based pltairsample member behind pltairsampleCUDAsync.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Function PCJupiterXLTest_PCJupiterXL_pltairsampleCUDAsync(ByVal request As JupiterUtilities3.PCJupiterXLTest.pltairsampleCUDRequest) As System.Threading.Tasks.Task(Of JupiterUtilities3.PCJupiterXLTest.pltairsampleCUDResponse1) Implements JupiterUtilities3.PCJupiterXLTest.PCJupiterXL.pltairsampleCUDAsync
            Return MyBase.Channel.pltairsampleCUDAsync(request)
        End Function
        
        ''' <summary>
        ''' The task result is the full pltairsample reply wrapper; its totalResponse must be read
        ''' by the caller.
        ''' </summary>
        Public Function pltairsampleCUDAsync(ByVal pltairsampleRequest() As JupiterUtilities3.PCJupiterXLTest.pltairsampleRequest) As System.Threading.Tasks.Task(Of JupiterUtilities3.PCJupiterXLTest.pltairsampleCUDResponse1)
            Dim inValue As JupiterUtilities3.PCJupiterXLTest.pltairsampleCUDRequest = New JupiterUtilities3.PCJupiterXLTest.pltairsampleCUDRequest()
            inValue.pltairsampleRequest = pltairsampleRequest
            Return CType(Me,JupiterUtilities3.PCJupiterXLTest.PCJupiterXL).pltairsampleCUDAsync(inValue)
        End Function
        
        ''' <summary>
        ''' This forwards the pltchemsample wrapper to the channel as is.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Function PCJupiterXLTest_PCJupiterXL_pltchemsampleCUD(ByVal request As JupiterUtilities3.PCJupiterXLTest.pltchemsampleCUDRequest) As JupiterUtilities3.PCJupiterXLTest.pltchemsampleCUDResponse1 Implements JupiterUtilities3.PCJupiterXLTest.PCJupiterXL.pltchemsampleCUD
            Return MyBase.Channel.pltchemsampleCUD(request)
        End Function
        
        ''' <summary>
        ''' The pltchemsample rows are sent as one request, and the caller receives one responseAll.
        ''' </summary>
        Public Function pltchemsampleCUD(ByVal pltchemsampleRequest() As JupiterUtilities3.PCJupiterXLTest.pltchemsampleRequest) As JupiterUtilities3.PCJupiterXLTest.responseAll
            Dim inValue As JupiterUtilities3.PCJupiterXLTest.pltchemsampleCUDRequest = New JupiterUtilities3.PCJupiterXLTest.pltchemsampleCUDRequest()
            inValue.pltchemsampleRequest = pltchemsampleRequest
            Dim retVal As JupiterUtilities3.PCJupiterXLTest.pltchemsampleCUDResponse1 = CType(Me,JupiterUtilities3.PCJupiterXLTest.PCJupiterXL).pltchemsampleCUD(inValue)
            Return retVal.totalResponse
        End Function
        
        ''' <summary>
        ''' This is the explicit task-based pltchemsample member, used only through the interface
        ''' cast.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Function PCJupiterXLTest_PCJupiterXL_pltchemsampleCUDAsync(ByVal request As JupiterUtilities3.PCJupiterXLTest.pltchemsampleCUDRequest) As System.Threading.Tasks.Task(Of JupiterUtilities3.PCJupiterXLTest.pltchemsampleCUDResponse1) Implements JupiterUtilities3.PCJupiterXLTest.PCJupiterXL.pltchemsampleCUDAsync
            Return MyBase.Channel.pltchemsampleCUDAsync(request)
        End Function
        
        ''' <summary>
        ''' This returns the whole pltchemsampleCUDResponse1 in the task rather than unwrapping it.
        ''' </summary>
        Public Function pltchemsampleCUDAsync(ByVal pltchemsampleRequest() As JupiterUtilities3.PCJupiterXLTest.pltchemsampleRequest) As System.Threading.Tasks.Task(Of JupiterUtilities3.PCJupiterXLTest.pltchemsampleCUDResponse1)
            Dim inValue As JupiterUtilities3.PCJupiterXLTest.pltchemsampleCUDRequest = New JupiterUtilities3.PCJupiterXLTest.pltchemsampleCUDRequest()
            inValue.pltchemsampleRequest = pltchemsampleRequest
            Return CType(Me,JupiterUtilities3.PCJupiterXLTest.PCJupiterXL).pltchemsampleCUDAsync(inValue)
        End Function
        
        ''' <summary>
        ''' This forwards the poiairsample wrapper to the channel unchanged.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Function PCJupiterXLTest_PCJupiterXL_poiairsampleCUD(ByVal request As JupiterUtilities3.PCJupiterXLTest.poiairsampleCUDRequest) As JupiterUtilities3.PCJupiterXLTest.poiairsampleCUDResponse1 Implements JupiterUtilities3.PCJupiterXLTest.PCJupiterXL.poiairsampleCUD
            Return MyBase.Channel.poiairsampleCUD(request)
        End Function
        
        ''' <summary>
        ''' This is the blocking poiairsample batch call; only the overall response is handed back.
        ''' </summary>
        Public Function poiairsampleCUD(ByVal poiairsampleRequest() As JupiterUtilities3.PCJupiterXLTest.poiairsampleRequest) As JupiterUtilities3.PCJupiterXLTest.responseAll
            Dim inValue As JupiterUtilities3.PCJupiterXLTest.poiairsampleCUDRequest = New JupiterUtilities3.PCJupiterXLTest.poiairsampleCUDRequest()
            inValue.poiairsampleRequest = poiairsampleRequest
            Dim retVal As JupiterUtilities3.PCJupiterXLTest.poiairsampleCUDResponse1 = CType(Me,JupiterUtilities3.PCJupiterXLTest.PCJupiterXL).poiairsampleCUD(inValue)
            Return retVal.totalResponse
        End Function
        
        ''' <summary>
        ''' This is the explicit task-based poiairsample member behind poiairsampleCUDAsync.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Function PCJupiterXLTest_PCJupiterXL_poiairsampleCUDAsync(ByVal request As JupiterUtilities3.PCJupiterXLTest.poiairsampleCUDRequest) As System.Threading.Tasks.Task(Of JupiterUtilities3.PCJupiterXLTest.poiairsampleCUDResponse1) Implements JupiterUtilities3.PCJupiterXLTest.PCJupiterXL.poiairsampleCUDAsync
            Return MyBase.Channel.poiairsampleCUDAsync(request)
        End Function
        
        ''' <summary>
        ''' The poiairsample array is not copied, so it should stay untouched until the returned
        ''' task completes.
        ''' </summary>
        Public Function poiairsampleCUDAsync(ByVal poiairsampleRequest() As JupiterUtilities3.PCJupiterXLTest.poiairsampleRequest) As System.Threading.Tasks.Task(Of JupiterUtilities3.PCJupiterXLTest.poiairsampleCUDResponse1)
            Dim inValue As JupiterUtilities3.PCJupiterXLTest.poiairsampleCUDRequest = New JupiterUtilities3.PCJupiterXLTest.poiairsampleCUDRequest()
            inValue.poiairsampleRequest = poiairsampleRequest
            Return CType(Me,JupiterUtilities3.PCJupiterXLTest.PCJupiterXL).poiairsampleCUDAsync(inValue)
        End Function
        
        ''' <summary>
        ''' This forwards the poisoilsample wrapper to the channel as given.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Function PCJupiterXLTest_PCJupiterXL_poisoilsampleCUD(ByVal request As JupiterUtilities3.PCJupiterXLTest.poisoilsampleCUDRequest) As JupiterUtilities3.PCJupiterXLTest.poisoilsampleCUDResponse1 Implements JupiterUtilities3.PCJupiterXLTest.PCJupiterXL.poisoilsampleCUD
            Return MyBase.Channel.poisoilsampleCUD(request)
        End Function
        
        ''' <summary>
        ''' The poisoilsample rows travel as one request, and a single responseAll covers them all.
        ''' </summary>
        Public Function poisoilsampleCUD(ByVal poisoilsampleRequest() As JupiterUtilities3.PCJupiterXLTest.poisoilsampleRequest) As JupiterUtilities3.PCJupiterXLTest.responseAll
            Dim inValue As JupiterUtilities3.PCJupiterXLTest.poisoilsampleCUDRequest = New JupiterUtilities3.PCJupiterXLTest.poisoilsampleCUDRequest()
            inValue.poisoilsampleRequest = poisoilsampleRequest
            Dim retVal As JupiterUtilities3.PCJupiterXLTest.poisoilsampleCUDResponse1 = CType(Me,JupiterUtilities3.PCJupiterXLTest.PCJupiterXL).poisoilsampleCUD(inValue)
            Return retVal.totalResponse
        End Function
        
        ''' <summary>
        ''' This is the explicit task-based poisoilsample member, reached through the interface
        ''' cast.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Function PCJupiterXLTest_PCJupiterXL_poisoilsampleCUDAsync(ByVal request As JupiterUtilities3.PCJupiterXLTest.poisoilsampleCUDRequest) As System.Threading.Tasks.Task(Of JupiterUtilities3.PCJupiterXLTest.poisoilsampleCUDResponse1) Implements JupiterUtilities3.PCJupiterXLTest.PCJupiterXL.poisoilsampleCUDAsync
            Return MyBase.Channel.poisoilsampleCUDAsync(request)
        End Function
        
        ''' <summary>
        ''' This returns the full poisoilsample reply wrapper in the task.
        ''' </summary>
        Public Function poisoilsampleCUDAsync(ByVal poisoilsampleRequest() As JupiterUtilities3.PCJupiterXLTest.poisoilsampleRequest) As System.Threading.Tasks.Task(Of JupiterUtilities3.PCJupiterXLTest.poisoilsampleCUDResponse1)
            Dim inValue As JupiterUtilities3.PCJupiterXLTest.poisoilsampleCUDRequest = New JupiterUtilities3.PCJupiterXLTest.poisoilsampleCUDRequest()
            inValue.poisoilsampleRequest = poisoilsampleRequest
            Return CType(Me,JupiterUtilities3.PCJupiterXLTest.PCJupiterXL).poisoilsampleCUDAsync(inValue)
        End Function
        
        ''' <summary>
        ''' This forwards the projectphase wrapper to the channel unchanged.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Function PCJupiterXLTest_PCJupiterXL_projectphaseCUD(ByVal request As JupiterUtilities3.PCJupiterXLTest.projectphaseCUDRequest) As JupiterUtilities3.PCJupiterXLTest.projectphaseCUDResponse1 Implements JupiterUtilities3.PCJupiterXLTest.PCJupiterXL.projectphaseCUD
            Return MyBase.Channel.projectphaseCUD(request)
        End Function
        
        ''' <summary>
        ''' This is the blocking projectphase batch call. It holds the calling thread until the
        ''' reply or a timeout.
        ''' </summary>
        Public Function projectphaseCUD(ByVal projectphaseRequest() As JupiterUtilities3.PCJupiterXLTest.projectphaseRequest) As JupiterUtilities3.PCJupiterXLTest.responseAll
            Dim inValue As JupiterUtilities3.PCJupiterXLTest.projectphaseCUDRequest = New JupiterUtilities3.PCJupiterXLTest.projectphaseCUDRequest()
            inValue.projectphaseRequest = projectphaseRequest
            Dim retVal As JupiterUtilities3.PCJupiterXLTest.projectphaseCUDResponse1 = CType(Me,JupiterUtilities3.PCJupiterXLTest.PCJupiterXL).projectphaseCUD(inValue)
            Return retVal.totalResponse
        End Function
        
        ''' <summary>
        ''' This is the explicit task-based projectphase member behind projectphaseCUDAsync.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Function PCJupiterXLTest_PCJupiterXL_projectphaseCUDAsync(ByVal request As JupiterUtilities3.PCJupiterXLTest.projectphaseCUDRequest) As System.Threading.Tasks.Task(Of JupiterUtilities3.PCJupiterXLTest.projectphaseCUDResponse1) Implements JupiterUtilities3.PCJupiterXLTest.PCJupiterXL.projectphaseCUDAsync
            Return MyBase.Channel.projectphaseCUDAsync(request)
        End Function
        
        ''' <summary>
        ''' The task completes with the whole projectphaseCUDResponse1; totalResponse is not
        ''' extracted here.
        ''' </summary>
        Public Function projectphaseCUDAsync(ByVal projectphaseRequest() As JupiterUtilities3.PCJupiterXLTest.projectphaseRequest) As System.Threading.Tasks.Task(Of JupiterUtilities3.PCJupiterXLTest.projectphaseCUDResponse1)
            Dim inValue As JupiterUtilities3.PCJupiterXLTest.projectphaseCUDRequest = New JupiterUtilities3.PCJupiterXLTest.projectphaseCUDRequest()
            inValue.projectphaseRequest = projectphaseRequest
            Return CType(Me,JupiterUtilities3.PCJupiterXLTest.PCJupiterXL).projectphaseCUDAsync(inValue)
        End Function
        
        ''' <summary>
        ''' This forwards the pumping wrapper to the channel as is.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Function PCJupiterXLTest_PCJupiterXL_pumpingCUD(ByVal request As JupiterUtilities3.PCJupiterXLTest.pumpingCUDRequest) As JupiterUtilities3.PCJupiterXLTest.pumpingCUDResponse1 Implements JupiterUtilities3.PCJupiterXLTest.PCJupiterXL.pumpingCUD
            Return MyBase.Channel.pumpingCUD(request)
        End Function
        
        ''' <summary>
        ''' The pumping rows are sent as one request, and only the overall response is returned.
        ''' </summary>
        Public Function pumpingCUD(ByVal pumpingRequest() As JupiterUtilities3.PCJupiterXLTest.pumpingRequest) As JupiterUtilities3.PCJupiterXLTest.responseAll
            Dim inValue As JupiterUtilities3.PCJupiterXLTest.pumpingCUDRequest = New JupiterUtilities3.PCJupiterXLTest.pumpingCUDRequest()
            inValue.pumpingRequest = pumpingRequest
            Dim retVal As JupiterUtilities3.PCJupiterXLTest.pumpingCUDResponse1 = CType(Me,JupiterUtilities3.PCJupiterXLTest.PCJupiterXL).pumpingCUD(inValue)
            Return retVal.totalResponse
        End Function
        
        ''' <summary>
        ''' This is the explicit task-based pumping member, used through the interface cast below.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Function PCJupiterXLTest_PCJupiterXL_pumpingCUDAsync(ByVal request As JupiterUtilities3.PCJupiterXLTest.pumpingCUDRequest) As System.Threading.Tasks.Task(Of JupiterUtilities3.PCJupiterXLTest.pumpingCUDResponse1) Implements JupiterUtilities3.PCJupiterXLTest.PCJupiterXL.pumpingCUDAsync
            Return MyBase.Channel.pumpingCUDAsync(request)
        End Function
        
        ''' <summary>
        ''' This returns the pumping reply wrapper unopened inside the task.
        ''' </summary>
        Public Function pumpingCUDAsync(ByVal pumpingRequest() As JupiterUtilities3.PCJupiterXLTest.pumpingRequest) As System.Threading.Tasks.Task(Of JupiterUtilities3.PCJupiterXLTest.pumpingCUDResponse1)
            Dim inValue As JupiterUtilities3.PCJupiterXLTest.pumpingCUDRequest = New JupiterUtilities3.PCJupiterXLTest.pumpingCUDRequest()
            inValue.pumpingRequest = pumpingRequest
            Return CType(Me,JupiterUtilities3.PCJupiterXLTest.PCJupiterXL).pumpingCUDAsync(inValue)
        End Function
        
        ''' <summary>
        ''' This forwards the recovery wrapper to the channel unchanged.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Function PCJupiterXLTest_PCJupiterXL_recoveryCUD(ByVal request As JupiterUtilities3.PCJupiterXLTest.recoveryCUDRequest) As JupiterUtilities3.PCJupiterXLTest.recoveryCUDResponse1 Implements JupiterUtilities3.PCJupiterXLTest.PCJupiterXL.recoveryCUD
            Return MyBase.Channel.recoveryCUD(request)
        End Function
        
        ''' <summary>
        ''' This is the blocking recovery batch call, returning one responseAll for the whole array.
        ''' </summary>
        Public Function recoveryCUD(ByVal recoveryRequest() As JupiterUtilities3.PCJupiterXLTest.recoveryRequest) As JupiterUtilities3.PCJupiterXLTest.responseAll
            Dim inValue As JupiterUtilities3.PCJupiterXLTest.recoveryCUDRequest = New JupiterUtilities3.PCJupiterXLTest.recoveryCUDRequest()
            inValue.recoveryRequest = recoveryRequest
            Dim retVal As JupiterUtilities3.PCJupiterXLTest.recoveryCUDResponse1 = CType(Me,JupiterUtilities3.PCJupiterXLTest.PCJupiterXL).recoveryCUD(inValue)
            Return retVal.totalResponse
        End Function
        
        ''' <summary>
        ''' This is the explicit task-based recovery member behind recoveryCUDAsync.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Function PCJupiterXLTest_PCJupiterXL_recoveryCUDAsync(ByVal request As JupiterUtilities3.PCJupiterXLTest.recoveryCUDRequest) As System.Threading.Tasks.Task(Of JupiterUtilities3.PCJupiterXLTest.recoveryCUDResponse1) Implements JupiterUtilities3.PCJupiterXLTest.PCJupiterXL.recoveryCUDAsync
            Return MyBase.Channel.recoveryCUDAsync(request)
        End Function
        
        ''' <summary>
        ''' The task result is the full recoveryCUDResponse1, so callers read totalResponse after
        ''' awaiting.
        ''' </summary>
        Public Function recoveryCUDAsync(ByVal recoveryRequest() As JupiterUtilities3.PCJupiterXLTest.recoveryRequest) As System.Threading.Tasks.Task(Of JupiterUtilities3.PCJupiterXLTest.recoveryCUDResponse1)
            Dim inValue As JupiterUtilities3.PCJupiterXLTest.recoveryCUDRequest = New JupiterUtilities3.PCJupiterXLTest.recoveryCUDRequest()
            inValue.recoveryRequest = recoveryRequest
            Return CType(Me,JupiterUtilities3.PCJupiterXLTest.PCJupiterXL).recoveryCUDAsync(inValue)
        End Function
        
        ''' <summary>
        ''' This forwards the renaborh wrapper to the channel as given.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Function PCJupiterXLTest_PCJupiterXL_renaborhCUD(ByVal request As JupiterUtilities3.PCJupiterXLTest.renaborhCUDRequest) As JupiterUtilities3.PCJupiterXLTest.renaborhCUDResponse1 Implements JupiterUtilities3.PCJupiterXLTest.PCJupiterXL.renaborhCUD
            Return MyBase.Channel.renaborhCUD(request)
        End Function
        
        ''' <summary>
        ''' The renaborh rows go as a single request, and the caller gets only the overall response.
        ''' </summary>
        Public Function renaborhCUD(ByVal renaborhRequest() As JupiterUtilities3.PCJupiterXLTest.renaborhRequest) As JupiterUtilities3.PCJupiterXLTest.responseAll
            Dim inValue As JupiterUtilities3.PCJupiterXLTest.renaborhCUDRequest = New JupiterUtilities3.PCJupiterXLTest.renaborhCUDRequest()
            inValue.renaborhRequest = renaborhRequest
            Dim retVal As JupiterUtilities3.PCJupiterXLTest.renaborhCUDResponse1 = CType(Me,JupiterUtilities3.PCJupiterXLTest.PCJupiterXL).renaborhCUD(inValue)
            Return retVal.totalResponse
        End Function
        
        ''' <summary>
        ''' This is the explicit task-based renaborh member, reached through the interface cast.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Function PCJupiterXLTest_PCJupiterXL_renaborhCUDAsync(ByVal request As JupiterUtilities3.PCJupiterXLTest.renaborhCUDRequest) As System.Threading.Tasks.Task(Of JupiterUtilities3.PCJupiterXLTest.renaborhCUDResponse1) Implements JupiterUtilities3.PCJupiterXLTest.PCJupiterXL.renaborhCUDAsync
            Return MyBase.Channel.renaborhCUDAsync(request)
        End Function
        
        ''' <summary>
        ''' This returns the whole renaborh reply wrapper in the task.
        ''' </summary>
        Public Function renaborhCUDAsync(ByVal renaborhRequest() As JupiterUtilities3.PCJupiterXLTest.renaborhRequest) As System.Threading.Tasks.Task(Of JupiterUtilities3.PCJupiterXLTest.renaborhCUDResponse1)
            Dim inValue As JupiterUtilities3.PCJupiterXLTest.renaborhCUDRequest = New JupiterUtilities3.PCJupiterXLTest.renaborhCUDRequest()
            inValue.renaborhRequest = renaborhRequest
            Return CType(Me,JupiterUtilities3.PCJupiterXLTest.PCJupiterXL).renaborhCUDAsync(inValue)
        End Function
        
        ''' <summary>
        ''' This forwards the samplesite wrapper to the channel unchanged.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Function PCJupiterXLTest_PCJupiterXL_samplesiteCUD(ByVal request As JupiterUtilities3.PCJupiterXLTest.samplesiteCUDRequest) As JupiterUtilities3.PCJupiterXLTest.samplesiteCUDResponse1 Implements JupiterUtilities3.PCJupiterXLTest.PCJupiterXL.samplesiteCUD
            Return MyBase.Channel.samplesiteCUD(request)
        End Function
        
        ''' <summary>
        ''' This is the blocking samplesite batch call. Only totalResponse survives the return.
        ''' </summary>
        Public Function samplesiteCUD(ByVal samplesiteRequest() As JupiterUtilities3.PCJupiterXLTest.samplesiteRequest) As JupiterUtilities3.PCJupiterXLTest.responseAll
            Dim inValue As JupiterUtilities3.PCJupiterXLTest.samplesiteCUDRequest = New JupiterUtilities3.PCJupiterXLTest.samplesiteCUDRequest()
            inValue.samplesiteRequest = samplesiteRequest
            Dim retVal As JupiterUtilities3.PCJupiterXLTest.samplesiteCUDResponse1 = CType(Me,JupiterUtilities3.PCJupiterXLTest.PCJupiterXL).samplesiteCUD(inValue)
            Return retVal.totalResponse
        End Function
        
        ''' <summary>
        ''' This is the explicit task-based samplesite member behind samplesiteCUDAsync.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Function PCJupiterXLTest_PCJupiterXL_samplesiteCUDAsync(ByVal request As JupiterUtilities3.PCJupiterXLTest.samplesiteCUDRequest) As System.Threading.Tasks.Task(Of JupiterUtilities3.PCJupiterXLTest.samplesiteCUDResponse1) Implements JupiterUtilities3.PCJupiterXLTest.PCJupiterXL.samplesiteCUDAsync
            Return MyBase.Channel.samplesiteCUDAsync(request)
        End Function
        
        ''' <summary>
        ''' The task completes with the full samplesiteCUDResponse1 rather than its summary.
        ''' </summary>
        Public Function samplesiteCUDAsync(ByVal samplesiteRequest() As JupiterUtilities3.PCJupiterXLTest.samplesiteRequest) As System.Threading.Tasks.Task(Of JupiterUtilities3.PCJupiterXLTest.samplesiteCUDResponse1)
            Dim inValue As JupiterUtilities3.PCJupiterXLTest.samplesiteCUDRequest = New JupiterUtilities3.PCJupiterXLTest.samplesiteCUDRequest()
            inValue.samplesiteRequest = samplesiteRequest
            Return CType(Me,JupiterUtilities3.PCJupiterXLTest.PCJupiterXL).samplesiteCUDAsync(inValue)
        End Function
        
        ''' <summary>
        ''' This forwards the screen wrapper to the channel as is.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Function PCJupiterXLTest_PCJupiterXL_screenCUD(ByVal request As JupiterUtilities3.PCJupiterXLTest.screenCUDRequest) As JupiterUtilities3.PCJupiterXLTest.screenCUDResponse1 Implements JupiterUtilities3.PCJupiterXLTest.PCJupiterXL.screenCUD
            Return MyBase.Channel.screenCUD(request)
        End Function
        
        ''' <summary>
        ''' The screen rows travel as one request, and a single responseAll is returned for them.
        ''' </summary>
        Public Function screenCUD(ByVal screenRequest() As JupiterUtilities3.PCJupiterXLTest.screenRequest) As JupiterUtilities3.PCJupiterXLTest.responseAll
            Dim inValue As JupiterUtilities3.PCJupiterXLTest.screenCUDRequest = New JupiterUtilities3.PCJupiterXLTest.screenCUDRequest()
            inValue.screenRequest = screenRequest
            Dim retVal As JupiterUtilities3.PCJupiterXLTest.screenCUDResponse1 = CType(Me,JupiterUtilities3.PCJupiterXLTest.PCJupiterXL).screenCUD(inValue)
            Return retVal.totalResponse
        End Function
        
        ''' <summary>
        ''' This is the explicit task-based screen member, used only through the interface cast.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Function PCJupiterXLTest_PCJupiterXL_screenCUDAsync(ByVal request As JupiterUtilities3.PCJupiterXLTest.screenCUDRequest) As System.Threading.Tasks.Task(Of JupiterUtilities3.PCJupiterXLTest.screenCUDResponse1) Implements JupiterUtilities3.PCJupiterXLTest.PCJupiterXL.screenCUDAsync
            Return MyBase.Channel.screenCUDAsync(request)
        End Function
        
        ''' <summary>
        ''' This returns the screen reply wrapper unopened in the task.
        ''' </summary>
        Public Function screenCUDAsync(ByVal screenRequest() As JupiterUtilities3.PCJupiterXLTest.screenRequest) As System.Threading.Tasks.Task(Of JupiterUtilities3.PCJupiterXLTest.screenCUDResponse1)
            Dim inValue As JupiterUtilities3.PCJupiterXLTest.screenCUDRequest = New JupiterUtilities3.PCJupiterXLTest.screenCUDRequest()
            inValue.screenRequest = screenRequest
            Return CType(Me,JupiterUtilities3.PCJupiterXLTest.PCJupiterXL).screenCUDAsync(inValue)
        End Function
        
        ''' <summary>
        ''' This forwards the watlevel wrapper to the channel unchanged.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Function PCJupiterXLTest_PCJupiterXL_watlevelCUD(ByVal request As JupiterUtilities3.PCJupiterXLTest.watlevelCUDRequest) As JupiterUtilities3.PCJupiterXLTest.watlevelCUDResponse1 Implements JupiterUtilities3.PCJupiterXLTest.PCJupiterXL.watlevelCUD
            Return MyBase.Channel.watlevelCUD(request)
        End Function
        
        ''' <summary>
        ''' This is the blocking watlevel batch call, returning the overall response only.
        ''' </summary>
        Public Function watlevelCUD(ByVal watlevelRequest() As JupiterUtilities3.PCJupiterXLTest.watlevelRequest) As JupiterUtilities3.PCJupiterXLTest.responseAll
            Dim inValue As JupiterUtilities3.PCJupiterXLTest.watlevelCUDRequest = New JupiterUtilities3.PCJupiterXLTest.watlevelCUDRequest()
            inValue.watlevelRequest = watlevelRequest
            Dim retVal As JupiterUtilities3.PCJupiterXLTest.watlevelCUDResponse1 = CType(Me,JupiterUtilities3.PCJupiterXLTest.PCJupiterXL).watlevelCUD(inValue)
            Return retVal.totalResponse
        End Function
        
        ''' <summary>
        ''' This is the explicit task-based watlevel member behind watlevelCUDAsync.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Function PCJupiterXLTest_PCJupiterXL_watlevelCUDAsync(ByVal request As JupiterUtilities3.PCJupiterXLTest.watlevelCUDRequest) As System.Threading.Tasks.Task(Of JupiterUtilities3.PCJupiterXLTest.watlevelCUDResponse1) Implements JupiterUtilities3.PCJupiterXLTest.PCJupiterXL.watlevelCUDAsync
            Return MyBase.Channel.watlevelCUDAsync(request)
        End Function
        
        ''' <summary>
        ''' The task result is the whole watlevelCUDResponse1; its totalResponse must be read by the
        ''' caller.
        ''' </summary>
        Public Function watlevelCUDAsync(ByVal watlevelRequest() As JupiterUtilities3.PCJupiterXLTest.watlevelRequest) As System.Threading.Tasks.Task(Of JupiterUtilities3.PCJupiterXLTest.watlevelCUDResponse1)
            Dim inValue As JupiterUtilities3.PCJupiterXLTest.watlevelCUDRequest = New JupiterUtilities3.PCJupiterXLTest.watlevelCUDRequest()
            inValue.watlevelRequest = watlevelRequest
            Return CType(Me,JupiterUtilities3.PCJupiterXLTest.PCJupiterXL).watlevelCUDAsync(inValue)
        End Function
        
        ''' <summary>
        ''' This forwards the watlevmp wrapper to the channel as given.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Function PCJupiterXLTest_PCJupiterXL_watlevmpCUD(ByVal request As JupiterUtilities3.PCJupiterXLTest.watlevmpCUDRequest) As JupiterUtilities3.PCJupiterXLTest.watlevmpCUDResponse1 Implements JupiterUtilities3.PCJupiterXLTest.PCJupiterXL.watlevmpCUD
            Return MyBase.Channel.watlevmpCUD(request)
        End Function
        
        ''' <summary>
        ''' The watlevmp rows are sent as one request, and one responseAll summarises the batch.
        ''' </summary>
        Public Function watlevmpCUD(ByVal watlevmpRequest() As JupiterUtilities3.PCJupiterXLTest.watlevmpRequest) As JupiterUtilities3.PCJupiterXLTest.responseAll
            Dim inValue As JupiterUtilities3.PCJupiterXLTest.watlevmpCUDRequest = New JupiterUtilities3.PCJupiterXLTest.watlevmpCUDRequest()
            inValue.watlevmpRequest = watlevmpRequest
            Dim retVal As JupiterUtilities3.PCJupiterXLTest.watlevmpCUDResponse1 = CType(Me,JupiterUtilities3.PCJupiterXLTest.PCJupiterXL).watlevmpCUD(inValue)
            Return retVal.totalResponse
        End Function
        
        ''' <summary>
        ''' This is the explicit task-based watlevmp member, reached through the interface cast.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Function PCJupiterXLTest_PCJupiterXL_watlevmpCUDAsync(ByVal request As JupiterUtilities3.PCJupiterXLTest.watlevmpCUDRequest) As System.Threading.Tasks.Task(Of JupiterUtilities3.PCJupiterXLTest.watlevmpCUDResponse1) Implements JupiterUtilities3.PCJupiterXLTest.PCJupiterXL.watlevmpCUDAsync
            Return MyBase.Channel.watlevmpCUDAsync(request)
        End Function
        
        ''' <summary>
        ''' This returns the full watlevmp reply wrapper inside the task.
        ''' </summary>
        Public Function watlevmpCUDAsync(ByVal watlevmpRequest() As JupiterUtilities3.PCJupiterXLTest.watlevmpRequest) As System.Threading.Tasks.Task(Of JupiterUtilities3.PCJupiterXLTest.watlevmpCUDResponse1)
            Dim inValue As JupiterUtilities3.PCJupiterXLTest.watlevmpCUDRequest = New JupiterUtilities3.PCJupiterXLTest.watlevmpCUDRequest()
            inValue.watlevmpRequest = watlevmpRequest
            Return CType(Me,JupiterUtilities3.PCJupiterXLTest.PCJupiterXL).watlevmpCUDAsync(inValue)
        End Function
        
        ''' <summary>
        ''' This forwards the watlevround wrapper to the channel and returns the whole
        ''' watlevroundCUDResponse1, not just its totalResponse.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Function PCJupiterXLTest_PCJupiterXL_watlevroundCUD(ByVal request As JupiterUtilities3.PCJupiterXLTest.watlevroundCUDRequest) As JupiterUtilities3.PCJupiterXLTest.watlevroundCUDResponse1 Implements JupiterUtilities3.PCJupiterXLTest.PCJupiterXL.watlevroundCUD
            Return MyBase.Channel.watlevroundCUD(request)
        End Function
        
    End Class
    
End Namespace
