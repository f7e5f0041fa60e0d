' Sends calls from the program to a remote service through a WCF client proxy, one operation at a
' time, in synchronous and task-based forms. Most operations come as a triple: a member that
' implements the PCJupiterXL contract by handing a wrapper request straight to the base-class
' channel, a convenience overload that builds that wrapper from plain arguments, and a task-based
' pair built the same way. The convenience overloads reach the channel only by casting Me back to
' the contract, which lands on the implementing member. Option Strict Off in this file allows
' implicit narrowing conversions and late binding.
Option Strict Off
Option Explicit On

Imports System
Imports System.ServiceModel
Imports System.Threading.Tasks
Imports System.Xml.Serialization


Namespace PCJupiterXLProd
    
    Partial Public Class PCJupiterXLClient
        Inherits System.ServiceModel.ClientBase(Of DBUtilities.PCJupiterXLProd.PCJupiterXL)
        Implements DBUtilities.PCJupiterXLProd.PCJupiterXL


        ''' <summary>
        ''' Task-based form of the poiwatersample operation. Unlike the synchronous overloads, it
        ''' returns the whole poiwatersampleCUDResponse1 wrapper, so after awaiting, the caller has
        ''' to read totalResponse itself. The channel's task is returned as is, and this method
        ''' attaches no continuation of its own.
        ''' </summary>
        Public Function poiwatersampleCUDAsync(ByVal poiwatersampleRequest() As poiwatersampleRequest) As System.Threading.Tasks.Task(Of DBUtilities.PCJupiterXLProd.poiwatersampleCUDResponse1)
            ' A new wrapper is built on each call, so two overlapping calls never share a request
            ' object.
            Dim inValue As DBUtilities.PCJupiterXLProd.poiwatersampleCUDRequest = New DBUtilities.PCJupiterXLProd.poiwatersampleCUDRequest
            inValue.poiwatersampleRequest = poiwatersampleRequest
            ' Casting Me to the contract interface routes this call to the member that carries the
            ' matching Implements clause. That member has a different public name, so a plain call
            ' on Me with a wrapper argument would not bind to it.
            Return CType(Me,DBUtilities.PCJupiterXLProd.PCJupiterXL).poiwatersampleCUDAsync(inValue)
        End Function
        
        ''' <summary>
        ''' Advanced browsability hides this wrapper-level member from default IntelliSense lists
        ''' and points callers to the plain-argument overload. It can still be called directly, and
        ''' calling it directly behaves the same as going through the contract.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function PCJupiterXLProd_PCJupiterXL_poiwatersampledocCUD(ByVal request As DBUtilities.PCJupiterXLProd.poiwatersampledocCUDRequest) As DBUtilities.PCJupiterXLProd.poiwatersampledocCUDResponse1 Implements DBUtilities.PCJupiterXLProd.PCJupiterXL.poiwatersampledocCUD
            ' Channel is the typed proxy that ClientBase provides for the PCJupiterXL contract.
            ' Nothing here catches exceptions, so transport errors and service faults reach the
            ' caller unchanged.
            Return MyBase.Channel.poiwatersampledocCUD(request)
        End Function
        
        ''' <summary>
        ''' Synchronous form: the array is wrapped into one poiwatersampledocCUDRequest, sent in a
        ''' single round trip, and only the reply's totalResponse is returned. For example, three
        ''' poiwatersampledocRequest items go out together and come back as one responseAll, not
        ''' three.
        ''' </summary>
        Public Function poiwatersampledocCUD(ByVal poiwatersampledocRequest() As poiwatersampledocRequest) As DBUtilities.PCJupiterXLProd.responseAll
            Dim inValue As DBUtilities.PCJupiterXLProd.poiwatersampledocCUDRequest = New DBUtilities.PCJupiterXLProd.poiwatersampledocCUDRequest
            ' The array is forwarded as given. This method does not check for Nothing or an empty
            ' array, so the service decides how those are handled.
            inValue.poiwatersampledocRequest = poiwatersampledocRequest
            ' Blocks the calling thread until the reply arrives or the channel throws.
            Dim retVal As DBUtilities.PCJupiterXLProd.poiwatersampledocCUDResponse1 = CType(Me,DBUtilities.PCJupiterXLProd.PCJupiterXL).poiwatersampledocCUD(inValue)
            ' Only the totalResponse member of the reply wrapper reaches the caller.
            Return retVal.totalResponse
        End Function
        
        ''' <summary>
        ''' Contract member for the task-based doc operation. It returns the channel's task
        ''' directly, without awaiting or wrapping it.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function PCJupiterXLProd_PCJupiterXL_poiwatersampledocCUDAsync(ByVal request As DBUtilities.PCJupiterXLProd.poiwatersampledocCUDRequest) As System.Threading.Tasks.Task(Of DBUtilities.PCJupiterXLProd.poiwatersampledocCUDResponse1) Implements DBUtilities.PCJupiterXLProd.PCJupiterXL.poiwatersampledocCUDAsync
            Return MyBase.Channel.poiwatersampledocCUDAsync(request)
        End Function
        
        ''' <summary>
        ''' Callers get the full poiwatersampledocCUDResponse1 and read totalResponse once the task
        ''' completes, whereas the synchronous overload returns the responseAll already unwrapped.
        ''' </summary>
        Public Function poiwatersampledocCUDAsync(ByVal poiwatersampledocRequest() As poiwatersampledocRequest) As System.Threading.Tasks.Task(Of DBUtilities.PCJupiterXLProd.poiwatersampledocCUDResponse1)
            Dim inValue As DBUtilities.PCJupiterXLProd.poiwatersampledocCUDRequest = New DBUtilities.PCJupiterXLProd.poiwatersampledocCUDRequest
            inValue.poiwatersampledocRequest = poiwatersampledocRequest
            ' The same interface cast as in the synchronous path, here reaching the Async contract
            ' member.
            Return CType(Me,DBUtilities.PCJupiterXLProd.PCJupiterXL).poiwatersampledocCUDAsync(inValue)
        End Function
        
        ''' <summary>
        ''' The remark operation has the same shape as the doc operation above: a contract member
        ''' that passes through to the channel, plus plain-argument overloads for sync and task use.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function PCJupiterXLProd_PCJupiterXL_poiwatersampleremarkCUD(ByVal request As DBUtilities.PCJupiterXLProd.poiwatersampleremarkCUDRequest) As DBUtilities.PCJupiterXLProd.poiwatersampleremarkCUDResponse1 Implements DBUtilities.PCJupiterXLProd.PCJupiterXL.poiwatersampleremarkCUD
            Return MyBase.Channel.poiwatersampleremarkCUD(request)
        End Function
        
        ''' <summary>
        ''' Wraps, calls through the contract, then unwraps totalResponse, in that order. The wrap
        ''' step cannot be skipped, because the contract member accepts only the wrapper type.
        ''' </summary>
        Public Function poiwatersampleremarkCUD(ByVal poiwatersampleremarkRequest() As poiwatersampleremarkRequest) As DBUtilities.PCJupiterXLProd.responseAll
            Dim inValue As DBUtilities.PCJupiterXLProd.poiwatersampleremarkCUDRequest = New DBUtilities.PCJupiterXLProd.poiwatersampleremarkCUDRequest
            inValue.poiwatersampleremarkRequest = poiwatersampleremarkRequest
            ' If the service call throws, the exception propagates from this line and
            ' totalResponse is never read.
            Dim retVal As DBUtilities.PCJupiterXLProd.poiwatersampleremarkCUDResponse1 = CType(Me,DBUtilities.PCJupiterXLProd.PCJupiterXL).poiwatersampleremarkCUD(inValue)
            Return retVal.totalResponse
        End Function
        
        ''' <summary>
        ''' Task-based contract member for remarks. Errors are not caught here; they surface through
        ''' the returned task or the call itself, as the channel reports them.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function PCJupiterXLProd_PCJupiterXL_poiwatersampleremarkCUDAsync(ByVal request As DBUtilities.PCJupiterXLProd.poiwatersampleremarkCUDRequest) As System.Threading.Tasks.Task(Of DBUtilities.PCJupiterXLProd.poiwatersampleremarkCUDResponse1) Implements DBUtilities.PCJupiterXLProd.PCJupiterXL.poiwatersampleremarkCUDAsync
            Return MyBase.Channel.poiwatersampleremarkCUDAsync(request)
        End Function
        
        ''' <summary>
        ''' Returns the wrapper task; unwrap totalResponse after awaiting to get the same
        ''' responseAll the synchronous overload returns.
        ''' </summary>
        Public Function poiwatersampleremarkCUDAsync(ByVal poiwatersampleremarkRequest() As poiwatersampleremarkRequest) As System.Threading.Tasks.Task(Of DBUtilities.PCJupiterXLProd.poiwatersampleremarkCUDResponse1)
            Dim inValue As DBUtilities.PCJupiterXLProd.poiwatersampleremarkCUDRequest = New DBUtilities.PCJupiterXLProd.poiwatersampleremarkCUDRequest
            inValue.poiwatersampleremarkRequest = poiwatersampleremarkRequest
            Return CType(Me,DBUtilities.PCJupiterXLProd.PCJupiterXL).poiwatersampleremarkCUDAsync(inValue)
        End Function
        
        ''' <summary>
        ''' Contract member for substancefrequency. The request wrapper reaches the channel exactly
        ''' as the caller built it.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function PCJupiterXLProd_PCJupiterXL_substancefrequencyCUD(ByVal request As DBUtilities.PCJupiterXLProd.substancefrequencyCUDRequest) As DBUtilities.PCJupiterXLProd.substancefrequencyCUDResponse1 Implements DBUtilities.PCJupiterXLProd.PCJupiterXL.substancefrequencyCUD
            Return MyBase.Channel.substancefrequencyCUD(request)
        End Function
        
        ''' <summary>
        ''' Batches every substancefrequencyRequest in the array into one service call and returns a
        ''' single responseAll, whatever the array's length.
        ''' </summary>
        Public Function substancefrequencyCUD(ByVal substancefrequencyRequest() As substancefrequencyRequest) As DBUtilities.PCJupiterXLProd.responseAll
            Dim inValue As DBUtilities.PCJupiterXLProd.substancefrequencyCUDRequest = New DBUtilities.PCJupiterXLProd.substancefrequencyCUDRequest
            inValue.substancefrequencyRequest = substancefrequencyRequest
            Dim retVal As DBUtilities.PCJupiterXLProd.substancefrequencyCUDResponse1 = CType(Me,DBUtilities.PCJupiterXLProd.PCJupiterXL).substancefrequencyCUD(inValue)
            ' The result type matches the other CUD operations in this file, so callers can handle
            ' all their replies with the same responseAll logic.
            Return retVal.totalResponse
        End Function
        
        ''' <summary>
        ''' Task-based contract member for substancefrequency, a direct pass-through to the channel.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function PCJupiterXLProd_PCJupiterXL_substancefrequencyCUDAsync(ByVal request As DBUtilities.PCJupiterXLProd.substancefrequencyCUDRequest) As System.Threading.Tasks.Task(Of DBUtilities.PCJupiterXLProd.substancefrequencyCUDResponse1) Implements DBUtilities.PCJupiterXLProd.PCJupiterXL.substancefrequencyCUDAsync
            Return MyBase.Channel.substancefrequencyCUDAsync(request)
        End Function
        
        ''' <summary>
        ''' Task-based convenience overload: it builds the wrapper the same way as the synchronous
        ''' one but does not unwrap the reply.
        ''' </summary>
        Public Function substancefrequencyCUDAsync(ByVal substancefrequencyRequest() As substancefrequencyRequest) As System.Threading.Tasks.Task(Of DBUtilities.PCJupiterXLProd.substancefrequencyCUDResponse1)
            Dim inValue As DBUtilities.PCJupiterXLProd.substancefrequencyCUDRequest = New DBUtilities.PCJupiterXLProd.substancefrequencyCUDRequest
            inValue.substancefrequencyRequest = substancefrequencyRequest
            Return CType(Me,DBUtilities.PCJupiterXLProd.PCJupiterXL).substancefrequencyCUDAsync(inValue)
        End Function
        
        ''' <summary>
        ''' Contract member for treatmentplant updates, forwarded to the channel without changes.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function PCJupiterXLProd_PCJupiterXL_treatmentplantCUD(ByVal request As DBUtilities.PCJupiterXLProd.treatmentplantCUDRequest) As DBUtilities.PCJupiterXLProd.treatmentplantCUDResponse1 Implements DBUtilities.PCJupiterXLProd.PCJupiterXL.treatmentplantCUD
            Return MyBase.Channel.treatmentplantCUD(request)
        End Function
        
        ''' <summary>
        ''' The treatmentplant array travels as one request. This method keeps no per-item results;
        ''' whatever the service reports comes back inside the one totalResponse.
        ''' </summary>
        Public Function treatmentplantCUD(ByVal treatmentplantRequest() As treatmentplantRequest) As DBUtilities.PCJupiterXLProd.responseAll
            Dim inValue As DBUtilities.PCJupiterXLProd.treatmentplantCUDRequest = New DBUtilities.PCJupiterXLProd.treatmentplantCUDRequest
            inValue.treatmentplantRequest = treatmentplantRequest
            Dim retVal As DBUtilities.PCJupiterXLProd.treatmentplantCUDResponse1 = CType(Me,DBUtilities.PCJupiterXLProd.PCJupiterXL).treatmentplantCUD(inValue)
            ' Unwraps the single responseAll from treatmentplantCUDResponse1.
            Return retVal.totalResponse
        End Function
        
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function PCJupiterXLProd_PCJupiterXL_treatmentplantCUDAsync(ByVal request As DBUtilities.PCJupiterXLProd.treatmentplantCUDRequest) As System.Threading.Tasks.Task(Of DBUtilities.PCJupiterXLProd.treatmentplantCUDResponse1) Implements DBUtilities.PCJupiterXLProd.PCJupiterXL.treatmentplantCUDAsync
            ' Task-based pass-through for treatmentplant, returning the channel's task as is.
            Return MyBase.Channel.treatmentplantCUDAsync(request)
        End Function
        
        ''' <summary>
        ''' The caller receives treatmentplantCUDResponse1 and reads totalResponse after awaiting.
        ''' </summary>
        Public Function treatmentplantCUDAsync(ByVal treatmentplantRequest() As treatmentplantRequest) As System.Threading.Tasks.Task(Of DBUtilities.PCJupiterXLProd.treatmentplantCUDResponse1)
            Dim inValue As DBUtilities.PCJupiterXLProd.treatmentplantCUDRequest = New DBUtilities.PCJupiterXLProd.treatmentplantCUDRequest
            inValue.treatmentplantRequest = treatmentplantRequest
            Return CType(Me,DBUtilities.PCJupiterXLProd.PCJupiterXL).treatmentplantCUDAsync(inValue)
        End Function
        
        ''' <summary>
        ''' Contract member for a single-plant lookup; it passes the request wrapper to the channel
        ''' unchanged.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function PCJupiterXLProd_PCJupiterXL_getSingleDRWPlant(ByVal request As DBUtilities.PCJupiterXLProd.getSingleDRWPlantRequest) As DBUtilities.PCJupiterXLProd.getSingleDRWPlantResponse1 Implements DBUtilities.PCJupiterXLProd.PCJupiterXL.getSingleDRWPlant
            Return MyBase.Channel.getSingleDRWPlant(request)
        End Function
        
        ''' <summary>
        ''' A read keyed by one Integer. Unlike the CUD operations, it sends a scalar instead of an
        ''' array. The reply member it returns is getSingleDRWPlantResponse, not totalResponse,
        ''' though its type is still responseAll.
        ''' </summary>
        Public Function getSingleDRWPlant(ByVal plantID As Integer) As DBUtilities.PCJupiterXLProd.responseAll
            Dim inValue As DBUtilities.PCJupiterXLProd.getSingleDRWPlantRequest = New DBUtilities.PCJupiterXLProd.getSingleDRWPlantRequest
            ' No range check is made on plantID; zero or negative values are sent as they are.
            inValue.plantID = plantID
            Dim retVal As DBUtilities.PCJupiterXLProd.getSingleDRWPlantResponse1 = CType(Me,DBUtilities.PCJupiterXLProd.PCJupiterXL).getSingleDRWPlant(inValue)
            ' Reads the member named after this operation. Each lookup below reads its own
            ' differently named member, so copying an unwrap line between methods would not
            ' compile.
            Return retVal.getSingleDRWPlantResponse
        End Function
        
        ''' <summary>
        ''' Task-based contract member for the single-plant lookup.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function PCJupiterXLProd_PCJupiterXL_getSingleDRWPlantAsync(ByVal request As DBUtilities.PCJupiterXLProd.getSingleDRWPlantRequest) As System.Threading.Tasks.Task(Of DBUtilities.PCJupiterXLProd.getSingleDRWPlantResponse1) Implements DBUtilities.PCJupiterXLProd.PCJupiterXL.getSingleDRWPlantAsync
            Return MyBase.Channel.getSingleDRWPlantAsync(request)
        End Function
        
        ''' <summary>
        ''' Builds the same one-field wrapper as the synchronous overload and returns the wrapper
        ''' task without unwrapping getSingleDRWPlantResponse.
        ''' </summary>
        Public Function getSingleDRWPlantAsync(ByVal plantID As Integer) As System.Threading.Tasks.Task(Of DBUtilities.PCJupiterXLProd.getSingleDRWPlantResponse1)
            Dim inValue As DBUtilities.PCJupiterXLProd.getSingleDRWPlantRequest = New DBUtilities.PCJupiterXLProd.getSingleDRWPlantRequest
            inValue.plantID = plantID
            Return CType(Me,DBUtilities.PCJupiterXLProd.PCJupiterXL).getSingleDRWPlantAsync(inValue)
        End Function
        
        ''' <summary>
        ''' This implementing member keeps the contract name instead of the prefixed form used
        ''' elsewhere. It can share that name with the parameterless overload below because the two
        ''' differ in their parameter lists.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function getMunicipality2007(ByVal request As DBUtilities.PCJupiterXLProd.getMunicipality2007Request) As DBUtilities.PCJupiterXLProd.getMunicipality2007Response1 Implements DBUtilities.PCJupiterXLProd.PCJupiterXL.getMunicipality2007
            Return MyBase.Channel.getMunicipality2007(request)
        End Function
        
        ''' <summary>
        ''' Takes no arguments, but it still builds an empty getMunicipality2007Request, because the
        ''' contract member needs a request object to send.
        ''' </summary>
        Public Function getMunicipality2007() As DBUtilities.PCJupiterXLProd.responseAll
            Dim inValue As DBUtilities.PCJupiterXLProd.getMunicipality2007Request = New DBUtilities.PCJupiterXLProd.getMunicipality2007Request
            Dim retVal As DBUtilities.PCJupiterXLProd.getMunicipality2007Response1 = CType(Me,DBUtilities.PCJupiterXLProd.PCJupiterXL).getMunicipality2007(inValue)
            ' Returns getMunicipality2007Response from the reply wrapper.
            Return retVal.getMunicipality2007Response
        End Function
        
        ''' <summary>
        ''' Also declared under its contract name. Overload resolution separates it from the
        ''' parameterless task version by its request parameter.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function getMunicipality2007Async(ByVal request As DBUtilities.PCJupiterXLProd.getMunicipality2007Request) As System.Threading.Tasks.Task(Of DBUtilities.PCJupiterXLProd.getMunicipality2007Response1) Implements DBUtilities.PCJupiterXLProd.PCJupiterXL.getMunicipality2007Async
            Return MyBase.Channel.getMunicipality2007Async(request)
        End Function
        
        ''' <summary>
        ''' The parameterless task-based overload. Awaiting it yields getMunicipality2007Response1,
        ''' from which the caller reads getMunicipality2007Response.
        ''' </summary>
        Public Function getMunicipality2007Async() As System.Threading.Tasks.Task(Of DBUtilities.PCJupiterXLProd.getMunicipality2007Response1)
            Dim inValue As DBUtilities.PCJupiterXLProd.getMunicipality2007Request = New DBUtilities.PCJupiterXLProd.getMunicipality2007Request
            ' Because the implementing member is public under the same name, a direct call with
            ' inValue would also bind to it. The cast keeps the call path the same as in the other
            ' overloads.
            Return CType(Me,DBUtilities.PCJupiterXLProd.PCJupiterXL).getMunicipality2007Async(inValue)
        End Function
        
        ''' <summary>
        ''' Contract member for the company-type lookup, which takes a plant identifier inside the
        ''' wrapper.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function PCJupiterXLProd_PCJupiterXL_getDRWPlantCompanyType(ByVal request As DBUtilities.PCJupiterXLProd.getDRWPlantCompanyTypeRequest) As DBUtilities.PCJupiterXLProd.getDRWPlantCompanyTypeResponse1 Implements DBUtilities.PCJupiterXLProd.PCJupiterXL.getDRWPlantCompanyType
            Return MyBase.Channel.getDRWPlantCompanyType(request)
        End Function
        
        ''' <summary>
        ''' Sends one plantID and returns the getDRWPlantCompanyTypeResponse member of the reply.
        ''' </summary>
        Public Function getDRWPlantCompanyType(ByVal plantID As Integer) As DBUtilities.PCJupiterXLProd.responseAll
            Dim inValue As DBUtilities.PCJupiterXLProd.getDRWPlantCompanyTypeRequest = New DBUtilities.PCJupiterXLProd.getDRWPlantCompanyTypeRequest
            inValue.plantID = plantID
            Dim retVal As DBUtilities.PCJupiterXLProd.getDRWPlantCompanyTypeResponse1 = CType(Me,DBUtilities.PCJupiterXLProd.PCJupiterXL).getDRWPlantCompanyType(inValue)
            Return retVal.getDRWPlantCompanyTypeResponse
        End Function
        
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function PCJupiterXLProd_PCJupiterXL_getDRWPlantCompanyTypeAsync(ByVal request As DBUtilities.PCJupiterXLProd.getDRWPlantCompanyTypeRequest) As System.Threading.Tasks.Task(Of DBUtilities.PCJupiterXLProd.getDRWPlantCompanyTypeResponse1) Implements DBUtilities.PCJupiterXLProd.PCJupiterXL.getDRWPlantCompanyTypeAsync
            Return MyBase.Channel.getDRWPlantCompanyTypeAsync(request)
        End Function
        
        ''' <summary>
        ''' Task-based company-type lookup. The caller unwraps getDRWPlantCompanyTypeResponse after
        ''' completion.
        ''' </summary>
        Public Function getDRWPlantCompanyTypeAsync(ByVal plantID As Integer) As System.Threading.Tasks.Task(Of DBUtilities.PCJupiterXLProd.getDRWPlantCompanyTypeResponse1)
            Dim inValue As DBUtilities.PCJupiterXLProd.getDRWPlantCompanyTypeRequest = New DBUtilities.PCJupiterXLProd.getDRWPlantCompanyTypeRequest
            inValue.plantID = plantID
            Return CType(Me,DBUtilities.PCJupiterXLProd.PCJupiterXL).getDRWPlantCompanyTypeAsync(inValue)
        End Function
        
        ''' <summary>
        ''' Contract member for the intake-plant lookup, a pass-through to the channel.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function PCJupiterXLProd_PCJupiterXL_getDRWPlantIntakePlant(ByVal request As DBUtilities.PCJupiterXLProd.getDRWPlantIntakePlantRequest) As DBUtilities.PCJupiterXLProd.getDRWPlantIntakePlantResponse1 Implements DBUtilities.PCJupiterXLProd.PCJupiterXL.getDRWPlantIntakePlant
            Return MyBase.Channel.getDRWPlantIntakePlant(request)
        End Function
        
        ''' <summary>
        ''' Same single-Integer pattern as the other plant lookups. The result comes from
        ''' getDRWPlantIntakePlantResponse.
        ''' </summary>
        Public Function getDRWPlantIntakePlant(ByVal plantID As Integer) As DBUtilities.PCJupiterXLProd.responseAll
            Dim inValue As DBUtilities.PCJupiterXLProd.getDRWPlantIntakePlantRequest = New DBUtilities.PCJupiterXLProd.getDRWPlantIntakePlantRequest
            inValue.plantID = plantID
            Dim retVal As DBUtilities.PCJupiterXLProd.getDRWPlantIntakePlantResponse1 = CType(Me,DBUtilities.PCJupiterXLProd.PCJupiterXL).getDRWPlantIntakePlant(inValue)
            Return retVal.getDRWPlantIntakePlantResponse
        End Function
        
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function PCJupiterXLProd_PCJupiterXL_getDRWPlantIntakePlantAsync(ByVal request As DBUtilities.PCJupiterXLProd.getDRWPlantIntakePlantRequest) As System.Threading.Tasks.Task(Of DBUtilities.PCJupiterXLProd.getDRWPlantIntakePlantResponse1) Implements DBUtilities.PCJupiterXLProd.PCJupiterXL.getDRWPlantIntakePlantAsync
            Return MyBase.Channel.getDRWPlantIntakePlantAsync(request)
        End Function
        
        ''' <summary>
        ''' Task-based intake-plant lookup returning the unopened wrapper.
        ''' </summary>
        Public Function getDRWPlantIntakePlantAsync(ByVal plantID As Integer) As System.Threading.Tasks.Task(Of DBUtilities.PCJupiterXLProd.getDRWPlantIntakePlantResponse1)
            Dim inValue As DBUtilities.PCJupiterXLProd.getDRWPlantIntakePlantRequest = New DBUtilities.PCJupiterXLProd.getDRWPlantIntakePlantRequest
            inValue.plantID = plantID
            Return CType(Me,DBUtilities.PCJupiterXLProd.PCJupiterXL).getDRWPlantIntakePlantAsync(inValue)
        End Function
        
        ''' <summary>
        ''' Like the municipality member, this implementing member uses the contract name directly
        ''' and is overloaded with the two-Integer convenience form below.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function getDRWFirmInMunicipalityByContactTypePw(ByVal request As DBUtilities.PCJupiterXLProd.getDRWFirmInMunicipalityByContactTypePwRequest) As DBUtilities.PCJupiterXLProd.getDRWFirmInMunicipalityByContactTypePwResponse1 Implements DBUtilities.PCJupiterXLProd.PCJupiterXL.getDRWFirmInMunicipalityByContactTypePw
            Return MyBase.Channel.getDRWFirmInMunicipalityByContactTypePw(request)
        End Function
        
        ''' <summary>
        ''' Both Integer keys are copied onto the wrapper before sending. Since both parameters
        ''' share a type, swapping them at a call site compiles without complaint and silently asks
        ''' about a different pair.
        ''' </summary>
        Public Function getDRWFirmInMunicipalityByContactTypePw(ByVal municipalityNo As Integer, ByVal contactTypeId As Integer) As DBUtilities.PCJupiterXLProd.responseAll
            Dim inValue As DBUtilities.PCJupiterXLProd.getDRWFirmInMunicipalityByContactTypePwRequest = New DBUtilities.PCJupiterXLProd.getDRWFirmInMunicipalityByContactTypePwRequest
            inValue.municipalityNo = municipalityNo
            ' Both fields must be set before the call; a field left unset would go out holding its
            ' default value.
            inValue.contactTypeId = contactTypeId
            Dim retVal As DBUtilities.PCJupiterXLProd.getDRWFirmInMunicipalityByContactTypePwResponse1 = CType(Me,DBUtilities.PCJupiterXLProd.PCJupiterXL).getDRWFirmInMunicipalityByContactTypePw(inValue)
            ' Returns getDRWFirmInMunicipalityByContactTypePwResponse from the reply.
            Return retVal.getDRWFirmInMunicipalityByContactTypePwResponse
        End Function
        
        ''' <summary>
        ''' Task-based contract member under its contract name, separated from the overload below by
        ''' its request parameter.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function getDRWFirmInMunicipalityByContactTypePwAsync(ByVal request As DBUtilities.PCJupiterXLProd.getDRWFirmInMunicipalityByContactTypePwRequest) As System.Threading.Tasks.Task(Of DBUtilities.PCJupiterXLProd.getDRWFirmInMunicipalityByContactTypePwResponse1) Implements DBUtilities.PCJupiterXLProd.PCJupiterXL.getDRWFirmInMunicipalityByContactTypePwAsync
            Return MyBase.Channel.getDRWFirmInMunicipalityByContactTypePwAsync(request)
        End Function
        
        ''' <summary>
        ''' Task-based two-key overload; argument order matters here exactly as in the synchronous
        ''' one.
        ''' </summary>
        Public Function getDRWFirmInMunicipalityByContactTypePwAsync(ByVal municipalityNo As Integer, ByVal contactTypeId As Integer) As System.Threading.Tasks.Task(Of DBUtilities.PCJupiterXLProd.getDRWFirmInMunicipalityByContactTypePwResponse1)
            Dim inValue As DBUtilities.PCJupiterXLProd.getDRWFirmInMunicipalityByContactTypePwRequest = New DBUtilities.PCJupiterXLProd.getDRWFirmInMunicipalityByContactTypePwRequest
            inValue.municipalityNo = municipalityNo
            inValue.contactTypeId = contactTypeId
            Return CType(Me,DBUtilities.PCJupiterXLProd.PCJupiterXL).getDRWFirmInMunicipalityByContactTypePwAsync(inValue)
        End Function
        
        ''' <summary>
        ''' Contract member for the intake lookup keyed by a borehole string.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function PCJupiterXLProd_PCJupiterXL_getDRWPlantIntakeBor(ByVal request As DBUtilities.PCJupiterXLProd.getDRWPlantIntakeBorRequest) As DBUtilities.PCJupiterXLProd.getDRWPlantIntakeBorResponse1 Implements DBUtilities.PCJupiterXLProd.PCJupiterXL.getDRWPlantIntakeBor
            Return MyBase.Channel.getDRWPlantIntakeBor(request)
        End Function
        
        ''' <summary>
        ''' boreholeno is a String, so Nothing or an empty string passes through with no check here,
        ''' and the service decides how to handle it.
        ''' </summary>
        Public Function getDRWPlantIntakeBor(ByVal boreholeno As String) As DBUtilities.PCJupiterXLProd.responseAll
            Dim inValue As DBUtilities.PCJupiterXLProd.getDRWPlantIntakeBorRequest = New DBUtilities.PCJupiterXLProd.getDRWPlantIntakeBorRequest
            inValue.boreholeno = boreholeno
            Dim retVal As DBUtilities.PCJupiterXLProd.getDRWPlantIntakeBorResponse1 = CType(Me,DBUtilities.PCJupiterXLProd.PCJupiterXL).getDRWPlantIntakeBor(inValue)
            ' The result comes from getDRWPlantIntakeBorResponse.
            Return retVal.getDRWPlantIntakeBorResponse
        End Function
        
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function PCJupiterXLProd_PCJupiterXL_getDRWPlantIntakeBorAsync(ByVal request As DBUtilities.PCJupiterXLProd.getDRWPlantIntakeBorRequest) As System.Threading.Tasks.Task(Of DBUtilities.PCJupiterXLProd.getDRWPlantIntakeBorResponse1) Implements DBUtilities.PCJupiterXLProd.PCJupiterXL.getDRWPlantIntakeBorAsync
            Return MyBase.Channel.getDRWPlantIntakeBorAsync(request)
        End Function
        
        ''' <summary>
        ''' Task-based borehole intake lookup, built with the same one-string wrapper.
        ''' </summary>
        Public Function getDRWPlantIntakeBorAsync(ByVal boreholeno As String) As System.Threading.Tasks.Task(Of DBUtilities.PCJupiterXLProd.getDRWPlantIntakeBorResponse1)
            Dim inValue As DBUtilities.PCJupiterXLProd.getDRWPlantIntakeBorRequest = New DBUtilities.PCJupiterXLProd.getDRWPlantIntakeBorRequest
            inValue.boreholeno = boreholeno
            Return CType(Me,DBUtilities.PCJupiterXLProd.PCJupiterXL).getDRWPlantIntakeBorAsync(inValue)
        End Function
        
        ''' <summary>
        ''' Contract member for a single-borehole read.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function PCJupiterXLProd_PCJupiterXL_getSingleBorehole(ByVal request As DBUtilities.PCJupiterXLProd.getSingleBoreholeRequest) As DBUtilities.PCJupiterXLProd.getSingleBoreholeResponse1 Implements DBUtilities.PCJupiterXLProd.PCJupiterXL.getSingleBorehole
            Return MyBase.Channel.getSingleBorehole(request)
        End Function
        
        ''' <summary>
        ''' Uses the same string key as the intake lookup above but calls a different operation.
        ''' </summary>
        Public Function getSingleBorehole(ByVal boreholeno As String) As DBUtilities.PCJupiterXLProd.responseAll
            Dim inValue As DBUtilities.PCJupiterXLProd.getSingleBoreholeRequest = New DBUtilities.PCJupiterXLProd.getSingleBoreholeRequest
            inValue.boreholeno = boreholeno
            Dim retVal As DBUtilities.PCJupiterXLProd.getSingleBoreholeResponse1 = CType(Me,DBUtilities.PCJupiterXLProd.PCJupiterXL).getSingleBorehole(inValue)
            ' The reply member is getBoreholeResponse, which does not follow the operation's own
            ' name. Check the wrapper's member name when editing or copying this pattern.
            Return retVal.getBoreholeResponse
        End Function
        
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function PCJupiterXLProd_PCJupiterXL_getSingleBoreholeAsync(ByVal request As DBUtilities.PCJupiterXLProd.getSingleBoreholeRequest) As System.Threading.Tasks.Task(Of DBUtilities.PCJupiterXLProd.getSingleBoreholeResponse1) Implements DBUtilities.PCJupiterXLProd.PCJupiterXL.getSingleBoreholeAsync
            Return MyBase.Channel.getSingleBoreholeAsync(request)
        End Function
        
        ''' <summary>
        ''' Task-based single-borehole read; after awaiting, the caller reads getBoreholeResponse.
        ''' </summary>
        Public Function getSingleBoreholeAsync(ByVal boreholeno As String) As System.Threading.Tasks.Task(Of DBUtilities.PCJupiterXLProd.getSingleBoreholeResponse1)
            Dim inValue As DBUtilities.PCJupiterXLProd.getSingleBoreholeRequest = New DBUtilities.PCJupiterXLProd.getSingleBoreholeRequest
            inValue.boreholeno = boreholeno
            Return CType(Me,DBUtilities.PCJupiterXLProd.PCJupiterXL).getSingleBoreholeAsync(inValue)
        End Function
        
        ''' <summary>
        ''' Contract member for the catchment lookup, forwarded to the channel.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function PCJupiterXLProd_PCJupiterXL_getIntakeCatchment(ByVal request As DBUtilities.PCJupiterXLProd.getIntakeCatchmentRequest) As DBUtilities.PCJupiterXLProd.getIntakeCatchmentResponse1 Implements DBUtilities.PCJupiterXLProd.PCJupiterXL.getIntakeCatchment
            Return MyBase.Channel.getIntakeCatchment(request)
        End Function
        
        ''' <summary>
        ''' Keyed by intakePlantID rather than plantID; the wrapper field is named to match.
        ''' </summary>
        Public Function getIntakeCatchment(ByVal intakePlantID As Integer) As DBUtilities.PCJupiterXLProd.responseAll
            Dim inValue As DBUtilities.PCJupiterXLProd.getIntakeCatchmentRequest = New DBUtilities.PCJupiterXLProd.getIntakeCatchmentRequest
            inValue.intakePlantID = intakePlantID
            Dim retVal As DBUtilities.PCJupiterXLProd.getIntakeCatchmentResponse1 = CType(Me,DBUtilities.PCJupiterXLProd.PCJupiterXL).getIntakeCatchment(inValue)
            ' Returns getIntakeCatchmentResponse from the reply wrapper.
            Return retVal.getIntakeCatchmentResponse
        End Function
        
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function PCJupiterXLProd_PCJupiterXL_getIntakeCatchmentAsync(ByVal request As DBUtilities.PCJupiterXLProd.getIntakeCatchmentRequest) As System.Threading.Tasks.Task(Of DBUtilities.PCJupiterXLProd.getIntakeCatchmentResponse1) Implements DBUtilities.PCJupiterXLProd.PCJupiterXL.getIntakeCatchmentAsync
            Return MyBase.Channel.getIntakeCatchmentAsync(request)
        End Function
        
        ''' <summary>
        ''' Task-based catchment lookup returning getIntakeCatchmentResponse1 unopened.
        ''' </summary>
        Public Function getIntakeCatchmentAsync(ByVal intakePlantID As Integer) As System.Threading.Tasks.Task(Of DBUtilities.PCJupiterXLProd.getIntakeCatchmentResponse1)
            Dim inValue As DBUtilities.PCJupiterXLProd.getIntakeCatchmentRequest = New DBUtilities.PCJupiterXLProd.getIntakeCatchmentRequest
            inValue.intakePlantID = intakePlantID
            Return CType(Me,DBUtilities.PCJupiterXLProd.PCJupiterXL).getIntakeCatchmentAsync(inValue)
        End Function
        
        ''' <summary>
        ''' Contract member for the watlevel batch operation.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function PCJupiterXLProd_PCJupiterXL_watlevelCUD(ByVal request As DBUtilities.PCJupiterXLProd.watlevelCUDRequest) As DBUtilities.PCJupiterXLProd.watlevelCUDResponse1 Implements DBUtilities.PCJupiterXLProd.PCJupiterXL.watlevelCUD
            Return MyBase.Channel.watlevelCUD(request)
        End Function
        
        ''' <summary>
        ''' For example, an array of two watlevelRequest items becomes one watlevelCUDRequest
        ''' holding both items, sent in one call, with one responseAll in return.
        ''' </summary>
        Public Function watlevelCUD(ByVal watlevelRequest() As watlevelRequest) As DBUtilities.PCJupiterXLProd.responseAll
            Dim inValue As DBUtilities.PCJupiterXLProd.watlevelCUDRequest = New DBUtilities.PCJupiterXLProd.watlevelCUDRequest
            inValue.watlevelRequest = watlevelRequest
            Dim retVal As DBUtilities.PCJupiterXLProd.watlevelCUDResponse1 = CType(Me,DBUtilities.PCJupiterXLProd.PCJupiterXL).watlevelCUD(inValue)
            ' Unwraps totalResponse, as every CUD operation in this file does.
            Return retVal.totalResponse
        End Function
        
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function PCJupiterXLProd_PCJupiterXL_watlevelCUDAsync(ByVal request As DBUtilities.PCJupiterXLProd.watlevelCUDRequest) As System.Threading.Tasks.Task(Of DBUtilities.PCJupiterXLProd.watlevelCUDResponse1) Implements DBUtilities.PCJupiterXLProd.PCJupiterXL.watlevelCUDAsync
            Return MyBase.Channel.watlevelCUDAsync(request)
        End Function
        
        ''' <summary>
        ''' Task-based watlevel batch; the caller reads totalResponse after completion.
        ''' </summary>
        Public Function watlevelCUDAsync(ByVal watlevelRequest() As watlevelRequest) As System.Threading.Tasks.Task(Of DBUtilities.PCJupiterXLProd.watlevelCUDResponse1)
            Dim inValue As DBUtilities.PCJupiterXLProd.watlevelCUDRequest = New DBUtilities.PCJupiterXLProd.watlevelCUDRequest
            inValue.watlevelRequest = watlevelRequest
            Return CType(Me,DBUtilities.PCJupiterXLProd.PCJupiterXL).watlevelCUDAsync(inValue)
        End Function
        
        ''' <summary>
        ''' Contract member for the watlevmp batch operation.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function PCJupiterXLProd_PCJupiterXL_watlevmpCUD(ByVal request As DBUtilities.PCJupiterXLProd.watlevmpCUDRequest) As DBUtilities.PCJupiterXLProd.watlevmpCUDResponse1 Implements DBUtilities.PCJupiterXLProd.PCJupiterXL.watlevmpCUD
            Return MyBase.Channel.watlevmpCUD(request)
        End Function
        
        ''' <summary>
        ''' Wraps the watlevmp array into one request and returns the single totalResponse.
        ''' </summary>
        Public Function watlevmpCUD(ByVal watlevmpRequest() As watlevmpRequest) As DBUtilities.PCJupiterXLProd.responseAll
            Dim inValue As DBUtilities.PCJupiterXLProd.watlevmpCUDRequest = New DBUtilities.PCJupiterXLProd.watlevmpCUDRequest
            inValue.watlevmpRequest = watlevmpRequest
            Dim retVal As DBUtilities.PCJupiterXLProd.watlevmpCUDResponse1 = CType(Me,DBUtilities.PCJupiterXLProd.PCJupiterXL).watlevmpCUD(inValue)
            Return retVal.totalResponse
        End Function
        
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function PCJupiterXLProd_PCJupiterXL_watlevmpCUDAsync(ByVal request As DBUtilities.PCJupiterXLProd.watlevmpCUDRequest) As System.Threading.Tasks.Task(Of DBUtilities.PCJupiterXLProd.watlevmpCUDResponse1) Implements DBUtilities.PCJupiterXLProd.PCJupiterXL.watlevmpCUDAsync
            Return MyBase.Channel.watlevmpCUDAsync(request)
        End Function
        
        ''' <summary>
        ''' Task-based watlevmp overload, built the same way as its synchronous counterpart.
        ''' </summary>
        Public Function watlevmpCUDAsync(ByVal watlevmpRequest() As watlevmpRequest) As System.Threading.Tasks.Task(Of DBUtilities.PCJupiterXLProd.watlevmpCUDResponse1)
            Dim inValue As DBUtilities.PCJupiterXLProd.watlevmpCUDRequest = New DBUtilities.PCJupiterXLProd.watlevmpCUDRequest
            inValue.watlevmpRequest = watlevmpRequest
            Return CType(Me,DBUtilities.PCJupiterXLProd.PCJupiterXL).watlevmpCUDAsync(inValue)
        End Function
        
        ''' <summary>
        ''' Contract member for the watlevround batch operation.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function PCJupiterXLProd_PCJupiterXL_watlevroundCUD(ByVal request As DBUtilities.PCJupiterXLProd.watlevroundCUDRequest) As DBUtilities.PCJupiterXLProd.watlevroundCUDResponse1 Implements DBUtilities.PCJupiterXLProd.PCJupiterXL.watlevroundCUD
            Return MyBase.Channel.watlevroundCUD(request)
        End Function
        
        ''' <summary>
        ''' Sends all watlevround items in one round trip and returns one combined responseAll.
        ''' </summary>
        Public Function watlevroundCUD(ByVal watlevroundRequest() As watlevroundRequest) As DBUtilities.PCJupiterXLProd.responseAll
            Dim inValue As DBUtilities.PCJupiterXLProd.watlevroundCUDRequest = New DBUtilities.PCJupiterXLProd.watlevroundCUDRequest
            inValue.watlevroundRequest = watlevroundRequest
            Dim retVal As DBUtilities.PCJupiterXLProd.watlevroundCUDResponse1 = CType(Me,DBUtilities.PCJupiterXLProd.PCJupiterXL).watlevroundCUD(inValue)
            Return retVal.totalResponse
        End Function
        
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function PCJupiterXLProd_PCJupiterXL_watlevroundCUDAsync(ByVal request As DBUtilities.PCJupiterXLProd.watlevroundCUDRequest) As System.Threading.Tasks.Task(Of DBUtilities.PCJupiterXLProd.watlevroundCUDResponse1) Implements DBUtilities.PCJupiterXLProd.PCJupiterXL.watlevroundCUDAsync
            Return MyBase.Channel.watlevroundCUDAsync(request)
        End Function
        
        ''' <summary>
        ''' Task-based watlevround overload; awaiting it yields watlevroundCUDResponse1.
        ''' </summary>
        Public Function watlevroundCUDAsync(ByVal watlevroundRequest() As watlevroundRequest) As System.Threading.Tasks.Task(Of DBUtilities.PCJupiterXLProd.watlevroundCUDResponse1)
            Dim inValue As DBUtilities.PCJupiterXLProd.watlevroundCUDRequest = New DBUtilities.PCJupiterXLProd.watlevroundCUDRequest
            inValue.watlevroundRequest = watlevroundRequest
            Return CType(Me,DBUtilities.PCJupiterXLProd.PCJupiterXL).watlevroundCUDAsync(inValue)
        End Function
        
        ''' <summary>
        ''' Contract member for the wrrcatchment batch operation.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function PCJupiterXLProd_PCJupiterXL_wrrcatchmentCUD(ByVal request As DBUtilities.PCJupiterXLProd.wrrcatchmentCUDRequest) As DBUtilities.PCJupiterXLProd.wrrcatchmentCUDResponse1 Implements DBUtilities.PCJupiterXLProd.PCJupiterXL.wrrcatchmentCUD
            Return MyBase.Channel.wrrcatchmentCUD(request)
        End Function
        
        ''' <summary>
        ''' Same wrap, call, unwrap sequence, applied to wrrcatchment items.
        ''' </summary>
        Public Function wrrcatchmentCUD(ByVal wrrcatchmentRequest() As wrrcatchmentRequest) As DBUtilities.PCJupiterXLProd.responseAll
            Dim inValue As DBUtilities.PCJupiterXLProd.wrrcatchmentCUDRequest = New DBUtilities.PCJupiterXLProd.wrrcatchmentCUDRequest
            inValue.wrrcatchmentRequest = wrrcatchmentRequest
            Dim retVal As DBUtilities.PCJupiterXLProd.wrrcatchmentCUDResponse1 = CType(Me,DBUtilities.PCJupiterXLProd.PCJupiterXL).wrrcatchmentCUD(inValue)
            Return retVal.totalResponse
        End Function
        
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function PCJupiterXLProd_PCJupiterXL_wrrcatchmentCUDAsync(ByVal request As DBUtilities.PCJupiterXLProd.wrrcatchmentCUDRequest) As System.Threading.Tasks.Task(Of DBUtilities.PCJupiterXLProd.wrrcatchmentCUDResponse1) Implements DBUtilities.PCJupiterXLProd.PCJupiterXL.wrrcatchmentCUDAsync
            Return MyBase.Channel.wrrcatchmentCUDAsync(request)
        End Function
        
        ''' <summary>
        ''' Task-based wrrcatchment overload returning the wrapper task.
        ''' </summary>
        Public Function wrrcatchmentCUDAsync(ByVal wrrcatchmentRequest() As wrrcatchmentRequest) As System.Threading.Tasks.Task(Of DBUtilities.PCJupiterXLProd.wrrcatchmentCUDResponse1)
            Dim inValue As DBUtilities.PCJupiterXLProd.wrrcatchmentCUDRequest = New DBUtilities.PCJupiterXLProd.wrrcatchmentCUDRequest
            inValue.wrrcatchmentRequest = wrrcatchmentRequest
            Return CType(Me,DBUtilities.PCJupiterXLProd.PCJupiterXL).wrrcatchmentCUDAsync(inValue)
        End Function
        
        ''' <summary>
        ''' Contract member for the wrrexport batch operation, a pass-through to the channel.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function PCJupiterXLProd_PCJupiterXL_wrrexportCUD(ByVal request As DBUtilities.PCJupiterXLProd.wrrexportCUDRequest) As DBUtilities.PCJupiterXLProd.wrrexportCUDResponse1 Implements DBUtilities.PCJupiterXLProd.PCJupiterXL.wrrexportCUD
            Return MyBase.Channel.wrrexportCUD(request)
        End Function
        
        ''' <summary>
        ''' Wraps the wrrexport array, calls through the contract cast, and returns only the reply's
        ''' totalResponse.
        ''' </summary>
        Public Function wrrexportCUD(ByVal wrrexportRequest() As wrrexportRequest) As DBUtilities.PCJupiterXLProd.responseAll
            Dim inValue As DBUtilities.PCJupiterXLProd.wrrexportCUDRequest = New DBUtilities.PCJupiterXLProd.wrrexportCUDRequest
            inValue.wrrexportRequest = wrrexportRequest
            Dim retVal As DBUtilities.PCJupiterXLProd.wrrexportCUDResponse1 = CType(Me,DBUtilities.PCJupiterXLProd.PCJupiterXL).wrrexportCUD(inValue)
            ' The caller gets a responseAll, the same type every synchronous overload in this file
            ' returns.
            Return retVal.totalResponse
        End Function
        
    End Class
    
End Namespace
