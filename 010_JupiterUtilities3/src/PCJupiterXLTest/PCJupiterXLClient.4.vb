Option Strict On
Option Explicit On


Namespace PCJupiterXLTest
    
    Partial Public Class PCJupiterXLClient
        Inherits System.ServiceModel.ClientBase(Of JupiterUtilities3.PCJupiterXLTest.PCJupiterXL)
        Implements JupiterUtilities3.PCJupiterXLTest.PCJupiterXL
        
        ''' <summary>
        ''' PCJupiterXLClient is the client proxy for the PCJupiterXL contract. Every operation
        ''' reaches the service through the channel that ClientBase holds. Each public method named
        ''' after an operation takes plain arguments, packs them into the matching request message
        ''' and hands back one member of the reply. This overload sends a batch of water level round
        ''' records to create, update or delete, and returns only totalResponse, so the rest of the
        ''' reply message is not visible to callers of this form. None of the wrappers check their
        ''' input. Whatever array is given, empty or Nothing included, is assigned to the request as
        ''' it stands, and any rule on its contents is left to the service.
        ''' </summary>
        Public Function watlevroundCUD(ByVal watlevroundRequest() As JupiterUtilities3.PCJupiterXLTest.watlevroundRequest) As JupiterUtilities3.PCJupiterXLTest.responseAll
            ' The parameter has the same name as its element type, and Visual Basic ignores case,
            ' so inside the method that bare name means the parameter. For that reason every type
            ' here is written fully qualified. Shortening the qualified names to bare type names
            ' would break these lines.
            Dim inValue As JupiterUtilities3.PCJupiterXLTest.watlevroundCUDRequest = New JupiterUtilities3.PCJupiterXLTest.watlevroundCUDRequest
            inValue.watlevroundRequest = watlevroundRequest
            ' The cast sends the call through the PCJupiterXL interface. This class implements
            ' that interface member under a prefixed name further down. Calling watlevroundCUD on
            ' Me with the request object would find only this array overload and would not
            ' compile. The class implements the interface, so the cast always succeeds.
            Dim retVal As JupiterUtilities3.PCJupiterXLTest.watlevroundCUDResponse1 = CType(Me, JupiterUtilities3.PCJupiterXLTest.PCJupiterXL).watlevroundCUD(inValue)
            Return retVal.totalResponse
        End Function
        
        ''' <summary>
        ''' The request-message form is implemented under a prefixed name, which leaves the plain
        ''' name free for the convenience overload. It is marked Advanced so editors may hide it
        ''' from completion lists, but it is still public and callable. Callers that need the whole
        ''' reply message instead of totalResponse can call it directly or go through the interface.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function PCJupiterXLTest_PCJupiterXL_watlevroundCUDAsync(ByVal request As JupiterUtilities3.PCJupiterXLTest.watlevroundCUDRequest) As System.Threading.Tasks.Task(Of JupiterUtilities3.PCJupiterXLTest.watlevroundCUDResponse1) Implements JupiterUtilities3.PCJupiterXLTest.PCJupiterXL.watlevroundCUDAsync
            ' Channel comes from ClientBase, which creates it on first use. Once the client has
            ' faulted, further calls throw instead of reconnecting, so a new client instance is
            ' needed. Faults sent by the service reach the caller as exceptions, not as return
            ' values.
            Return MyBase.Channel.watlevroundCUDAsync(request)
        End Function
        
        ''' <summary>
        ''' Unlike the synchronous form, this returns a task for the whole reply message, not for
        ''' totalResponse. Code that awaits it has to read totalResponse from the result itself.
        ''' Switching a caller between the two forms therefore changes what it receives.
        ''' </summary>
        Public Function watlevroundCUDAsync(ByVal watlevroundRequest() As JupiterUtilities3.PCJupiterXLTest.watlevroundRequest) As System.Threading.Tasks.Task(Of JupiterUtilities3.PCJupiterXLTest.watlevroundCUDResponse1)
            Dim inValue As JupiterUtilities3.PCJupiterXLTest.watlevroundCUDRequest = New JupiterUtilities3.PCJupiterXLTest.watlevroundCUDRequest
            inValue.watlevroundRequest = watlevroundRequest
            ' The task produced by the channel is returned without being awaited, so this method
            ' adds no continuation and no exception handling of its own.
            Return CType(Me, JupiterUtilities3.PCJupiterXLTest.PCJupiterXL).watlevroundCUDAsync(inValue)
        End Function
        
        ''' <summary>
        ''' This is the same prefixed explicit implementation as for water level rounds, applied to
        ''' catchment batches. It returns the full wrrcatchmentCUDResponse1.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function PCJupiterXLTest_PCJupiterXL_wrrcatchmentCUD(ByVal request As JupiterUtilities3.PCJupiterXLTest.wrrcatchmentCUDRequest) As JupiterUtilities3.PCJupiterXLTest.wrrcatchmentCUDResponse1 Implements JupiterUtilities3.PCJupiterXLTest.PCJupiterXL.wrrcatchmentCUD
            Return MyBase.Channel.wrrcatchmentCUD(request)
        End Function
        
        ''' <summary>
        ''' The catchment, export and supply overloads follow the watlevroundCUD shape. The array
        ''' goes into the request unchecked and only totalResponse comes back.
        ''' </summary>
        Public Function wrrcatchmentCUD(ByVal wrrcatchmentRequest() As JupiterUtilities3.PCJupiterXLTest.wrrcatchmentRequest) As JupiterUtilities3.PCJupiterXLTest.responseAll
            Dim inValue As JupiterUtilities3.PCJupiterXLTest.wrrcatchmentCUDRequest = New JupiterUtilities3.PCJupiterXLTest.wrrcatchmentCUDRequest
            inValue.wrrcatchmentRequest = wrrcatchmentRequest
            Dim retVal As JupiterUtilities3.PCJupiterXLTest.wrrcatchmentCUDResponse1 = CType(Me, JupiterUtilities3.PCJupiterXLTest.PCJupiterXL).wrrcatchmentCUD(inValue)
            Return retVal.totalResponse
        End Function
        
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function PCJupiterXLTest_PCJupiterXL_wrrcatchmentCUDAsync(ByVal request As JupiterUtilities3.PCJupiterXLTest.wrrcatchmentCUDRequest) As System.Threading.Tasks.Task(Of JupiterUtilities3.PCJupiterXLTest.wrrcatchmentCUDResponse1) Implements JupiterUtilities3.PCJupiterXLTest.PCJupiterXL.wrrcatchmentCUDAsync
            Return MyBase.Channel.wrrcatchmentCUDAsync(request)
        End Function
        
        ''' <summary>
        ''' This returns the full catchment reply message. Read totalResponse from the awaited
        ''' result to get what the synchronous form returns.
        ''' </summary>
        Public Function wrrcatchmentCUDAsync(ByVal wrrcatchmentRequest() As JupiterUtilities3.PCJupiterXLTest.wrrcatchmentRequest) As System.Threading.Tasks.Task(Of JupiterUtilities3.PCJupiterXLTest.wrrcatchmentCUDResponse1)
            Dim inValue As JupiterUtilities3.PCJupiterXLTest.wrrcatchmentCUDRequest = New JupiterUtilities3.PCJupiterXLTest.wrrcatchmentCUDRequest
            inValue.wrrcatchmentRequest = wrrcatchmentRequest
            Return CType(Me, JupiterUtilities3.PCJupiterXLTest.PCJupiterXL).wrrcatchmentCUDAsync(inValue)
        End Function
        
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function PCJupiterXLTest_PCJupiterXL_wrrexportCUD(ByVal request As JupiterUtilities3.PCJupiterXLTest.wrrexportCUDRequest) As JupiterUtilities3.PCJupiterXLTest.wrrexportCUDResponse1 Implements JupiterUtilities3.PCJupiterXLTest.PCJupiterXL.wrrexportCUD
            Return MyBase.Channel.wrrexportCUD(request)
        End Function
        
        ''' <summary>
        ''' This sends a batch of export records. As with the other batch operations, only
        ''' totalResponse is returned.
        ''' </summary>
        Public Function wrrexportCUD(ByVal wrrexportRequest() As JupiterUtilities3.PCJupiterXLTest.wrrexportRequest) As JupiterUtilities3.PCJupiterXLTest.responseAll
            Dim inValue As JupiterUtilities3.PCJupiterXLTest.wrrexportCUDRequest = New JupiterUtilities3.PCJupiterXLTest.wrrexportCUDRequest
            inValue.wrrexportRequest = wrrexportRequest
            Dim retVal As JupiterUtilities3.PCJupiterXLTest.wrrexportCUDResponse1 = CType(Me, JupiterUtilities3.PCJupiterXLTest.PCJupiterXL).wrrexportCUD(inValue)
            Return retVal.totalResponse
        End Function
        
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function PCJupiterXLTest_PCJupiterXL_wrrexportCUDAsync(ByVal request As JupiterUtilities3.PCJupiterXLTest.wrrexportCUDRequest) As System.Threading.Tasks.Task(Of JupiterUtilities3.PCJupiterXLTest.wrrexportCUDResponse1) Implements JupiterUtilities3.PCJupiterXLTest.PCJupiterXL.wrrexportCUDAsync
            Return MyBase.Channel.wrrexportCUDAsync(request)
        End Function
        
        ''' <summary>
        ''' The awaited result is wrrexportCUDResponse1, not responseAll.
        ''' </summary>
        Public Function wrrexportCUDAsync(ByVal wrrexportRequest() As JupiterUtilities3.PCJupiterXLTest.wrrexportRequest) As System.Threading.Tasks.Task(Of JupiterUtilities3.PCJupiterXLTest.wrrexportCUDResponse1)
            Dim inValue As JupiterUtilities3.PCJupiterXLTest.wrrexportCUDRequest = New JupiterUtilities3.PCJupiterXLTest.wrrexportCUDRequest
            inValue.wrrexportRequest = wrrexportRequest
            Return CType(Me, JupiterUtilities3.PCJupiterXLTest.PCJupiterXL).wrrexportCUDAsync(inValue)
        End Function
        
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function PCJupiterXLTest_PCJupiterXL_wrrsupplyCUD(ByVal request As JupiterUtilities3.PCJupiterXLTest.wrrsupplyCUDRequest) As JupiterUtilities3.PCJupiterXLTest.wrrsupplyCUDResponse1 Implements JupiterUtilities3.PCJupiterXLTest.PCJupiterXL.wrrsupplyCUD
            Return MyBase.Channel.wrrsupplyCUD(request)
        End Function
        
        ''' <summary>
        ''' This sends a batch of supply records. The shape and the return member are the same as
        ''' for exports.
        ''' </summary>
        Public Function wrrsupplyCUD(ByVal wrrsupplyRequest() As JupiterUtilities3.PCJupiterXLTest.wrrsupplyRequest) As JupiterUtilities3.PCJupiterXLTest.responseAll
            Dim inValue As JupiterUtilities3.PCJupiterXLTest.wrrsupplyCUDRequest = New JupiterUtilities3.PCJupiterXLTest.wrrsupplyCUDRequest
            inValue.wrrsupplyRequest = wrrsupplyRequest
            Dim retVal As JupiterUtilities3.PCJupiterXLTest.wrrsupplyCUDResponse1 = CType(Me, JupiterUtilities3.PCJupiterXLTest.PCJupiterXL).wrrsupplyCUD(inValue)
            Return retVal.totalResponse
        End Function
        
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function PCJupiterXLTest_PCJupiterXL_wrrsupplyCUDAsync(ByVal request As JupiterUtilities3.PCJupiterXLTest.wrrsupplyCUDRequest) As System.Threading.Tasks.Task(Of JupiterUtilities3.PCJupiterXLTest.wrrsupplyCUDResponse1) Implements JupiterUtilities3.PCJupiterXLTest.PCJupiterXL.wrrsupplyCUDAsync
            Return MyBase.Channel.wrrsupplyCUDAsync(request)
        End Function
        
        ''' <summary>
        ''' The awaited result is wrrsupplyCUDResponse1, and totalResponse has to be read from it.
        ''' </summary>
        Public Function wrrsupplyCUDAsync(ByVal wrrsupplyRequest() As JupiterUtilities3.PCJupiterXLTest.wrrsupplyRequest) As System.Threading.Tasks.Task(Of JupiterUtilities3.PCJupiterXLTest.wrrsupplyCUDResponse1)
            Dim inValue As JupiterUtilities3.PCJupiterXLTest.wrrsupplyCUDRequest = New JupiterUtilities3.PCJupiterXLTest.wrrsupplyCUDRequest
            inValue.wrrsupplyRequest = wrrsupplyRequest
            Return CType(Me, JupiterUtilities3.PCJupiterXLTest.PCJupiterXL).wrrsupplyCUDAsync(inValue)
        End Function
        
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function PCJupiterXLTest_PCJupiterXL_getCasing(ByVal request As JupiterUtilities3.PCJupiterXLTest.getCasingRequest) As JupiterUtilities3.PCJupiterXLTest.getCasingResponse1 Implements JupiterUtilities3.PCJupiterXLTest.PCJupiterXL.getCasing
            Return MyBase.Channel.getCasing(request)
        End Function
        
        ''' <summary>
        ''' Borehole lookups send the string exactly as given, with no trimming, case change or
        ''' format check, so how it is matched is up to the service. The reply member read here is
        ''' getCasingResponse, not totalResponse. Both are typed responseAll, but each lookup reply
        ''' names its member after its operation.
        ''' </summary>
        Public Function getCasing(ByVal boreholeno As String) As JupiterUtilities3.PCJupiterXLTest.responseAll
            Dim inValue As JupiterUtilities3.PCJupiterXLTest.getCasingRequest = New JupiterUtilities3.PCJupiterXLTest.getCasingRequest
            inValue.boreholeno = boreholeno
            Dim retVal As JupiterUtilities3.PCJupiterXLTest.getCasingResponse1 = CType(Me, JupiterUtilities3.PCJupiterXLTest.PCJupiterXL).getCasing(inValue)
            Return retVal.getCasingResponse
        End Function
        
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function PCJupiterXLTest_PCJupiterXL_getCasingAsync(ByVal request As JupiterUtilities3.PCJupiterXLTest.getCasingRequest) As System.Threading.Tasks.Task(Of JupiterUtilities3.PCJupiterXLTest.getCasingResponse1) Implements JupiterUtilities3.PCJupiterXLTest.PCJupiterXL.getCasingAsync
            Return MyBase.Channel.getCasingAsync(request)
        End Function
        
        ''' <summary>
        ''' The awaited getCasingResponse1 carries the casing result in its getCasingResponse
        ''' member.
        ''' </summary>
        Public Function getCasingAsync(ByVal boreholeno As String) As System.Threading.Tasks.Task(Of JupiterUtilities3.PCJupiterXLTest.getCasingResponse1)
            Dim inValue As JupiterUtilities3.PCJupiterXLTest.getCasingRequest = New JupiterUtilities3.PCJupiterXLTest.getCasingRequest
            inValue.boreholeno = boreholeno
            Return CType(Me, JupiterUtilities3.PCJupiterXLTest.PCJupiterXL).getCasingAsync(inValue)
        End Function
        
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function PCJupiterXLTest_PCJupiterXL_getCatchPerms(ByVal request As JupiterUtilities3.PCJupiterXLTest.getCatchPermsRequest) As JupiterUtilities3.PCJupiterXLTest.getCatchPermsResponse1 Implements JupiterUtilities3.PCJupiterXLTest.PCJupiterXL.getCatchPerms
            Return MyBase.Channel.getCatchPerms(request)
        End Function
        
        ''' <summary>
        ''' plantID is sent as given. Zero or negative ids are not rejected here, so any meaning
        ''' they have is decided by the service. The reply member read is getCatchPermsResponse.
        ''' </summary>
        Public Function getCatchPerms(ByVal plantID As Integer) As JupiterUtilities3.PCJupiterXLTest.responseAll
            Dim inValue As JupiterUtilities3.PCJupiterXLTest.getCatchPermsRequest = New JupiterUtilities3.PCJupiterXLTest.getCatchPermsRequest
            inValue.plantID = plantID
            Dim retVal As JupiterUtilities3.PCJupiterXLTest.getCatchPermsResponse1 = CType(Me, JupiterUtilities3.PCJupiterXLTest.PCJupiterXL).getCatchPerms(inValue)
            Return retVal.getCatchPermsResponse
        End Function
        
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function PCJupiterXLTest_PCJupiterXL_getCatchPermsAsync(ByVal request As JupiterUtilities3.PCJupiterXLTest.getCatchPermsRequest) As System.Threading.Tasks.Task(Of JupiterUtilities3.PCJupiterXLTest.getCatchPermsResponse1) Implements JupiterUtilities3.PCJupiterXLTest.PCJupiterXL.getCatchPermsAsync
            Return MyBase.Channel.getCatchPermsAsync(request)
        End Function
        
        ''' <summary>
        ''' The awaited getCatchPermsResponse1 carries the result in getCatchPermsResponse.
        ''' </summary>
        Public Function getCatchPermsAsync(ByVal plantID As Integer) As System.Threading.Tasks.Task(Of JupiterUtilities3.PCJupiterXLTest.getCatchPermsResponse1)
            Dim inValue As JupiterUtilities3.PCJupiterXLTest.getCatchPermsRequest = New JupiterUtilities3.PCJupiterXLTest.getCatchPermsRequest
            inValue.plantID = plantID
            Return CType(Me, JupiterUtilities3.PCJupiterXLTest.PCJupiterXL).getCatchPermsAsync(inValue)
        End Function
        
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function PCJupiterXLTest_PCJupiterXL_getDRWFirmRef(ByVal request As JupiterUtilities3.PCJupiterXLTest.getDRWFirmRefRequest) As JupiterUtilities3.PCJupiterXLTest.getDRWFirmRefResponse1 Implements JupiterUtilities3.PCJupiterXLTest.PCJupiterXL.getDRWFirmRef
            Return MyBase.Channel.getDRWFirmRef(request)
        End Function
        
        ''' <summary>
        ''' This is a plant lookup with the same shape as getCatchPerms. The reply member read is
        ''' getDRWFirmRefResponse.
        ''' </summary>
        Public Function getDRWFirmRef(ByVal plantID As Integer) As JupiterUtilities3.PCJupiterXLTest.responseAll
            Dim inValue As JupiterUtilities3.PCJupiterXLTest.getDRWFirmRefRequest = New JupiterUtilities3.PCJupiterXLTest.getDRWFirmRefRequest
            inValue.plantID = plantID
            Dim retVal As JupiterUtilities3.PCJupiterXLTest.getDRWFirmRefResponse1 = CType(Me, JupiterUtilities3.PCJupiterXLTest.PCJupiterXL).getDRWFirmRef(inValue)
            Return retVal.getDRWFirmRefResponse
        End Function
        
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function PCJupiterXLTest_PCJupiterXL_getDRWFirmRefAsync(ByVal request As JupiterUtilities3.PCJupiterXLTest.getDRWFirmRefRequest) As System.Threading.Tasks.Task(Of JupiterUtilities3.PCJupiterXLTest.getDRWFirmRefResponse1) Implements JupiterUtilities3.PCJupiterXLTest.PCJupiterXL.getDRWFirmRefAsync
            Return MyBase.Channel.getDRWFirmRefAsync(request)
        End Function
        
        ''' <summary>
        ''' The awaited result is getDRWFirmRefResponse1, and getDRWFirmRefResponse has to be read
        ''' from it.
        ''' </summary>
        Public Function getDRWFirmRefAsync(ByVal plantID As Integer) As System.Threading.Tasks.Task(Of JupiterUtilities3.PCJupiterXLTest.getDRWFirmRefResponse1)
            Dim inValue As JupiterUtilities3.PCJupiterXLTest.getDRWFirmRefRequest = New JupiterUtilities3.PCJupiterXLTest.getDRWFirmRefRequest
            inValue.plantID = plantID
            Return CType(Me, JupiterUtilities3.PCJupiterXLTest.PCJupiterXL).getDRWFirmRefAsync(inValue)
        End Function
        
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function PCJupiterXLTest_PCJupiterXL_getWRRExport(ByVal request As JupiterUtilities3.PCJupiterXLTest.getWRRExportRequest) As JupiterUtilities3.PCJupiterXLTest.getWRRExportResponse1 Implements JupiterUtilities3.PCJupiterXLTest.PCJupiterXL.getWRRExport
            Return MyBase.Channel.getWRRExport(request)
        End Function
        
        ''' <summary>
        ''' This is a plant lookup for exports. Its reply member is getWRRExportResponse, which is
        ''' distinct from the totalResponse returned by wrrexportCUD.
        ''' </summary>
        Public Function getWRRExport(ByVal plantID As Integer) As JupiterUtilities3.PCJupiterXLTest.responseAll
            Dim inValue As JupiterUtilities3.PCJupiterXLTest.getWRRExportRequest = New JupiterUtilities3.PCJupiterXLTest.getWRRExportRequest
            inValue.plantID = plantID
            Dim retVal As JupiterUtilities3.PCJupiterXLTest.getWRRExportResponse1 = CType(Me, JupiterUtilities3.PCJupiterXLTest.PCJupiterXL).getWRRExport(inValue)
            Return retVal.getWRRExportResponse
        End Function
        
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function PCJupiterXLTest_PCJupiterXL_getWRRExportAsync(ByVal request As JupiterUtilities3.PCJupiterXLTest.getWRRExportRequest) As System.Threading.Tasks.Task(Of JupiterUtilities3.PCJupiterXLTest.getWRRExportResponse1) Implements JupiterUtilities3.PCJupiterXLTest.PCJupiterXL.getWRRExportAsync
            Return MyBase.Channel.getWRRExportAsync(request)
        End Function
        
        ''' <summary>
        ''' The awaited result is getWRRExportResponse1.
        ''' </summary>
        Public Function getWRRExportAsync(ByVal plantID As Integer) As System.Threading.Tasks.Task(Of JupiterUtilities3.PCJupiterXLTest.getWRRExportResponse1)
            Dim inValue As JupiterUtilities3.PCJupiterXLTest.getWRRExportRequest = New JupiterUtilities3.PCJupiterXLTest.getWRRExportRequest
            inValue.plantID = plantID
            Return CType(Me, JupiterUtilities3.PCJupiterXLTest.PCJupiterXL).getWRRExportAsync(inValue)
        End Function
        
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function PCJupiterXLTest_PCJupiterXL_getWRRSupply(ByVal request As JupiterUtilities3.PCJupiterXLTest.getWRRSupplyRequest) As JupiterUtilities3.PCJupiterXLTest.getWRRSupplyResponse1 Implements JupiterUtilities3.PCJupiterXLTest.PCJupiterXL.getWRRSupply
            Return MyBase.Channel.getWRRSupply(request)
        End Function
        
        ''' <summary>
        ''' This is a plant lookup for supplies. Its reply member is getWRRSupplyResponse.
        ''' </summary>
        Public Function getWRRSupply(ByVal plantID As Integer) As JupiterUtilities3.PCJupiterXLTest.responseAll
            Dim inValue As JupiterUtilities3.PCJupiterXLTest.getWRRSupplyRequest = New JupiterUtilities3.PCJupiterXLTest.getWRRSupplyRequest
            inValue.plantID = plantID
            Dim retVal As JupiterUtilities3.PCJupiterXLTest.getWRRSupplyResponse1 = CType(Me, JupiterUtilities3.PCJupiterXLTest.PCJupiterXL).getWRRSupply(inValue)
            Return retVal.getWRRSupplyResponse
        End Function
        
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function PCJupiterXLTest_PCJupiterXL_getWRRSupplyAsync(ByVal request As JupiterUtilities3.PCJupiterXLTest.getWRRSupplyRequest) As System.Threading.Tasks.Task(Of JupiterUtilities3.PCJupiterXLTest.getWRRSupplyResponse1) Implements JupiterUtilities3.PCJupiterXLTest.PCJupiterXL.getWRRSupplyAsync
            Return MyBase.Channel.getWRRSupplyAsync(request)
        End Function
        
        ''' <summary>
        ''' The awaited result is getWRRSupplyResponse1.
        ''' </summary>
        Public Function getWRRSupplyAsync(ByVal plantID As Integer) As System.Threading.Tasks.Task(Of JupiterUtilities3.PCJupiterXLTest.getWRRSupplyResponse1)
            Dim inValue As JupiterUtilities3.PCJupiterXLTest.getWRRSupplyRequest = New JupiterUtilities3.PCJupiterXLTest.getWRRSupplyRequest
            inValue.plantID = plantID
            Return CType(Me, JupiterUtilities3.PCJupiterXLTest.PCJupiterXL).getWRRSupplyAsync(inValue)
        End Function
        
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function PCJupiterXLTest_PCJupiterXL_getBoreCatchCond(ByVal request As JupiterUtilities3.PCJupiterXLTest.getBoreCatchCondRequest) As JupiterUtilities3.PCJupiterXLTest.getBoreCatchCondResponse1 Implements JupiterUtilities3.PCJupiterXLTest.PCJupiterXL.getBoreCatchCond
            Return MyBase.Channel.getBoreCatchCond(request)
        End Function
        
        ''' <summary>
        ''' This is a borehole lookup with the same shape as getCasing. The reply member read is
        ''' getBoreCatchCondResponse.
        ''' </summary>
        Public Function getBoreCatchCond(ByVal boreholeno As String) As JupiterUtilities3.PCJupiterXLTest.responseAll
            Dim inValue As JupiterUtilities3.PCJupiterXLTest.getBoreCatchCondRequest = New JupiterUtilities3.PCJupiterXLTest.getBoreCatchCondRequest
            inValue.boreholeno = boreholeno
            Dim retVal As JupiterUtilities3.PCJupiterXLTest.getBoreCatchCondResponse1 = CType(Me, JupiterUtilities3.PCJupiterXLTest.PCJupiterXL).getBoreCatchCond(inValue)
            Return retVal.getBoreCatchCondResponse
        End Function
        
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function PCJupiterXLTest_PCJupiterXL_getBoreCatchCondAsync(ByVal request As JupiterUtilities3.PCJupiterXLTest.getBoreCatchCondRequest) As System.Threading.Tasks.Task(Of JupiterUtilities3.PCJupiterXLTest.getBoreCatchCondResponse1) Implements JupiterUtilities3.PCJupiterXLTest.PCJupiterXL.getBoreCatchCondAsync
            Return MyBase.Channel.getBoreCatchCondAsync(request)
        End Function
        
        ''' <summary>
        ''' The awaited result is getBoreCatchCondResponse1.
        ''' </summary>
        Public Function getBoreCatchCondAsync(ByVal boreholeno As String) As System.Threading.Tasks.Task(Of JupiterUtilities3.PCJupiterXLTest.getBoreCatchCondResponse1)
            Dim inValue As JupiterUtilities3.PCJupiterXLTest.getBoreCatchCondRequest = New JupiterUtilities3.PCJupiterXLTest.getBoreCatchCondRequest
            inValue.boreholeno = boreholeno
            Return CType(Me, JupiterUtilities3.PCJupiterXLTest.PCJupiterXL).getBoreCatchCondAsync(inValue)
        End Function
        
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function PCJupiterXLTest_PCJupiterXL_getWatlevel(ByVal request As JupiterUtilities3.PCJupiterXLTest.getWatlevelRequest) As JupiterUtilities3.PCJupiterXLTest.getWatlevelResponse1 Implements JupiterUtilities3.PCJupiterXLTest.PCJupiterXL.getWatlevel
            Return MyBase.Channel.getWatlevel(request)
        End Function
        
        ''' <summary>
        ''' This is a borehole lookup for water levels. The reply member read is
        ''' getWatlevelResponse.
        ''' </summary>
        Public Function getWatlevel(ByVal boreholeno As String) As JupiterUtilities3.PCJupiterXLTest.responseAll
            Dim inValue As JupiterUtilities3.PCJupiterXLTest.getWatlevelRequest = New JupiterUtilities3.PCJupiterXLTest.getWatlevelRequest
            inValue.boreholeno = boreholeno
            Dim retVal As JupiterUtilities3.PCJupiterXLTest.getWatlevelResponse1 = CType(Me, JupiterUtilities3.PCJupiterXLTest.PCJupiterXL).getWatlevel(inValue)
            Return retVal.getWatlevelResponse
        End Function
        
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function PCJupiterXLTest_PCJupiterXL_getWatlevelAsync(ByVal request As JupiterUtilities3.PCJupiterXLTest.getWatlevelRequest) As System.Threading.Tasks.Task(Of JupiterUtilities3.PCJupiterXLTest.getWatlevelResponse1) Implements JupiterUtilities3.PCJupiterXLTest.PCJupiterXL.getWatlevelAsync
            Return MyBase.Channel.getWatlevelAsync(request)
        End Function
        
        ''' <summary>
        ''' The awaited result is getWatlevelResponse1.
        ''' </summary>
        Public Function getWatlevelAsync(ByVal boreholeno As String) As System.Threading.Tasks.Task(Of JupiterUtilities3.PCJupiterXLTest.getWatlevelResponse1)
            Dim inValue As JupiterUtilities3.PCJupiterXLTest.getWatlevelRequest = New JupiterUtilities3.PCJupiterXLTest.getWatlevelRequest
            inValue.boreholeno = boreholeno
            Return CType(Me, JupiterUtilities3.PCJupiterXLTest.PCJupiterXL).getWatlevelAsync(inValue)
        End Function
        
        ''' <summary>
        ''' Unlike the other operations, the interface member here keeps the plain name
        ''' userPriviledges. That makes it and the parameterless overload below two public overloads
        ''' of one name. The spelling is used as it stands in the contract.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function userPriviledges(ByVal request As JupiterUtilities3.PCJupiterXLTest.userPriviledgesRequest) As JupiterUtilities3.PCJupiterXLTest.userPriviledgesResponse1 Implements JupiterUtilities3.PCJupiterXLTest.PCJupiterXL.userPriviledges
            Return MyBase.Channel.userPriviledges(request)
        End Function
        
        ''' <summary>
        ''' The request message takes no arguments, so a new empty request is sent on every call.
        ''' The caller gets back only userPriviledgesResponse.
        ''' </summary>
        Public Function userPriviledges() As JupiterUtilities3.PCJupiterXLTest.responseAll
            Dim inValue As JupiterUtilities3.PCJupiterXLTest.userPriviledgesRequest = New JupiterUtilities3.PCJupiterXLTest.userPriviledgesRequest
            ' Here the request overload shares the name, so the cast is not needed to pick the
            ' right member. It keeps the call on the same interface path as every other operation.
            Dim retVal As JupiterUtilities3.PCJupiterXLTest.userPriviledgesResponse1 = CType(Me, JupiterUtilities3.PCJupiterXLTest.PCJupiterXL).userPriviledges(inValue)
            Return retVal.userPriviledgesResponse
        End Function
        
        ''' <summary>
        ''' This is the task-based interface member for the privileges request. Like the synchronous
        ''' one, it keeps the plain name and is public.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function userPriviledgesAsync(ByVal request As JupiterUtilities3.PCJupiterXLTest.userPriviledgesRequest) As System.Threading.Tasks.Task(Of JupiterUtilities3.PCJupiterXLTest.userPriviledgesResponse1) Implements JupiterUtilities3.PCJupiterXLTest.PCJupiterXL.userPriviledgesAsync
            Return MyBase.Channel.userPriviledgesAsync(request)
        End Function
        
        ''' <summary>
        ''' The result is the whole userPriviledgesResponse1, and userPriviledgesResponse has to be
        ''' read from it after awaiting.
        ''' </summary>
        Public Function userPriviledgesAsync() As System.Threading.Tasks.Task(Of JupiterUtilities3.PCJupiterXLTest.userPriviledgesResponse1)
            Dim inValue As JupiterUtilities3.PCJupiterXLTest.userPriviledgesRequest = New JupiterUtilities3.PCJupiterXLTest.userPriviledgesRequest
            Return CType(Me, JupiterUtilities3.PCJupiterXLTest.PCJupiterXL).userPriviledgesAsync(inValue)
        End Function
        
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function PCJupiterXLTest_PCJupiterXL_boreholeinjunctionCUD(ByVal request As JupiterUtilities3.PCJupiterXLTest.boreholeinjunctionCUDRequest) As JupiterUtilities3.PCJupiterXLTest.boreholeinjunctionCUDResponse1 Implements JupiterUtilities3.PCJupiterXLTest.PCJupiterXL.boreholeinjunctionCUD
            Return MyBase.Channel.boreholeinjunctionCUD(request)
        End Function
        
        ''' <summary>
        ''' The element type is written boreholeInjunctionRequest, while the parameter is
        ''' boreholeinjunctionRequest. Visual Basic ignores case, so both spell the same name, and
        ''' the qualified type reference is what keeps them apart. Only totalResponse is returned.
        ''' </summary>
        Public Function boreholeinjunctionCUD(ByVal boreholeinjunctionRequest() As JupiterUtilities3.PCJupiterXLTest.boreholeInjunctionRequest) As JupiterUtilities3.PCJupiterXLTest.responseAll
            Dim inValue As JupiterUtilities3.PCJupiterXLTest.boreholeinjunctionCUDRequest = New JupiterUtilities3.PCJupiterXLTest.boreholeinjunctionCUDRequest
            inValue.boreholeinjunctionRequest = boreholeinjunctionRequest
            Dim retVal As JupiterUtilities3.PCJupiterXLTest.boreholeinjunctionCUDResponse1 = CType(Me, JupiterUtilities3.PCJupiterXLTest.PCJupiterXL).boreholeinjunctionCUD(inValue)
            Return retVal.totalResponse
        End Function
        
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function PCJupiterXLTest_PCJupiterXL_boreholeinjunctionCUDAsync(ByVal request As JupiterUtilities3.PCJupiterXLTest.boreholeinjunctionCUDRequest) As System.Threading.Tasks.Task(Of JupiterUtilities3.PCJupiterXLTest.boreholeinjunctionCUDResponse1) Implements JupiterUtilities3.PCJupiterXLTest.PCJupiterXL.boreholeinjunctionCUDAsync
            Return MyBase.Channel.boreholeinjunctionCUDAsync(request)
        End Function
        
        ''' <summary>
        ''' The awaited result is boreholeinjunctionCUDResponse1.
        ''' </summary>
        Public Function boreholeinjunctionCUDAsync(ByVal boreholeinjunctionRequest() As JupiterUtilities3.PCJupiterXLTest.boreholeInjunctionRequest) As System.Threading.Tasks.Task(Of JupiterUtilities3.PCJupiterXLTest.boreholeinjunctionCUDResponse1)
            Dim inValue As JupiterUtilities3.PCJupiterXLTest.boreholeinjunctionCUDRequest = New JupiterUtilities3.PCJupiterXLTest.boreholeinjunctionCUDRequest
            inValue.boreholeinjunctionRequest = boreholeinjunctionRequest
            Return CType(Me, JupiterUtilities3.PCJupiterXLTest.PCJupiterXL).boreholeinjunctionCUDAsync(inValue)
        End Function
        
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function PCJupiterXLTest_PCJupiterXL_drwplantcompanytypeCUD(ByVal request As JupiterUtilities3.PCJupiterXLTest.drwplantcompanytypeCUDRequest) As JupiterUtilities3.PCJupiterXLTest.drwplantcompanytypeCUDResponse1 Implements JupiterUtilities3.PCJupiterXLTest.PCJupiterXL.drwplantcompanytypeCUD
            Return MyBase.Channel.drwplantcompanytypeCUD(request)
        End Function
        
        ''' <summary>
        ''' This sends a batch of drwplantcompanytype records. The array is not checked here, and
        ''' only totalResponse is returned.
        ''' </summary>
        Public Function drwplantcompanytypeCUD(ByVal drwplantcompanytypeRequest() As JupiterUtilities3.PCJupiterXLTest.drwplantcompanytypeRequest) As JupiterUtilities3.PCJupiterXLTest.responseAll
            Dim inValue As JupiterUtilities3.PCJupiterXLTest.drwplantcompanytypeCUDRequest = New JupiterUtilities3.PCJupiterXLTest.drwplantcompanytypeCUDRequest
            inValue.drwplantcompanytypeRequest = drwplantcompanytypeRequest
            Dim retVal As JupiterUtilities3.PCJupiterXLTest.drwplantcompanytypeCUDResponse1 = CType(Me, JupiterUtilities3.PCJupiterXLTest.PCJupiterXL).drwplantcompanytypeCUD(inValue)
            Return retVal.totalResponse
        End Function
        
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function PCJupiterXLTest_PCJupiterXL_drwplantcompanytypeCUDAsync(ByVal request As JupiterUtilities3.PCJupiterXLTest.drwplantcompanytypeCUDRequest) As System.Threading.Tasks.Task(Of JupiterUtilities3.PCJupiterXLTest.drwplantcompanytypeCUDResponse1) Implements JupiterUtilities3.PCJupiterXLTest.PCJupiterXL.drwplantcompanytypeCUDAsync
            Return MyBase.Channel.drwplantcompanytypeCUDAsync(request)
        End Function
        
        ''' <summary>
        ''' The awaited result is drwplantcompanytypeCUDResponse1.
        ''' </summary>
        Public Function drwplantcompanytypeCUDAsync(ByVal drwplantcompanytypeRequest() As JupiterUtilities3.PCJupiterXLTest.drwplantcompanytypeRequest) As System.Threading.Tasks.Task(Of JupiterUtilities3.PCJupiterXLTest.drwplantcompanytypeCUDResponse1)
            Dim inValue As JupiterUtilities3.PCJupiterXLTest.drwplantcompanytypeCUDRequest = New JupiterUtilities3.PCJupiterXLTest.drwplantcompanytypeCUDRequest
            inValue.drwplantcompanytypeRequest = drwplantcompanytypeRequest
            Return CType(Me, JupiterUtilities3.PCJupiterXLTest.PCJupiterXL).drwplantcompanytypeCUDAsync(inValue)
        End Function
        
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function PCJupiterXLTest_PCJupiterXL_drwplantintakeCUD(ByVal request As JupiterUtilities3.PCJupiterXLTest.drwplantintakeCUDRequest) As JupiterUtilities3.PCJupiterXLTest.drwplantintakeCUDResponse1 Implements JupiterUtilities3.PCJupiterXLTest.PCJupiterXL.drwplantintakeCUD
            Return MyBase.Channel.drwplantintakeCUD(request)
        End Function
        
        ''' <summary>
        ''' This sends a batch of drwplantintake records with the same shape as the other batch
        ''' operations.
        ''' </summary>
        Public Function drwplantintakeCUD(ByVal drwplantintakeRequest() As JupiterUtilities3.PCJupiterXLTest.drwplantintakeRequest) As JupiterUtilities3.PCJupiterXLTest.responseAll
            Dim inValue As JupiterUtilities3.PCJupiterXLTest.drwplantintakeCUDRequest = New JupiterUtilities3.PCJupiterXLTest.drwplantintakeCUDRequest
            inValue.drwplantintakeRequest = drwplantintakeRequest
            Dim retVal As JupiterUtilities3.PCJupiterXLTest.drwplantintakeCUDResponse1 = CType(Me, JupiterUtilities3.PCJupiterXLTest.PCJupiterXL).drwplantintakeCUD(inValue)
            Return retVal.totalResponse
        End Function
        
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function PCJupiterXLTest_PCJupiterXL_drwplantintakeCUDAsync(ByVal request As JupiterUtilities3.PCJupiterXLTest.drwplantintakeCUDRequest) As System.Threading.Tasks.Task(Of JupiterUtilities3.PCJupiterXLTest.drwplantintakeCUDResponse1) Implements JupiterUtilities3.PCJupiterXLTest.PCJupiterXL.drwplantintakeCUDAsync
            Return MyBase.Channel.drwplantintakeCUDAsync(request)
        End Function
        
        ''' <summary>
        ''' The awaited result is drwplantintakeCUDResponse1.
        ''' </summary>
        Public Function drwplantintakeCUDAsync(ByVal drwplantintakeRequest() As JupiterUtilities3.PCJupiterXLTest.drwplantintakeRequest) As System.Threading.Tasks.Task(Of JupiterUtilities3.PCJupiterXLTest.drwplantintakeCUDResponse1)
            Dim inValue As JupiterUtilities3.PCJupiterXLTest.drwplantintakeCUDRequest = New JupiterUtilities3.PCJupiterXLTest.drwplantintakeCUDRequest
            inValue.drwplantintakeRequest = drwplantintakeRequest
            Return CType(Me, JupiterUtilities3.PCJupiterXLTest.PCJupiterXL).drwplantintakeCUDAsync(inValue)
        End Function
        
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function PCJupiterXLTest_PCJupiterXL_frequencymodificationCUD(ByVal request As JupiterUtilities3.PCJupiterXLTest.frequencymodificationCUDRequest) As JupiterUtilities3.PCJupiterXLTest.frequencymodificationCUDResponse1 Implements JupiterUtilities3.PCJupiterXLTest.PCJupiterXL.frequencymodificationCUD
            Return MyBase.Channel.frequencymodificationCUD(request)
        End Function
        
        ''' <summary>
        ''' This sends a batch of frequencymodification records. Only totalResponse is returned.
        ''' </summary>
        Public Function frequencymodificationCUD(ByVal frequencymodificationRequest() As JupiterUtilities3.PCJupiterXLTest.frequencymodificationRequest) As JupiterUtilities3.PCJupiterXLTest.responseAll
            Dim inValue As JupiterUtilities3.PCJupiterXLTest.frequencymodificationCUDRequest = New JupiterUtilities3.PCJupiterXLTest.frequencymodificationCUDRequest
            inValue.frequencymodificationRequest = frequencymodificationRequest
            Dim retVal As JupiterUtilities3.PCJupiterXLTest.frequencymodificationCUDResponse1 = CType(Me, JupiterUtilities3.PCJupiterXLTest.PCJupiterXL).frequencymodificationCUD(inValue)
            Return retVal.totalResponse
        End Function
        
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function PCJupiterXLTest_PCJupiterXL_frequencymodificationCUDAsync(ByVal request As JupiterUtilities3.PCJupiterXLTest.frequencymodificationCUDRequest) As System.Threading.Tasks.Task(Of JupiterUtilities3.PCJupiterXLTest.frequencymodificationCUDResponse1) Implements JupiterUtilities3.PCJupiterXLTest.PCJupiterXL.frequencymodificationCUDAsync
            Return MyBase.Channel.frequencymodificationCUDAsync(request)
        End Function
        
        ''' <summary>
        ''' The awaited result is frequencymodificationCUDResponse1.
        ''' </summary>
        Public Function frequencymodificationCUDAsync(ByVal frequencymodificationRequest() As JupiterUtilities3.PCJupiterXLTest.frequencymodificationRequest) As System.Threading.Tasks.Task(Of JupiterUtilities3.PCJupiterXLTest.frequencymodificationCUDResponse1)
            Dim inValue As JupiterUtilities3.PCJupiterXLTest.frequencymodificationCUDRequest = New JupiterUtilities3.PCJupiterXLTest.frequencymodificationCUDRequest
            inValue.frequencymodificationRequest = frequencymodificationRequest
            Return CType(Me, JupiterUtilities3.PCJupiterXLTest.PCJupiterXL).frequencymodificationCUDAsync(inValue)
        End Function
        
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function PCJupiterXLTest_PCJupiterXL_grwairanalysisCUD(ByVal request As JupiterUtilities3.PCJupiterXLTest.grwairanalysisCUDRequest) As JupiterUtilities3.PCJupiterXLTest.grwairanalysisCUDResponse1 Implements JupiterUtilities3.PCJupiterXLTest.PCJupiterXL.grwairanalysisCUD
            Return MyBase.Channel.grwairanalysisCUD(request)
        End Function
        
        ''' <summary>
        ''' This sends a batch of grwairanalysis records with the same shape as the other batch
        ''' operations.
        ''' </summary>
        Public Function grwairanalysisCUD(ByVal grwairanalysisRequest() As JupiterUtilities3.PCJupiterXLTest.grwairanalysisRequest) As JupiterUtilities3.PCJupiterXLTest.responseAll
            Dim inValue As JupiterUtilities3.PCJupiterXLTest.grwairanalysisCUDRequest = New JupiterUtilities3.PCJupiterXLTest.grwairanalysisCUDRequest
            inValue.grwairanalysisRequest = grwairanalysisRequest
            Dim retVal As JupiterUtilities3.PCJupiterXLTest.grwairanalysisCUDResponse1 = CType(Me, JupiterUtilities3.PCJupiterXLTest.PCJupiterXL).grwairanalysisCUD(inValue)
            Return retVal.totalResponse
        End Function
        
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function PCJupiterXLTest_PCJupiterXL_grwairanalysisCUDAsync(ByVal request As JupiterUtilities3.PCJupiterXLTest.grwairanalysisCUDRequest) As System.Threading.Tasks.Task(Of JupiterUtilities3.PCJupiterXLTest.grwairanalysisCUDResponse1) Implements JupiterUtilities3.PCJupiterXLTest.PCJupiterXL.grwairanalysisCUDAsync
            Return MyBase.Channel.grwairanalysisCUDAsync(request)
        End Function
        
        ''' <summary>
        ''' The awaited result is grwairanalysisCUDResponse1.
        ''' </summary>
        Public Function grwairanalysisCUDAsync(ByVal grwairanalysisRequest() As JupiterUtilities3.PCJupiterXLTest.grwairanalysisRequest) As System.Threading.Tasks.Task(Of JupiterUtilities3.PCJupiterXLTest.grwairanalysisCUDResponse1)
            Dim inValue As JupiterUtilities3.PCJupiterXLTest.grwairanalysisCUDRequest = New JupiterUtilities3.PCJupiterXLTest.grwairanalysisCUDRequest
            inValue.grwairanalysisRequest = grwairanalysisRequest
            Return CType(Me, JupiterUtilities3.PCJupiterXLTest.PCJupiterXL).grwairanalysisCUDAsync(inValue)
        End Function
        
        ''' <summary>
        ''' This is the prefixed explicit implementation for grwairsampledoc batches. It returns the
        ''' whole reply message, not only totalResponse.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function PCJupiterXLTest_PCJupiterXL_grwairsampledocCUD(ByVal request As JupiterUtilities3.PCJupiterXLTest.grwairsampledocCUDRequest) As JupiterUtilities3.PCJupiterXLTest.grwairsampledocCUDResponse1 Implements JupiterUtilities3.PCJupiterXLTest.PCJupiterXL.grwairsampledocCUD
            Return MyBase.Channel.grwairsampledocCUD(request)
        End Function
        
        ''' <summary>
        ''' This sends a batch of grwairsampledoc records. The array is not checked here, and only
        ''' totalResponse comes back.
        ''' </summary>
        Public Function grwairsampledocCUD(ByVal grwairsampledocRequest() As JupiterUtilities3.PCJupiterXLTest.grwairsampledocRequest) As JupiterUtilities3.PCJupiterXLTest.responseAll
            Dim inValue As JupiterUtilities3.PCJupiterXLTest.grwairsampledocCUDRequest = New JupiterUtilities3.PCJupiterXLTest.grwairsampledocCUDRequest
            inValue.grwairsampledocRequest = grwairsampledocRequest
            Dim retVal As JupiterUtilities3.PCJupiterXLTest.grwairsampledocCUDResponse1 = CType(Me, JupiterUtilities3.PCJupiterXLTest.PCJupiterXL).grwairsampledocCUD(inValue)
            Return retVal.totalResponse
        End Function
        
        ''' <summary>
        ''' This is the task-based request-message form for grwairsampledoc. It passes the channel's
        ''' task through unchanged.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function PCJupiterXLTest_PCJupiterXL_grwairsampledocCUDAsync(ByVal request As JupiterUtilities3.PCJupiterXLTest.grwairsampledocCUDRequest) As System.Threading.Tasks.Task(Of JupiterUtilities3.PCJupiterXLTest.grwairsampledocCUDResponse1) Implements JupiterUtilities3.PCJupiterXLTest.PCJupiterXL.grwairsampledocCUDAsync
            Return MyBase.Channel.grwairsampledocCUDAsync(request)
        End Function
        
    End Class
    
End Namespace
