' Wraps a WCF client channel for the PCJupiterXL service contract and defines two XML-serializable
' message types that the contract uses. Each operation comes as a pair of members. One implements
' the contract and simply forwards a request wrapper to the channel from the base class. The other
' is a public overload that builds that wrapper from plain arguments, calls through the contract
' interface and, in its synchronous form, unwraps a single responseAll from the reply. The
' asynchronous overloads instead return the whole reply wrapper in a Task. responseAll and
' borecatchcondRequest store values in private fields and raise PropertyChanged on every property
' assignment.
Option Strict On
Option Explicit On


Namespace PCJupiterXLProd
    
    Partial Public Class PCJupiterXLClient
        Inherits System.ServiceModel.ClientBase(Of DBUtilities.PCJupiterXLProd.PCJupiterXL)
        Implements DBUtilities.PCJupiterXLProd.PCJupiterXL
        
        ''' <summary>
        ''' EditorBrowsableState.Advanced keeps each contract-implementing member out of the default
        ''' IntelliSense list, which steers callers to the public overloads that take plain
        ''' arguments. The member still satisfies the interface and stays callable.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Function PCJupiterXLProd_PCJupiterXL_wrrexportCUDAsync(ByVal request As DBUtilities.PCJupiterXLProd.wrrexportCUDRequest) As System.Threading.Tasks.Task(Of DBUtilities.PCJupiterXLProd.wrrexportCUDResponse1) Implements DBUtilities.PCJupiterXLProd.PCJupiterXL.wrrexportCUDAsync
            ' MyBase.Channel is the proxy ClientBase supplies for the configured endpoint, and the
            ' request passes through unchanged. Nothing here catches exceptions, so communication
            ' errors and service faults reach whoever called the public overload.
            Return MyBase.Channel.wrrexportCUDAsync(request)
        End Function
        
        ''' <summary>
        ''' Async export: the caller's array is placed into a new wrrexportCUDRequest wrapper. The
        ''' Task completes with the full wrrexportCUDResponse1, not an unwrapped responseAll.
        ''' </summary>
        Public Function wrrexportCUDAsync(ByVal wrrexportRequest() As DBUtilities.PCJupiterXLProd.wrrexportRequest) As System.Threading.Tasks.Task(Of DBUtilities.PCJupiterXLProd.wrrexportCUDResponse1)
            Dim inValue As DBUtilities.PCJupiterXLProd.wrrexportCUDRequest = New DBUtilities.PCJupiterXLProd.wrrexportCUDRequest()
            inValue.wrrexportRequest = wrrexportRequest
            ' The contract method is implemented under a longer name, so casting Me to the
            ' interface is what lets the name wrrexportCUDAsync accept the request wrapper. A
            ' direct call by that name would only match the array overload above.
            Return CType(Me,DBUtilities.PCJupiterXLProd.PCJupiterXL).wrrexportCUDAsync(inValue)
        End Function
        
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Function PCJupiterXLProd_PCJupiterXL_wrrsupplyCUD(ByVal request As DBUtilities.PCJupiterXLProd.wrrsupplyCUDRequest) As DBUtilities.PCJupiterXLProd.wrrsupplyCUDResponse1 Implements DBUtilities.PCJupiterXLProd.PCJupiterXL.wrrsupplyCUD
            ' Blocks the calling thread until the channel returns the reply wrapper.
            Return MyBase.Channel.wrrsupplyCUD(request)
        End Function
        
        ''' <summary>
        ''' Unlike the other synchronous overloads, this one reads its result from the reply's
        ''' totalResponse property rather than from a property named after the operation.
        ''' </summary>
        Public Function wrrsupplyCUD(ByVal wrrsupplyRequest() As DBUtilities.PCJupiterXLProd.wrrsupplyRequest) As DBUtilities.PCJupiterXLProd.responseAll
            Dim inValue As DBUtilities.PCJupiterXLProd.wrrsupplyCUDRequest = New DBUtilities.PCJupiterXLProd.wrrsupplyCUDRequest()
            ' The array is not validated before sending, so an empty or Nothing array goes to the
            ' channel as given.
            inValue.wrrsupplyRequest = wrrsupplyRequest
            Dim retVal As DBUtilities.PCJupiterXLProd.wrrsupplyCUDResponse1 = CType(Me,DBUtilities.PCJupiterXLProd.PCJupiterXL).wrrsupplyCUD(inValue)
            Return retVal.totalResponse
        End Function
        
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Function PCJupiterXLProd_PCJupiterXL_wrrsupplyCUDAsync(ByVal request As DBUtilities.PCJupiterXLProd.wrrsupplyCUDRequest) As System.Threading.Tasks.Task(Of DBUtilities.PCJupiterXLProd.wrrsupplyCUDResponse1) Implements DBUtilities.PCJupiterXLProd.PCJupiterXL.wrrsupplyCUDAsync
            ' Task-returning forwarder; the channel does the waiting, not this method.
            Return MyBase.Channel.wrrsupplyCUDAsync(request)
        End Function
        
        ''' <summary>
        ''' Returns the reply wrapper untouched. After awaiting, read totalResponse to get the same
        ''' responseAll that the synchronous wrrsupplyCUD overload returns.
        ''' </summary>
        Public Function wrrsupplyCUDAsync(ByVal wrrsupplyRequest() As DBUtilities.PCJupiterXLProd.wrrsupplyRequest) As System.Threading.Tasks.Task(Of DBUtilities.PCJupiterXLProd.wrrsupplyCUDResponse1)
            Dim inValue As DBUtilities.PCJupiterXLProd.wrrsupplyCUDRequest = New DBUtilities.PCJupiterXLProd.wrrsupplyCUDRequest()
            inValue.wrrsupplyRequest = wrrsupplyRequest
            Return CType(Me,DBUtilities.PCJupiterXLProd.PCJupiterXL).wrrsupplyCUDAsync(inValue)
        End Function
        
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Function PCJupiterXLProd_PCJupiterXL_getCasing(ByVal request As DBUtilities.PCJupiterXLProd.getCasingRequest) As DBUtilities.PCJupiterXLProd.getCasingResponse1 Implements DBUtilities.PCJupiterXLProd.PCJupiterXL.getCasing
            ' Passes the getCasingRequest wrapper straight to the channel and returns its
            ' getCasingResponse1 reply.
            Return MyBase.Channel.getCasing(request)
        End Function
        
        ''' <summary>
        ''' boreholeno is stored in the request wrapper without trimming or checks, so Nothing or an
        ''' empty string reaches the service as is. The single responseAll is taken from the reply's
        ''' getCasingResponse property.
        ''' </summary>
        Public Function getCasing(ByVal boreholeno As String) As DBUtilities.PCJupiterXLProd.responseAll
            Dim inValue As DBUtilities.PCJupiterXLProd.getCasingRequest = New DBUtilities.PCJupiterXLProd.getCasingRequest()
            inValue.boreholeno = boreholeno
            Dim retVal As DBUtilities.PCJupiterXLProd.getCasingResponse1 = CType(Me,DBUtilities.PCJupiterXLProd.PCJupiterXL).getCasing(inValue)
            Return retVal.getCasingResponse
        End Function
        
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Function PCJupiterXLProd_PCJupiterXL_getCasingAsync(ByVal request As DBUtilities.PCJupiterXLProd.getCasingRequest) As System.Threading.Tasks.Task(Of DBUtilities.PCJupiterXLProd.getCasingResponse1) Implements DBUtilities.PCJupiterXLProd.PCJupiterXL.getCasingAsync
            Return MyBase.Channel.getCasingAsync(request)
        End Function
        
        ''' <summary>
        ''' Async counterpart of getCasing. Awaiting the Task yields getCasingResponse1, and its
        ''' getCasingResponse property holds the responseAll.
        ''' </summary>
        Public Function getCasingAsync(ByVal boreholeno As String) As System.Threading.Tasks.Task(Of DBUtilities.PCJupiterXLProd.getCasingResponse1)
            Dim inValue As DBUtilities.PCJupiterXLProd.getCasingRequest = New DBUtilities.PCJupiterXLProd.getCasingRequest()
            inValue.boreholeno = boreholeno
            Return CType(Me,DBUtilities.PCJupiterXLProd.PCJupiterXL).getCasingAsync(inValue)
        End Function
        
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Function PCJupiterXLProd_PCJupiterXL_getCatchPerms(ByVal request As DBUtilities.PCJupiterXLProd.getCatchPermsRequest) As DBUtilities.PCJupiterXLProd.getCatchPermsResponse1 Implements DBUtilities.PCJupiterXLProd.PCJupiterXL.getCatchPerms
            ' Forwards the catch-permission request wrapper to the channel unchanged.
            Return MyBase.Channel.getCatchPerms(request)
        End Function
        
        ''' <summary>
        ''' plantID is an Integer with no range check, so 0 or negative values are sent unchanged.
        ''' The result comes from getCatchPermsResponse on the reply.
        ''' </summary>
        Public Function getCatchPerms(ByVal plantID As Integer) As DBUtilities.PCJupiterXLProd.responseAll
            Dim inValue As DBUtilities.PCJupiterXLProd.getCatchPermsRequest = New DBUtilities.PCJupiterXLProd.getCatchPermsRequest()
            inValue.plantID = plantID
            Dim retVal As DBUtilities.PCJupiterXLProd.getCatchPermsResponse1 = CType(Me,DBUtilities.PCJupiterXLProd.PCJupiterXL).getCatchPerms(inValue)
            Return retVal.getCatchPermsResponse
        End Function
        
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Function PCJupiterXLProd_PCJupiterXL_getCatchPermsAsync(ByVal request As DBUtilities.PCJupiterXLProd.getCatchPermsRequest) As System.Threading.Tasks.Task(Of DBUtilities.PCJupiterXLProd.getCatchPermsResponse1) Implements DBUtilities.PCJupiterXLProd.PCJupiterXL.getCatchPermsAsync
            Return MyBase.Channel.getCatchPermsAsync(request)
        End Function
        
        ''' <summary>
        ''' Same wrapping as getCatchPerms, but the caller must unwrap getCatchPermsResponse after
        ''' awaiting.
        ''' </summary>
        Public Function getCatchPermsAsync(ByVal plantID As Integer) As System.Threading.Tasks.Task(Of DBUtilities.PCJupiterXLProd.getCatchPermsResponse1)
            Dim inValue As DBUtilities.PCJupiterXLProd.getCatchPermsRequest = New DBUtilities.PCJupiterXLProd.getCatchPermsRequest()
            inValue.plantID = plantID
            Return CType(Me,DBUtilities.PCJupiterXLProd.PCJupiterXL).getCatchPermsAsync(inValue)
        End Function
        
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Function PCJupiterXLProd_PCJupiterXL_getDRWFirmRef(ByVal request As DBUtilities.PCJupiterXLProd.getDRWFirmRefRequest) As DBUtilities.PCJupiterXLProd.getDRWFirmRefResponse1 Implements DBUtilities.PCJupiterXLProd.PCJupiterXL.getDRWFirmRef
            Return MyBase.Channel.getDRWFirmRef(request)
        End Function
        
        ''' <summary>
        ''' Builds a getDRWFirmRefRequest from plantID, calls through the interface and returns the
        ''' reply's getDRWFirmRefResponse.
        ''' </summary>
        Public Function getDRWFirmRef(ByVal plantID As Integer) As DBUtilities.PCJupiterXLProd.responseAll
            Dim inValue As DBUtilities.PCJupiterXLProd.getDRWFirmRefRequest = New DBUtilities.PCJupiterXLProd.getDRWFirmRefRequest()
            inValue.plantID = plantID
            Dim retVal As DBUtilities.PCJupiterXLProd.getDRWFirmRefResponse1 = CType(Me,DBUtilities.PCJupiterXLProd.PCJupiterXL).getDRWFirmRef(inValue)
            Return retVal.getDRWFirmRefResponse
        End Function
        
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Function PCJupiterXLProd_PCJupiterXL_getDRWFirmRefAsync(ByVal request As DBUtilities.PCJupiterXLProd.getDRWFirmRefRequest) As System.Threading.Tasks.Task(Of DBUtilities.PCJupiterXLProd.getDRWFirmRefResponse1) Implements DBUtilities.PCJupiterXLProd.PCJupiterXL.getDRWFirmRefAsync
            Return MyBase.Channel.getDRWFirmRefAsync(request)
        End Function
        
        ''' <summary>
        ''' Returns the Task of getDRWFirmRefResponse1 without awaiting or unwrapping it.
        ''' </summary>
        Public Function getDRWFirmRefAsync(ByVal plantID As Integer) As System.Threading.Tasks.Task(Of DBUtilities.PCJupiterXLProd.getDRWFirmRefResponse1)
            Dim inValue As DBUtilities.PCJupiterXLProd.getDRWFirmRefRequest = New DBUtilities.PCJupiterXLProd.getDRWFirmRefRequest()
            inValue.plantID = plantID
            Return CType(Me,DBUtilities.PCJupiterXLProd.PCJupiterXL).getDRWFirmRefAsync(inValue)
        End Function
        
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Function PCJupiterXLProd_PCJupiterXL_getWRRExport(ByVal request As DBUtilities.PCJupiterXLProd.getWRRExportRequest) As DBUtilities.PCJupiterXLProd.getWRRExportResponse1 Implements DBUtilities.PCJupiterXLProd.PCJupiterXL.getWRRExport
            Return MyBase.Channel.getWRRExport(request)
        End Function
        
        ''' <summary>
        ''' Synchronous export lookup keyed by plantID. The responseAll comes from the reply's
        ''' getWRRExportResponse property.
        ''' </summary>
        Public Function getWRRExport(ByVal plantID As Integer) As DBUtilities.PCJupiterXLProd.responseAll
            Dim inValue As DBUtilities.PCJupiterXLProd.getWRRExportRequest = New DBUtilities.PCJupiterXLProd.getWRRExportRequest()
            inValue.plantID = plantID
            Dim retVal As DBUtilities.PCJupiterXLProd.getWRRExportResponse1 = CType(Me,DBUtilities.PCJupiterXLProd.PCJupiterXL).getWRRExport(inValue)
            Return retVal.getWRRExportResponse
        End Function
        
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Function PCJupiterXLProd_PCJupiterXL_getWRRExportAsync(ByVal request As DBUtilities.PCJupiterXLProd.getWRRExportRequest) As System.Threading.Tasks.Task(Of DBUtilities.PCJupiterXLProd.getWRRExportResponse1) Implements DBUtilities.PCJupiterXLProd.PCJupiterXL.getWRRExportAsync
            Return MyBase.Channel.getWRRExportAsync(request)
        End Function
        
        ''' <summary>
        ''' Async export lookup. The Task's result is the reply wrapper, not the responseAll inside
        ''' it.
        ''' </summary>
        Public Function getWRRExportAsync(ByVal plantID As Integer) As System.Threading.Tasks.Task(Of DBUtilities.PCJupiterXLProd.getWRRExportResponse1)
            Dim inValue As DBUtilities.PCJupiterXLProd.getWRRExportRequest = New DBUtilities.PCJupiterXLProd.getWRRExportRequest()
            inValue.plantID = plantID
            Return CType(Me,DBUtilities.PCJupiterXLProd.PCJupiterXL).getWRRExportAsync(inValue)
        End Function
        
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Function PCJupiterXLProd_PCJupiterXL_getWRRSupply(ByVal request As DBUtilities.PCJupiterXLProd.getWRRSupplyRequest) As DBUtilities.PCJupiterXLProd.getWRRSupplyResponse1 Implements DBUtilities.PCJupiterXLProd.PCJupiterXL.getWRRSupply
            Return MyBase.Channel.getWRRSupply(request)
        End Function
        
        ''' <summary>
        ''' Synchronous supply lookup keyed by plantID. The responseAll comes from the reply's
        ''' getWRRSupplyResponse property.
        ''' </summary>
        Public Function getWRRSupply(ByVal plantID As Integer) As DBUtilities.PCJupiterXLProd.responseAll
            Dim inValue As DBUtilities.PCJupiterXLProd.getWRRSupplyRequest = New DBUtilities.PCJupiterXLProd.getWRRSupplyRequest()
            inValue.plantID = plantID
            Dim retVal As DBUtilities.PCJupiterXLProd.getWRRSupplyResponse1 = CType(Me,DBUtilities.PCJupiterXLProd.PCJupiterXL).getWRRSupply(inValue)
            Return retVal.getWRRSupplyResponse
        End Function
        
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Function PCJupiterXLProd_PCJupiterXL_getWRRSupplyAsync(ByVal request As DBUtilities.PCJupiterXLProd.getWRRSupplyRequest) As System.Threading.Tasks.Task(Of DBUtilities.PCJupiterXLProd.getWRRSupplyResponse1) Implements DBUtilities.PCJupiterXLProd.PCJupiterXL.getWRRSupplyAsync
            Return MyBase.Channel.getWRRSupplyAsync(request)
        End Function
        
        ''' <summary>
        ''' Async supply lookup. After awaiting, read getWRRSupplyResponse from the result.
        ''' </summary>
        Public Function getWRRSupplyAsync(ByVal plantID As Integer) As System.Threading.Tasks.Task(Of DBUtilities.PCJupiterXLProd.getWRRSupplyResponse1)
            Dim inValue As DBUtilities.PCJupiterXLProd.getWRRSupplyRequest = New DBUtilities.PCJupiterXLProd.getWRRSupplyRequest()
            inValue.plantID = plantID
            Return CType(Me,DBUtilities.PCJupiterXLProd.PCJupiterXL).getWRRSupplyAsync(inValue)
        End Function
        
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Function PCJupiterXLProd_PCJupiterXL_getBoreCatchCond(ByVal request As DBUtilities.PCJupiterXLProd.getBoreCatchCondRequest) As DBUtilities.PCJupiterXLProd.getBoreCatchCondResponse1 Implements DBUtilities.PCJupiterXLProd.PCJupiterXL.getBoreCatchCond
            Return MyBase.Channel.getBoreCatchCond(request)
        End Function
        
        ''' <summary>
        ''' Keyed by the boreholeno string like getCasing and getWatlevel. The result is read from
        ''' getBoreCatchCondResponse.
        ''' </summary>
        Public Function getBoreCatchCond(ByVal boreholeno As String) As DBUtilities.PCJupiterXLProd.responseAll
            Dim inValue As DBUtilities.PCJupiterXLProd.getBoreCatchCondRequest = New DBUtilities.PCJupiterXLProd.getBoreCatchCondRequest()
            inValue.boreholeno = boreholeno
            Dim retVal As DBUtilities.PCJupiterXLProd.getBoreCatchCondResponse1 = CType(Me,DBUtilities.PCJupiterXLProd.PCJupiterXL).getBoreCatchCond(inValue)
            Return retVal.getBoreCatchCondResponse
        End Function
        
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Function PCJupiterXLProd_PCJupiterXL_getBoreCatchCondAsync(ByVal request As DBUtilities.PCJupiterXLProd.getBoreCatchCondRequest) As System.Threading.Tasks.Task(Of DBUtilities.PCJupiterXLProd.getBoreCatchCondResponse1) Implements DBUtilities.PCJupiterXLProd.PCJupiterXL.getBoreCatchCondAsync
            Return MyBase.Channel.getBoreCatchCondAsync(request)
        End Function
        
        ''' <summary>
        ''' Async form. The caller unwraps getBoreCatchCondResponse from the awaited reply.
        ''' </summary>
        Public Function getBoreCatchCondAsync(ByVal boreholeno As String) As System.Threading.Tasks.Task(Of DBUtilities.PCJupiterXLProd.getBoreCatchCondResponse1)
            Dim inValue As DBUtilities.PCJupiterXLProd.getBoreCatchCondRequest = New DBUtilities.PCJupiterXLProd.getBoreCatchCondRequest()
            inValue.boreholeno = boreholeno
            Return CType(Me,DBUtilities.PCJupiterXLProd.PCJupiterXL).getBoreCatchCondAsync(inValue)
        End Function
        
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Function PCJupiterXLProd_PCJupiterXL_getWatlevel(ByVal request As DBUtilities.PCJupiterXLProd.getWatlevelRequest) As DBUtilities.PCJupiterXLProd.getWatlevelResponse1 Implements DBUtilities.PCJupiterXLProd.PCJupiterXL.getWatlevel
            Return MyBase.Channel.getWatlevel(request)
        End Function
        
        ''' <summary>
        ''' Sends boreholeno unchanged and returns the reply's getWatlevelResponse.
        ''' </summary>
        Public Function getWatlevel(ByVal boreholeno As String) As DBUtilities.PCJupiterXLProd.responseAll
            Dim inValue As DBUtilities.PCJupiterXLProd.getWatlevelRequest = New DBUtilities.PCJupiterXLProd.getWatlevelRequest()
            inValue.boreholeno = boreholeno
            Dim retVal As DBUtilities.PCJupiterXLProd.getWatlevelResponse1 = CType(Me,DBUtilities.PCJupiterXLProd.PCJupiterXL).getWatlevel(inValue)
            Return retVal.getWatlevelResponse
        End Function
        
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Function PCJupiterXLProd_PCJupiterXL_getWatlevelAsync(ByVal request As DBUtilities.PCJupiterXLProd.getWatlevelRequest) As System.Threading.Tasks.Task(Of DBUtilities.PCJupiterXLProd.getWatlevelResponse1) Implements DBUtilities.PCJupiterXLProd.PCJupiterXL.getWatlevelAsync
            Return MyBase.Channel.getWatlevelAsync(request)
        End Function
        
        ''' <summary>
        ''' Async form of getWatlevel. The Task yields getWatlevelResponse1.
        ''' </summary>
        Public Function getWatlevelAsync(ByVal boreholeno As String) As System.Threading.Tasks.Task(Of DBUtilities.PCJupiterXLProd.getWatlevelResponse1)
            Dim inValue As DBUtilities.PCJupiterXLProd.getWatlevelRequest = New DBUtilities.PCJupiterXLProd.getWatlevelRequest()
            inValue.boreholeno = boreholeno
            Return CType(Me,DBUtilities.PCJupiterXLProd.PCJupiterXL).getWatlevelAsync(inValue)
        End Function
        
        ''' <summary>
        ''' This contract member has the same name as the parameterless userPriviledges overload
        ''' below. Overload resolution picks this one only when a userPriviledgesRequest argument is
        ''' passed.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Function userPriviledges(ByVal request As DBUtilities.PCJupiterXLProd.userPriviledgesRequest) As DBUtilities.PCJupiterXLProd.userPriviledgesResponse1 Implements DBUtilities.PCJupiterXLProd.PCJupiterXL.userPriviledges
            Return MyBase.Channel.userPriviledges(request)
        End Function
        
        ''' <summary>
        ''' Takes no arguments. A new userPriviledgesRequest is sent without any of its members
        ''' being set here, and the reply's userPriviledgesResponse is returned.
        ''' </summary>
        Public Function userPriviledges() As DBUtilities.PCJupiterXLProd.responseAll
            Dim inValue As DBUtilities.PCJupiterXLProd.userPriviledgesRequest = New DBUtilities.PCJupiterXLProd.userPriviledgesRequest()
            Dim retVal As DBUtilities.PCJupiterXLProd.userPriviledgesResponse1 = CType(Me,DBUtilities.PCJupiterXLProd.PCJupiterXL).userPriviledges(inValue)
            Return retVal.userPriviledgesResponse
        End Function
        
        ''' <summary>
        ''' Shares its name with the parameterless async overload, and is chosen when a request
        ''' wrapper is supplied.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Function userPriviledgesAsync(ByVal request As DBUtilities.PCJupiterXLProd.userPriviledgesRequest) As System.Threading.Tasks.Task(Of DBUtilities.PCJupiterXLProd.userPriviledgesResponse1) Implements DBUtilities.PCJupiterXLProd.PCJupiterXL.userPriviledgesAsync
            Return MyBase.Channel.userPriviledgesAsync(request)
        End Function
        
        ''' <summary>
        ''' Sends a new, unfilled request wrapper. The Task yields the full userPriviledgesResponse1
        ''' reply.
        ''' </summary>
        Public Function userPriviledgesAsync() As System.Threading.Tasks.Task(Of DBUtilities.PCJupiterXLProd.userPriviledgesResponse1)
            Dim inValue As DBUtilities.PCJupiterXLProd.userPriviledgesRequest = New DBUtilities.PCJupiterXLProd.userPriviledgesRequest()
            Return CType(Me,DBUtilities.PCJupiterXLProd.PCJupiterXL).userPriviledgesAsync(inValue)
        End Function
        
    End Class
End Namespace

Namespace PCJupiterXLProd
	
	''' <summary>
	''' Reply body returned by every synchronous overload above.
	''' XmlInclude(GetType(boreholeResponse)) registers that type with XmlSerializer so it is
	''' recognized where a responseAll is expected.
	''' </summary>
	<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9037.0"),  _
	 System.SerializableAttribute(),  _
	 System.Diagnostics.DebuggerStepThroughAttribute(),  _
	 System.ComponentModel.DesignerCategoryAttribute("code"),  _
	 System.Xml.Serialization.XmlIncludeAttribute(GetType(boreholeResponse)),  _
	 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://ws.pcjupiterxl/")>  _
	Public Class responseAll
		Inherits Object
		Implements System.ComponentModel.INotifyPropertyChanged
		
		''' <summary>
		''' Typed as an Object array, so each row can be any type the serializer knows. Readers must
		''' test or cast each element before using it.
		''' </summary>
		Private responseRowField() As Object
		
		''' <summary>
		''' Backing store for totalStatus. It stays Nothing until assigned.
		''' </summary>
		Private totalStatusField As responseStatus
		
		''' <summary>
		''' Each array item becomes its own unqualified responseRow element with no enclosing array
		''' element. IsNullable:=true writes a Nothing item as an xsi:nil element instead of
		''' dropping it, so row positions are kept. Order:=0 puts the rows before totalStatus.
		''' </summary>
		<System.Xml.Serialization.XmlElementAttribute("responseRow", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, IsNullable:=true, Order:=0)>  _
		Public Property responseRow() As Object()
			Get
				Return Me.responseRowField
			End Get
			Set
				Me.responseRowField = value
				' Raised on every assignment, even when the new array is the same reference, so
				' listeners refresh after each set.
				Me.RaisePropertyChanged("responseRow")
			End Set
		End Property
		
		''' <summary>
		''' Order:=1 writes totalStatus after all responseRow elements. Once Order is set on both
		''' members, the serializer keeps this sequence.
		''' </summary>
		<System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=1)>  _
		Public Property totalStatus() As responseStatus
			Get
				Return Me.totalStatusField
			End Get
			Set
				Me.totalStatusField = value
				' Raises the event with the property name "totalStatus". The string must match
				' that name exactly for bound listeners to react.
				Me.RaisePropertyChanged("totalStatus")
			End Set
		End Property
		
		Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
		
		''' <summary>
		''' RaiseEvent does nothing when no handler is attached, so the method needs no null check.
		''' The event sender is always this instance.
		''' </summary>
		Protected Sub RaisePropertyChanged(ByVal propertyName As String)
			RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
		End Sub
	End Class
	
	
	''' <summary>
	''' Request item that pairs an action string with a borecatchcond payload. It is serialized in
	''' the same XML namespace as responseAll, with action written before borecatchcond.
	''' </summary>
	<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9037.0"),  _
	 System.SerializableAttribute(),  _
	 System.Diagnostics.DebuggerStepThroughAttribute(),  _
	 System.ComponentModel.DesignerCategoryAttribute("code"),  _
	 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://ws.pcjupiterxl/")>  _
	Public Class borecatchcondRequest
		Inherits Object
		Implements System.ComponentModel.INotifyPropertyChanged
		
		''' <summary>
		''' Free text as far as this class goes; it enforces no set of allowed values.
		''' </summary>
		Private actionField As String
		
		Private borecatchcondField As borecatchcond
		
		''' <summary>
		''' Unqualified element at Order 0, so action always precedes the borecatchcond element in
		''' the output.
		''' </summary>
		<System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=0)>  _
		Public Property action() As String
			Get
				Return Me.actionField
			End Get
			Set
				Me.actionField = value
				' Raised on every set, including when the same string is assigned again.
				Me.RaisePropertyChanged("action")
			End Set
		End Property
		
		''' <summary>
		''' Order:=1 places the payload element after action. Nothing here checks that a payload
		''' exists for a given action.
		''' </summary>
		<System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=1)>  _
		Public Property borecatchcond() As borecatchcond
			Get
				Return Me.borecatchcondField
			End Get
			Set
				Me.borecatchcondField = value
				' Notifies listeners only when the property itself is replaced; changes made
				' inside the borecatchcond object do not raise this event.
				Me.RaisePropertyChanged("borecatchcond")
			End Set
		End Property
		
		Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
		
		''' <summary>
		''' Same pattern as in responseAll: with no subscribers the event is simply skipped.
		''' </summary>
		Protected Sub RaisePropertyChanged(ByVal propertyName As String)
			RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
		End Sub
	End Class
	
End Namespace
