' Gives the program typed, synchronous calls to the JupiterRead WCF service through a client class
' built on ClientBase. Each operation appears as a pair of members. One takes the request message
' object, implements the contract and forwards the request to the ClientBase channel. The other is
' a convenience overload: it takes plain arguments, builds the request, calls the first member
' through the interface, and returns only the response payload. Constructors choose the endpoint
' from configuration or from code, and every call on one instance shares the channel that
' ClientBase holds. No member adds validation, caching or retries, so channel errors reach the
' caller unchanged.
Option Strict On
Option Explicit On


Namespace JupiterRead12
    
    ''' <summary>
    ''' The class derives from ClientBase, which owns the channel factory and channel, and
    ''' implements the contract interface so that CType(Me, JupiterRead) in the convenience
    ''' overloads dispatches to the members marked Implements; DebuggerStepThrough makes the
    ''' debugger's step-into skip over these members.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute()>  _
    Public Class JupiterReadClient
        Inherits System.ServiceModel.ClientBase(Of DBUtilities.JupiterRead12.JupiterRead)
        Implements DBUtilities.JupiterRead12.JupiterRead
        
        ''' <summary>
        ''' Reads the client endpoint for the contract from the application configuration;
        ''' ClientBase fails if the configuration does not yield exactly one endpoint for this
        ''' contract.
        ''' </summary>
        Public Sub New()
            MyBase.New
        End Sub
        
        ''' <summary>
        ''' Selects the endpoint element whose name equals endpointConfigurationName, which lets one
        ''' configuration file hold several endpoints for the same contract and pick one by name.
        ''' </summary>
        Public Sub New(ByVal endpointConfigurationName As String)
            MyBase.New(endpointConfigurationName)
        End Sub
        
        ''' <summary>
        ''' Keeps the binding and behaviours of the named endpoint but sends to remoteAddress
        ''' instead of the configured address, so one endpoint definition can serve several servers.
        ''' </summary>
        Public Sub New(ByVal endpointConfigurationName As String, ByVal remoteAddress As String)
            MyBase.New(endpointConfigurationName, remoteAddress)
        End Sub
        
        ''' <summary>
        ''' Works like the string overload above, but the address arrives already built as an
        ''' EndpointAddress, which can carry an identity or headers besides the URI.
        ''' </summary>
        Public Sub New(ByVal endpointConfigurationName As String, ByVal remoteAddress As System.ServiceModel.EndpointAddress)
            MyBase.New(endpointConfigurationName, remoteAddress)
        End Sub
        
        ''' <summary>
        ''' Takes nothing from configuration: both binding and address are supplied in code, which
        ''' suits callers that build the binding at run time.
        ''' </summary>
        Public Sub New(ByVal binding As System.ServiceModel.Channels.Binding, ByVal remoteAddress As System.ServiceModel.EndpointAddress)
            MyBase.New(binding, remoteAddress)
        End Sub
        
        ''' <summary>
        ''' Implements the contract's getStoreDoc under a prefixed name, so
        ''' client.getStoreDoc(request) does not compile; a caller holding a request object uses
        ''' this name or calls through the interface. EditorBrowsable Advanced hides it from default
        ''' IntelliSense lists.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function JupiterRead12_JupiterRead_getStoreDoc(ByVal request As DBUtilities.JupiterRead12.getStoreDocRequest) As DBUtilities.JupiterRead12.getStoreDocResponse Implements DBUtilities.JupiterRead12.JupiterRead.getStoreDoc
            ' Channel is the proxy ClientBase creates for the contract; ClientBase opens the
            ' client on the first call if Open was not called, and transport, timeout and fault
            ' errors are thrown from this line.
            Return MyBase.Channel.getStoreDoc(request)
        End Function
        
        ''' <summary>
        ''' Worked path: getStoreDoc(42) puts 42 in the request's fileID, calls the contract through
        ''' the interface cast, and returns the storeDoc array from the response; fileID is not
        ''' checked, so zero or negative values are sent as given.
        ''' </summary>
        Public Function getStoreDoc(ByVal fileID As Integer) As DBUtilities.JupiterRead12.storeDoc()
            ' A new request object is built on every call, so no request state carries over
            ' between calls on one client instance.
            Dim inValue As DBUtilities.JupiterRead12.getStoreDocRequest = New DBUtilities.JupiterRead12.getStoreDocRequest()
            inValue.fileID = fileID
            ' The cast to the contract interface is what routes this call to
            ' JupiterRead12_JupiterRead_getStoreDoc, since the class has no getStoreDoc member
            ' that accepts a request object.
            Dim retVal As DBUtilities.JupiterRead12.getStoreDocResponse = CType(Me,DBUtilities.JupiterRead12.JupiterRead).getStoreDoc(inValue)
            ' The brackets escape the keyword Return; the member holds the payload, and this code
            ' passes it back without replacing Nothing with an empty array.
            Return retVal.[return]
        End Function
        
        ''' <summary>
        ''' Here the request-level member shares the name getLimitList with the parameterless
        ''' overload below; the two differ by parameter list, so client.getLimitList(request)
        ''' compiles directly.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function getLimitList(ByVal request As DBUtilities.JupiterRead12.getLimitListRequest) As DBUtilities.JupiterRead12.getLimitListResponse Implements DBUtilities.JupiterRead12.JupiterRead.getLimitList
            ' Forwards the request object exactly as received; nothing is copied or changed before
            ' it reaches the channel.
            Return MyBase.Channel.getLimitList(request)
        End Function
        
        ''' <summary>
        ''' Takes no arguments, so the request is created with no field set and still goes out as a
        ''' full service call.
        ''' </summary>
        Public Function getLimitList() As DBUtilities.JupiterRead12.limitList()
            Dim inValue As DBUtilities.JupiterRead12.getLimitListRequest = New DBUtilities.JupiterRead12.getLimitListRequest()
            ' Through the interface this lands on the getLimitList(request) overload above, not
            ' back on this parameterless one, so the method does not recurse.
            Dim retVal As DBUtilities.JupiterRead12.getLimitListResponse = CType(Me,DBUtilities.JupiterRead12.JupiterRead).getLimitList(inValue)
            ' Only the limitList payload leaves the method; the response wrapper object itself is
            ' not returned.
            Return retVal.[return]
        End Function
        
        ''' <summary>
        ''' Prefixed request-level implementation of getWRRExport, hidden from default IntelliSense
        ''' by EditorBrowsable Advanced.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function JupiterRead12_JupiterRead_getWRRExport(ByVal request As DBUtilities.JupiterRead12.getWRRExportRequest) As DBUtilities.JupiterRead12.getWRRExportResponse Implements DBUtilities.JupiterRead12.JupiterRead.getWRRExport
            Return MyBase.Channel.getWRRExport(request)
        End Function
        
        ''' <summary>
        ''' Copies plantID into the request and returns the wrrExport array; for example,
        ''' getWRRExport(7) sends a request whose plantID is 7.
        ''' </summary>
        Public Function getWRRExport(ByVal plantID As Integer) As DBUtilities.JupiterRead12.wrrExport()
            Dim inValue As DBUtilities.JupiterRead12.getWRRExportRequest = New DBUtilities.JupiterRead12.getWRRExportRequest()
            inValue.plantID = plantID
            ' The interface cast reaches JupiterRead12_JupiterRead_getWRRExport, the same dispatch
            ' every single-argument wrapper here relies on.
            Dim retVal As DBUtilities.JupiterRead12.getWRRExportResponse = CType(Me,DBUtilities.JupiterRead12.JupiterRead).getWRRExport(inValue)
            Return retVal.[return]
        End Function
        
        ''' <summary>
        ''' Prefixed implementation of the contract's getLithstra, reached from the String overload
        ''' below only through the interface cast.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function JupiterRead12_JupiterRead_getLithstra(ByVal request As DBUtilities.JupiterRead12.getLithstraRequest) As DBUtilities.JupiterRead12.getLithstraResponse Implements DBUtilities.JupiterRead12.JupiterRead.getLithstra
            ' Like each prefixed member, this forwards the same request object to the matching
            ' channel operation and returns its response object unchanged.
            Return MyBase.Channel.getLithstra(request)
        End Function
        
        ''' <summary>
        ''' boreholeNo goes into the request without trimming or a Nothing check, so whatever string
        ''' the caller passes, Nothing included, is what the request carries.
        ''' </summary>
        Public Function getLithstra(ByVal boreholeNo As String) As DBUtilities.JupiterRead12.lithstra()
            Dim inValue As DBUtilities.JupiterRead12.getLithstraRequest = New DBUtilities.JupiterRead12.getLithstraRequest()
            inValue.boreholeNo = boreholeNo
            Dim retVal As DBUtilities.JupiterRead12.getLithstraResponse = CType(Me,DBUtilities.JupiterRead12.JupiterRead).getLithstra(inValue)
            Return retVal.[return]
        End Function
        
        ''' <summary>
        ''' Prefixed request-level member for getBoreDoc; the String overload below reaches it
        ''' through the Implements clause rather than by name.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function JupiterRead12_JupiterRead_getBoreDoc(ByVal request As DBUtilities.JupiterRead12.getBoreDocRequest) As DBUtilities.JupiterRead12.getBoreDocResponse Implements DBUtilities.JupiterRead12.JupiterRead.getBoreDoc
            Return MyBase.Channel.getBoreDoc(request)
        End Function
        
        ''' <summary>
        ''' Same shape as getLithstra: one boreholeNo in, an array of boreDoc records out, with a
        ''' fresh request built on every call.
        ''' </summary>
        Public Function getBoreDoc(ByVal boreholeNo As String) As DBUtilities.JupiterRead12.boreDoc()
            Dim inValue As DBUtilities.JupiterRead12.getBoreDocRequest = New DBUtilities.JupiterRead12.getBoreDocRequest()
            inValue.boreholeNo = boreholeNo
            Dim retVal As DBUtilities.JupiterRead12.getBoreDocResponse = CType(Me,DBUtilities.JupiterRead12.JupiterRead).getBoreDoc(inValue)
            Return retVal.[return]
        End Function
        
        ''' <summary>
        ''' The request-level getJupHeadr shares its name with the parameterless overload, which the
        ''' differing parameter lists allow.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function getJupHeadr(ByVal request As DBUtilities.JupiterRead12.getJupHeadrRequest) As DBUtilities.JupiterRead12.getJupHeadrResponse Implements DBUtilities.JupiterRead12.JupiterRead.getJupHeadr
            Return MyBase.Channel.getJupHeadr(request)
        End Function
        
        ''' <summary>
        ''' Sends an empty getJupHeadrRequest; each call goes to the service again, since this class
        ''' keeps no cache of the jupHeadr array.
        ''' </summary>
        Public Function getJupHeadr() As DBUtilities.JupiterRead12.jupHeadr()
            Dim inValue As DBUtilities.JupiterRead12.getJupHeadrRequest = New DBUtilities.JupiterRead12.getJupHeadrRequest()
            ' Resolves through the interface to the getJupHeadr(request) overload above.
            Dim retVal As DBUtilities.JupiterRead12.getJupHeadrResponse = CType(Me,DBUtilities.JupiterRead12.JupiterRead).getJupHeadr(inValue)
            Return retVal.[return]
        End Function
        
        ''' <summary>
        ''' Overload of getJupHiera that takes the request object; callable directly by this name,
        ''' though hidden from default IntelliSense.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function getJupHiera(ByVal request As DBUtilities.JupiterRead12.getJupHieraRequest) As DBUtilities.JupiterRead12.getJupHieraResponse Implements DBUtilities.JupiterRead12.JupiterRead.getJupHiera
            Return MyBase.Channel.getJupHiera(request)
        End Function
        
        ''' <summary>
        ''' Parameterless lookup: creates a getJupHieraRequest with no fields set and unwraps the
        ''' jupHiera array from the reply.
        ''' </summary>
        Public Function getJupHiera() As DBUtilities.JupiterRead12.jupHiera()
            Dim inValue As DBUtilities.JupiterRead12.getJupHieraRequest = New DBUtilities.JupiterRead12.getJupHieraRequest()
            Dim retVal As DBUtilities.JupiterRead12.getJupHieraResponse = CType(Me,DBUtilities.JupiterRead12.JupiterRead).getJupHiera(inValue)
            Return retVal.[return]
        End Function
        
        ''' <summary>
        ''' Prefixed implementation of getPlantDoc, reached through the interface from the Integer
        ''' overload below.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function JupiterRead12_JupiterRead_getPlantDoc(ByVal request As DBUtilities.JupiterRead12.getPlantDocRequest) As DBUtilities.JupiterRead12.getPlantDocResponse Implements DBUtilities.JupiterRead12.JupiterRead.getPlantDoc
            ' Forwards unchanged, so channel errors such as a FaultException or TimeoutException
            ' propagate to whoever called the convenience overload.
            Return MyBase.Channel.getPlantDoc(request)
        End Function
        
        ''' <summary>
        ''' Worked path: getPlantDoc(15) sets plantID to 15, calls the contract through the
        ''' interface, and hands back the plantDoc array.
        ''' </summary>
        Public Function getPlantDoc(ByVal plantID As Integer) As DBUtilities.JupiterRead12.plantDoc()
            Dim inValue As DBUtilities.JupiterRead12.getPlantDocRequest = New DBUtilities.JupiterRead12.getPlantDocRequest()
            inValue.plantID = plantID
            Dim retVal As DBUtilities.JupiterRead12.getPlantDocResponse = CType(Me,DBUtilities.JupiterRead12.JupiterRead).getPlantDoc(inValue)
            Return retVal.[return]
        End Function
        
        ''' <summary>
        ''' Request-level getCodeType, an overload sharing its name with the parameterless method
        ''' below.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function getCodeType(ByVal request As DBUtilities.JupiterRead12.getCodeTypeRequest) As DBUtilities.JupiterRead12.getCodeTypeResponse Implements DBUtilities.JupiterRead12.JupiterRead.getCodeType
            Return MyBase.Channel.getCodeType(request)
        End Function
        
        ''' <summary>
        ''' Takes no key; builds an empty request and returns the codeType array.
        ''' </summary>
        Public Function getCodeType() As DBUtilities.JupiterRead12.codeType()
            Dim inValue As DBUtilities.JupiterRead12.getCodeTypeRequest = New DBUtilities.JupiterRead12.getCodeTypeRequest()
            Dim retVal As DBUtilities.JupiterRead12.getCodeTypeResponse = CType(Me,DBUtilities.JupiterRead12.JupiterRead).getCodeType(inValue)
            Return retVal.[return]
        End Function
        
        ''' <summary>
        ''' Prefixed implementation of getOuttake, forwarding the request to the channel unchanged.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function JupiterRead12_JupiterRead_getOuttake(ByVal request As DBUtilities.JupiterRead12.getOuttakeRequest) As DBUtilities.JupiterRead12.getOuttakeResponse Implements DBUtilities.JupiterRead12.JupiterRead.getOuttake
            Return MyBase.Channel.getOuttake(request)
        End Function
        
        ''' <summary>
        ''' Wraps one boreholeNo into a getOuttakeRequest and returns the outtake array from the
        ''' reply.
        ''' </summary>
        Public Function getOuttake(ByVal boreholeNo As String) As DBUtilities.JupiterRead12.outtake()
            Dim inValue As DBUtilities.JupiterRead12.getOuttakeRequest = New DBUtilities.JupiterRead12.getOuttakeRequest()
            inValue.boreholeNo = boreholeNo
            Dim retVal As DBUtilities.JupiterRead12.getOuttakeResponse = CType(Me,DBUtilities.JupiterRead12.JupiterRead).getOuttake(inValue)
            Return retVal.[return]
        End Function
        
        ''' <summary>
        ''' Implements getCatchPerm; its response type getCatchPermResponse1 carries a single record
        ''' rather than an array.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function JupiterRead12_JupiterRead_getCatchPerm(ByVal request As DBUtilities.JupiterRead12.getCatchPermRequest) As DBUtilities.JupiterRead12.getCatchPermResponse1 Implements DBUtilities.JupiterRead12.JupiterRead.getCatchPerm
            Return MyBase.Channel.getCatchPerm(request)
        End Function
        
        ''' <summary>
        ''' Returns one catchPerm object, not an array; getCatchPerms further down takes a plantID
        ''' and returns an array of the same catchPerm type.
        ''' </summary>
        Public Function getCatchPerm(ByVal permissionID As Integer) As DBUtilities.JupiterRead12.catchPerm
            Dim inValue As DBUtilities.JupiterRead12.getCatchPermRequest = New DBUtilities.JupiterRead12.getCatchPermRequest()
            inValue.permissionID = permissionID
            ' The declared type must be getCatchPermResponse1, matching what the implementing
            ' member above returns.
            Dim retVal As DBUtilities.JupiterRead12.getCatchPermResponse1 = CType(Me,DBUtilities.JupiterRead12.JupiterRead).getCatchPerm(inValue)
            ' The single catchPerm is whatever the deserialized response holds; no Nothing check
            ' is made before returning it.
            Return retVal.[return]
        End Function
        
        ''' <summary>
        ''' Implements getDRWFirm with a response type that carries one drwFirm rather than an
        ''' array.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function JupiterRead12_JupiterRead_getDRWFirm(ByVal request As DBUtilities.JupiterRead12.getDRWFirmRequest) As DBUtilities.JupiterRead12.getDRWFirmResponse1 Implements DBUtilities.JupiterRead12.JupiterRead.getDRWFirm
            Return MyBase.Channel.getDRWFirm(request)
        End Function
        
        ''' <summary>
        ''' firmID goes straight into the request, and the single drwFirm in the response is
        ''' returned as it is.
        ''' </summary>
        Public Function getDRWFirm(ByVal firmID As Integer) As DBUtilities.JupiterRead12.drwFirm
            Dim inValue As DBUtilities.JupiterRead12.getDRWFirmRequest = New DBUtilities.JupiterRead12.getDRWFirmRequest()
            inValue.firmID = firmID
            Dim retVal As DBUtilities.JupiterRead12.getDRWFirmResponse1 = CType(Me,DBUtilities.JupiterRead12.JupiterRead).getDRWFirm(inValue)
            Return retVal.[return]
        End Function
        
        ''' <summary>
        ''' Prefixed implementation of getWRRSupply.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function JupiterRead12_JupiterRead_getWRRSupply(ByVal request As DBUtilities.JupiterRead12.getWRRSupplyRequest) As DBUtilities.JupiterRead12.getWRRSupplyResponse Implements DBUtilities.JupiterRead12.JupiterRead.getWRRSupply
            Return MyBase.Channel.getWRRSupply(request)
        End Function
        
        ''' <summary>
        ''' plantID is copied into a getWRRSupplyRequest, and the wrrSupply array is unwrapped from
        ''' the response.
        ''' </summary>
        Public Function getWRRSupply(ByVal plantID As Integer) As DBUtilities.JupiterRead12.wrrSupply()
            Dim inValue As DBUtilities.JupiterRead12.getWRRSupplyRequest = New DBUtilities.JupiterRead12.getWRRSupplyRequest()
            inValue.plantID = plantID
            Dim retVal As DBUtilities.JupiterRead12.getWRRSupplyResponse = CType(Me,DBUtilities.JupiterRead12.JupiterRead).getWRRSupply(inValue)
            Return retVal.[return]
        End Function
        
        ''' <summary>
        ''' Prefixed request-level member for getBiostra.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function JupiterRead12_JupiterRead_getBiostra(ByVal request As DBUtilities.JupiterRead12.getBiostraRequest) As DBUtilities.JupiterRead12.getBiostraResponse Implements DBUtilities.JupiterRead12.JupiterRead.getBiostra
            Return MyBase.Channel.getBiostra(request)
        End Function
        
        ''' <summary>
        ''' The element type is spelled bioStra while the operation is getBiostra; the wrapper maps
        ''' one boreholeNo to that array.
        ''' </summary>
        Public Function getBiostra(ByVal boreholeNo As String) As DBUtilities.JupiterRead12.bioStra()
            Dim inValue As DBUtilities.JupiterRead12.getBiostraRequest = New DBUtilities.JupiterRead12.getBiostraRequest()
            inValue.boreholeNo = boreholeNo
            Dim retVal As DBUtilities.JupiterRead12.getBiostraResponse = CType(Me,DBUtilities.JupiterRead12.JupiterRead).getBiostra(inValue)
            Return retVal.[return]
        End Function
        
        ''' <summary>
        ''' Request-level getRckSymCo, sharing its name with the parameterless overload below.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function getRckSymCo(ByVal request As DBUtilities.JupiterRead12.getRckSymCoRequest) As DBUtilities.JupiterRead12.getRckSymCoResponse Implements DBUtilities.JupiterRead12.JupiterRead.getRckSymCo
            Return MyBase.Channel.getRckSymCo(request)
        End Function
        
        ''' <summary>
        ''' Empty request in, rckSymCo array out; no arguments are needed.
        ''' </summary>
        Public Function getRckSymCo() As DBUtilities.JupiterRead12.rckSymCo()
            Dim inValue As DBUtilities.JupiterRead12.getRckSymCoRequest = New DBUtilities.JupiterRead12.getRckSymCoRequest()
            Dim retVal As DBUtilities.JupiterRead12.getRckSymCoResponse = CType(Me,DBUtilities.JupiterRead12.JupiterRead).getRckSymCo(inValue)
            Return retVal.[return]
        End Function
        
        ''' <summary>
        ''' Prefixed implementation of getWatlevel.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function JupiterRead12_JupiterRead_getWatlevel(ByVal request As DBUtilities.JupiterRead12.getWatlevelRequest) As DBUtilities.JupiterRead12.getWatlevelResponse Implements DBUtilities.JupiterRead12.JupiterRead.getWatlevel
            Return MyBase.Channel.getWatlevel(request)
        End Function
        
        ''' <summary>
        ''' Returns the watlevel array for one boreholeNo; getWatlevelIntake returns the same
        ''' watlevel element type but also takes an intake number.
        ''' </summary>
        Public Function getWatlevel(ByVal boreholeNo As String) As DBUtilities.JupiterRead12.watlevel()
            Dim inValue As DBUtilities.JupiterRead12.getWatlevelRequest = New DBUtilities.JupiterRead12.getWatlevelRequest()
            inValue.boreholeNo = boreholeNo
            Dim retVal As DBUtilities.JupiterRead12.getWatlevelResponse = CType(Me,DBUtilities.JupiterRead12.JupiterRead).getWatlevel(inValue)
            Return retVal.[return]
        End Function
        
        ''' <summary>
        ''' Request-level getJupTabDe overload.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function getJupTabDe(ByVal request As DBUtilities.JupiterRead12.getJupTabDeRequest) As DBUtilities.JupiterRead12.getJupTabDeResponse Implements DBUtilities.JupiterRead12.JupiterRead.getJupTabDe
            Return MyBase.Channel.getJupTabDe(request)
        End Function
        
        ''' <summary>
        ''' Parameterless call that sends a bare getJupTabDeRequest and returns the jupTabDe array.
        ''' </summary>
        Public Function getJupTabDe() As DBUtilities.JupiterRead12.jupTabDe()
            Dim inValue As DBUtilities.JupiterRead12.getJupTabDeRequest = New DBUtilities.JupiterRead12.getJupTabDeRequest()
            Dim retVal As DBUtilities.JupiterRead12.getJupTabDeResponse = CType(Me,DBUtilities.JupiterRead12.JupiterRead).getJupTabDe(inValue)
            Return retVal.[return]
        End Function
        
        ''' <summary>
        ''' Prefixed implementation of getChrostra.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function JupiterRead12_JupiterRead_getChrostra(ByVal request As DBUtilities.JupiterRead12.getChrostraRequest) As DBUtilities.JupiterRead12.getChrostraResponse Implements DBUtilities.JupiterRead12.JupiterRead.getChrostra
            Return MyBase.Channel.getChrostra(request)
        End Function
        
        ''' <summary>
        ''' One boreholeNo in, chroStra array out; the element type's capital S differs from the
        ''' operation name.
        ''' </summary>
        Public Function getChrostra(ByVal boreholeNo As String) As DBUtilities.JupiterRead12.chroStra()
            Dim inValue As DBUtilities.JupiterRead12.getChrostraRequest = New DBUtilities.JupiterRead12.getChrostraRequest()
            inValue.boreholeNo = boreholeNo
            Dim retVal As DBUtilities.JupiterRead12.getChrostraResponse = CType(Me,DBUtilities.JupiterRead12.JupiterRead).getChrostra(inValue)
            Return retVal.[return]
        End Function
        
        ''' <summary>
        ''' Prefixed member implementing getRenaBorh.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function JupiterRead12_JupiterRead_getRenaBorh(ByVal request As DBUtilities.JupiterRead12.getRenaBorhRequest) As DBUtilities.JupiterRead12.getRenaBorhResponse Implements DBUtilities.JupiterRead12.JupiterRead.getRenaBorh
            Return MyBase.Channel.getRenaBorh(request)
        End Function
        
        ''' <summary>
        ''' Builds a getRenaBorhRequest from boreholeNo and returns its renaBorh array.
        ''' </summary>
        Public Function getRenaBorh(ByVal boreholeNo As String) As DBUtilities.JupiterRead12.renaBorh()
            Dim inValue As DBUtilities.JupiterRead12.getRenaBorhRequest = New DBUtilities.JupiterRead12.getRenaBorhRequest()
            inValue.boreholeNo = boreholeNo
            Dim retVal As DBUtilities.JupiterRead12.getRenaBorhResponse = CType(Me,DBUtilities.JupiterRead12.JupiterRead).getRenaBorh(inValue)
            Return retVal.[return]
        End Function
        
        ''' <summary>
        ''' Prefixed member implementing getBorhRema.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function JupiterRead12_JupiterRead_getBorhRema(ByVal request As DBUtilities.JupiterRead12.getBorhRemaRequest) As DBUtilities.JupiterRead12.getBorhRemaResponse Implements DBUtilities.JupiterRead12.JupiterRead.getBorhRema
            Return MyBase.Channel.getBorhRema(request)
        End Function
        
        ''' <summary>
        ''' Same single-key pattern with boreholeNo, returning borhRema records.
        ''' </summary>
        Public Function getBorhRema(ByVal boreholeNo As String) As DBUtilities.JupiterRead12.borhRema()
            Dim inValue As DBUtilities.JupiterRead12.getBorhRemaRequest = New DBUtilities.JupiterRead12.getBorhRemaRequest()
            inValue.boreholeNo = boreholeNo
            Dim retVal As DBUtilities.JupiterRead12.getBorhRemaResponse = CType(Me,DBUtilities.JupiterRead12.JupiterRead).getBorhRema(inValue)
            Return retVal.[return]
        End Function
        
        ''' <summary>
        ''' Prefixed implementation of getSECSample.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function JupiterRead12_JupiterRead_getSECSample(ByVal request As DBUtilities.JupiterRead12.getSECSampleRequest) As DBUtilities.JupiterRead12.getSECSampleResponse Implements DBUtilities.JupiterRead12.JupiterRead.getSECSample
            Return MyBase.Channel.getSECSample(request)
        End Function
        
        ''' <summary>
        ''' Returns the secSample array for a boreholeNo; getSECAnalysis and getSECSampleMix below
        ''' take Integer sample IDs instead.
        ''' </summary>
        Public Function getSECSample(ByVal boreholeNo As String) As DBUtilities.JupiterRead12.secSample()
            Dim inValue As DBUtilities.JupiterRead12.getSECSampleRequest = New DBUtilities.JupiterRead12.getSECSampleRequest()
            inValue.boreholeNo = boreholeNo
            Dim retVal As DBUtilities.JupiterRead12.getSECSampleResponse = CType(Me,DBUtilities.JupiterRead12.JupiterRead).getSECSample(inValue)
            Return retVal.[return]
        End Function
        
        ''' <summary>
        ''' Prefixed implementation of getDischarg.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function JupiterRead12_JupiterRead_getDischarg(ByVal request As DBUtilities.JupiterRead12.getDischargRequest) As DBUtilities.JupiterRead12.getDischargResponse Implements DBUtilities.JupiterRead12.JupiterRead.getDischarg
            Return MyBase.Channel.getDischarg(request)
        End Function
        
        ''' <summary>
        ''' Wraps boreholeNo into a getDischargRequest and unwraps the discharg array.
        ''' </summary>
        Public Function getDischarg(ByVal boreholeNo As String) As DBUtilities.JupiterRead12.discharg()
            Dim inValue As DBUtilities.JupiterRead12.getDischargRequest = New DBUtilities.JupiterRead12.getDischargRequest()
            inValue.boreholeNo = boreholeNo
            Dim retVal As DBUtilities.JupiterRead12.getDischargResponse = CType(Me,DBUtilities.JupiterRead12.JupiterRead).getDischarg(inValue)
            Return retVal.[return]
        End Function
        
        ''' <summary>
        ''' Request-level getJupTable, overloading the parameterless method below.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function getJupTable(ByVal request As DBUtilities.JupiterRead12.getJupTableRequest) As DBUtilities.JupiterRead12.getJupTableResponse Implements DBUtilities.JupiterRead12.JupiterRead.getJupTable
            Return MyBase.Channel.getJupTable(request)
        End Function
        
        ''' <summary>
        ''' No input; builds an empty request and returns the jupTable array.
        ''' </summary>
        Public Function getJupTable() As DBUtilities.JupiterRead12.jupTable()
            Dim inValue As DBUtilities.JupiterRead12.getJupTableRequest = New DBUtilities.JupiterRead12.getJupTableRequest()
            Dim retVal As DBUtilities.JupiterRead12.getJupTableResponse = CType(Me,DBUtilities.JupiterRead12.JupiterRead).getJupTable(inValue)
            Return retVal.[return]
        End Function
        
        ''' <summary>
        ''' Request-level getRecovery; it shares its name with the convenience form because one
        ''' overload takes a request object and the other takes a String and an Integer.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function getRecovery(ByVal request As DBUtilities.JupiterRead12.getRecoveryRequest) As DBUtilities.JupiterRead12.getRecoveryResponse Implements DBUtilities.JupiterRead12.JupiterRead.getRecovery
            Return MyBase.Channel.getRecovery(request)
        End Function
        
        ''' <summary>
        ''' Worked path: getRecovery(b, 3) sets boreholeNo to b and pumpingNo to 3 in one request,
        ''' so both keys travel in a single call.
        ''' </summary>
        Public Function getRecovery(ByVal boreholeNo As String, ByVal pumpingNo As Integer) As DBUtilities.JupiterRead12.recovery()
            Dim inValue As DBUtilities.JupiterRead12.getRecoveryRequest = New DBUtilities.JupiterRead12.getRecoveryRequest()
            inValue.boreholeNo = boreholeNo
            ' Both fields are set before the call; a field left unset keeps its default, Nothing
            ' for the String and 0 for the Integer.
            inValue.pumpingNo = pumpingNo
            Dim retVal As DBUtilities.JupiterRead12.getRecoveryResponse = CType(Me,DBUtilities.JupiterRead12.JupiterRead).getRecovery(inValue)
            Return retVal.[return]
        End Function
        
        ''' <summary>
        ''' Implements the contract's select; the brackets around select escape the Visual Basic
        ''' keyword Select wherever the name is used.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function JupiterRead12_JupiterRead_select(ByVal request As DBUtilities.JupiterRead12.selectRequest) As DBUtilities.JupiterRead12.selectResponse1 Implements DBUtilities.JupiterRead12.JupiterRead.[select]
            ' The same bracket escape is needed for the channel's member of that name.
            Return MyBase.Channel.[select](request)
        End Function
        
        ''' <summary>
        ''' Passes sql to the service exactly as given, with no escaping or validation here, and
        ''' returns a single selectResult rather than an array.
        ''' </summary>
        Public Function [select](ByVal sql As String) As DBUtilities.JupiterRead12.selectResult
            Dim inValue As DBUtilities.JupiterRead12.selectRequest = New DBUtilities.JupiterRead12.selectRequest()
            inValue.sql = sql
            ' Through the interface this reaches JupiterRead12_JupiterRead_select, because no
            ' class member named select accepts a selectRequest.
            Dim retVal As DBUtilities.JupiterRead12.selectResponse1 = CType(Me,DBUtilities.JupiterRead12.JupiterRead).[select](inValue)
            Return retVal.[return]
        End Function
        
        ''' <summary>
        ''' Prefixed implementation of getDeposEnv.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function JupiterRead12_JupiterRead_getDeposEnv(ByVal request As DBUtilities.JupiterRead12.getDeposEnvRequest) As DBUtilities.JupiterRead12.getDeposEnvResponse Implements DBUtilities.JupiterRead12.JupiterRead.getDeposEnv
            Return MyBase.Channel.getDeposEnv(request)
        End Function
        
        ''' <summary>
        ''' boreholeNo goes into a getDeposEnvRequest, and the deposEnv array comes back.
        ''' </summary>
        Public Function getDeposEnv(ByVal boreholeNo As String) As DBUtilities.JupiterRead12.deposEnv()
            Dim inValue As DBUtilities.JupiterRead12.getDeposEnvRequest = New DBUtilities.JupiterRead12.getDeposEnvRequest()
            inValue.boreholeNo = boreholeNo
            Dim retVal As DBUtilities.JupiterRead12.getDeposEnvResponse = CType(Me,DBUtilities.JupiterRead12.JupiterRead).getDeposEnv(inValue)
            Return retVal.[return]
        End Function
        
        ''' <summary>
        ''' Prefixed implementation of getScreen.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function JupiterRead12_JupiterRead_getScreen(ByVal request As DBUtilities.JupiterRead12.getScreenRequest) As DBUtilities.JupiterRead12.getScreenResponse Implements DBUtilities.JupiterRead12.JupiterRead.getScreen
            Return MyBase.Channel.getScreen(request)
        End Function
        
        ''' <summary>
        ''' Single boreholeNo lookup returning screen records.
        ''' </summary>
        Public Function getScreen(ByVal boreholeNo As String) As DBUtilities.JupiterRead12.screen()
            Dim inValue As DBUtilities.JupiterRead12.getScreenRequest = New DBUtilities.JupiterRead12.getScreenRequest()
            inValue.boreholeNo = boreholeNo
            Dim retVal As DBUtilities.JupiterRead12.getScreenResponse = CType(Me,DBUtilities.JupiterRead12.JupiterRead).getScreen(inValue)
            Return retVal.[return]
        End Function
        
        ''' <summary>
        ''' Prefixed implementation of getIntake.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function JupiterRead12_JupiterRead_getIntake(ByVal request As DBUtilities.JupiterRead12.getIntakeRequest) As DBUtilities.JupiterRead12.getIntakeResponse Implements DBUtilities.JupiterRead12.JupiterRead.getIntake
            Return MyBase.Channel.getIntake(request)
        End Function
        
        ''' <summary>
        ''' Returns intake records for one boreholeNo.
        ''' </summary>
        Public Function getIntake(ByVal boreholeNo As String) As DBUtilities.JupiterRead12.intake()
            Dim inValue As DBUtilities.JupiterRead12.getIntakeRequest = New DBUtilities.JupiterRead12.getIntakeRequest()
            inValue.boreholeNo = boreholeNo
            Dim retVal As DBUtilities.JupiterRead12.getIntakeResponse = CType(Me,DBUtilities.JupiterRead12.JupiterRead).getIntake(inValue)
            Return retVal.[return]
        End Function
        
        ''' <summary>
        ''' Prefixed member for getBorhDiam.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function JupiterRead12_JupiterRead_getBorhDiam(ByVal request As DBUtilities.JupiterRead12.getBorhDiamRequest) As DBUtilities.JupiterRead12.getBorhDiamResponse Implements DBUtilities.JupiterRead12.JupiterRead.getBorhDiam
            Return MyBase.Channel.getBorhDiam(request)
        End Function
        
        ''' <summary>
        ''' One boreholeNo in, borhDiam array out.
        ''' </summary>
        Public Function getBorhDiam(ByVal boreholeNo As String) As DBUtilities.JupiterRead12.borhDiam()
            Dim inValue As DBUtilities.JupiterRead12.getBorhDiamRequest = New DBUtilities.JupiterRead12.getBorhDiamRequest()
            inValue.boreholeNo = boreholeNo
            Dim retVal As DBUtilities.JupiterRead12.getBorhDiamResponse = CType(Me,DBUtilities.JupiterRead12.JupiterRead).getBorhDiam(inValue)
            Return retVal.[return]
        End Function
        
        ''' <summary>
        ''' Prefixed member for getCasing.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function JupiterRead12_JupiterRead_getCasing(ByVal request As DBUtilities.JupiterRead12.getCasingRequest) As DBUtilities.JupiterRead12.getCasingResponse Implements DBUtilities.JupiterRead12.JupiterRead.getCasing
            Return MyBase.Channel.getCasing(request)
        End Function
        
        ''' <summary>
        ''' Wraps boreholeNo and returns the casing array.
        ''' </summary>
        Public Function getCasing(ByVal boreholeNo As String) As DBUtilities.JupiterRead12.casing()
            Dim inValue As DBUtilities.JupiterRead12.getCasingRequest = New DBUtilities.JupiterRead12.getCasingRequest()
            inValue.boreholeNo = boreholeNo
            Dim retVal As DBUtilities.JupiterRead12.getCasingResponse = CType(Me,DBUtilities.JupiterRead12.JupiterRead).getCasing(inValue)
            Return retVal.[return]
        End Function
        
        ''' <summary>
        ''' Prefixed member for getDrilMeth.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function JupiterRead12_JupiterRead_getDrilMeth(ByVal request As DBUtilities.JupiterRead12.getDrilMethRequest) As DBUtilities.JupiterRead12.getDrilMethResponse Implements DBUtilities.JupiterRead12.JupiterRead.getDrilMeth
            Return MyBase.Channel.getDrilMeth(request)
        End Function
        
        ''' <summary>
        ''' boreholeNo lookup returning drilMeth records.
        ''' </summary>
        Public Function getDrilMeth(ByVal boreholeNo As String) As DBUtilities.JupiterRead12.drilMeth()
            Dim inValue As DBUtilities.JupiterRead12.getDrilMethRequest = New DBUtilities.JupiterRead12.getDrilMethRequest()
            inValue.boreholeNo = boreholeNo
            Dim retVal As DBUtilities.JupiterRead12.getDrilMethResponse = CType(Me,DBUtilities.JupiterRead12.JupiterRead).getDrilMeth(inValue)
            Return retVal.[return]
        End Function
        
        ''' <summary>
        ''' Prefixed member for getGravPack.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function JupiterRead12_JupiterRead_getGravPack(ByVal request As DBUtilities.JupiterRead12.getGravPackRequest) As DBUtilities.JupiterRead12.getGravPackResponse Implements DBUtilities.JupiterRead12.JupiterRead.getGravPack
            Return MyBase.Channel.getGravPack(request)
        End Function
        
        ''' <summary>
        ''' Wraps boreholeNo and returns gravPack records.
        ''' </summary>
        Public Function getGravPack(ByVal boreholeNo As String) As DBUtilities.JupiterRead12.gravPack()
            Dim inValue As DBUtilities.JupiterRead12.getGravPackRequest = New DBUtilities.JupiterRead12.getGravPackRequest()
            inValue.boreholeNo = boreholeNo
            Dim retVal As DBUtilities.JupiterRead12.getGravPackResponse = CType(Me,DBUtilities.JupiterRead12.JupiterRead).getGravPack(inValue)
            Return retVal.[return]
        End Function
        
        ''' <summary>
        ''' Prefixed member for getGrout.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function JupiterRead12_JupiterRead_getGrout(ByVal request As DBUtilities.JupiterRead12.getGroutRequest) As DBUtilities.JupiterRead12.getGroutResponse Implements DBUtilities.JupiterRead12.JupiterRead.getGrout
            Return MyBase.Channel.getGrout(request)
        End Function
        
        ''' <summary>
        ''' boreholeNo lookup returning grout records; getAbandGrout below is a separate operation
        ''' with its own abandGrout type.
        ''' </summary>
        Public Function getGrout(ByVal boreholeNo As String) As DBUtilities.JupiterRead12.grout()
            Dim inValue As DBUtilities.JupiterRead12.getGroutRequest = New DBUtilities.JupiterRead12.getGroutRequest()
            inValue.boreholeNo = boreholeNo
            Dim retVal As DBUtilities.JupiterRead12.getGroutResponse = CType(Me,DBUtilities.JupiterRead12.JupiterRead).getGrout(inValue)
            Return retVal.[return]
        End Function
        
        ''' <summary>
        ''' Prefixed implementation of getCode.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function JupiterRead12_JupiterRead_getCode(ByVal request As DBUtilities.JupiterRead12.getCodeRequest) As DBUtilities.JupiterRead12.getCodeResponse Implements DBUtilities.JupiterRead12.JupiterRead.getCode
            Return MyBase.Channel.getCode(request)
        End Function
        
        ''' <summary>
        ''' Keyed by the Integer codeTypeNo, placed in the request as given; for example, getCode(5)
        ''' sends codeTypeNo 5 and returns the code array.
        ''' </summary>
        Public Function getCode(ByVal codeTypeNo As Integer) As DBUtilities.JupiterRead12.code()
            Dim inValue As DBUtilities.JupiterRead12.getCodeRequest = New DBUtilities.JupiterRead12.getCodeRequest()
            inValue.codeTypeNo = codeTypeNo
            Dim retVal As DBUtilities.JupiterRead12.getCodeResponse = CType(Me,DBUtilities.JupiterRead12.JupiterRead).getCode(inValue)
            Return retVal.[return]
        End Function
        
        ''' <summary>
        ''' Request-level getWatlevelIntake, sharing its name with the two-argument overload below.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function getWatlevelIntake(ByVal request As DBUtilities.JupiterRead12.getWatlevelIntakeRequest) As DBUtilities.JupiterRead12.getWatlevelIntakeResponse Implements DBUtilities.JupiterRead12.JupiterRead.getWatlevelIntake
            Return MyBase.Channel.getWatlevelIntake(request)
        End Function
        
        Public Function getWatlevelIntake(ByVal boreholeNo As String, ByVal IntakeNo As Integer) As DBUtilities.JupiterRead12.watlevel()
            Dim inValue As DBUtilities.JupiterRead12.getWatlevelIntakeRequest = New DBUtilities.JupiterRead12.getWatlevelIntakeRequest()
            inValue.boreholeNo = boreholeNo
            ' Both boreholeNo and IntakeNo must be set before the call; the element type returned
            ' is the same watlevel used by getWatlevel.
            inValue.IntakeNo = IntakeNo
            ' The cast resolves to the getWatlevelIntake(request) overload, so the two overloads
            ' of this name never call themselves.
            Dim retVal As DBUtilities.JupiterRead12.getWatlevelIntakeResponse = CType(Me,DBUtilities.JupiterRead12.JupiterRead).getWatlevelIntake(inValue)
            Return retVal.[return]
        End Function
        
        ''' <summary>
        ''' Request-level getPumpingIntake overload.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function getPumpingIntake(ByVal request As DBUtilities.JupiterRead12.getPumpingIntakeRequest) As DBUtilities.JupiterRead12.getPumpingIntakeResponse Implements DBUtilities.JupiterRead12.JupiterRead.getPumpingIntake
            Return MyBase.Channel.getPumpingIntake(request)
        End Function
        
        ''' <summary>
        ''' Returns pumping records for one boreholeNo and intakeNo pair; getPumping near the end
        ''' takes only boreholeNo and returns the same pumping type.
        ''' </summary>
        Public Function getPumpingIntake(ByVal boreholeNo As String, ByVal intakeNo As Integer) As DBUtilities.JupiterRead12.pumping()
            Dim inValue As DBUtilities.JupiterRead12.getPumpingIntakeRequest = New DBUtilities.JupiterRead12.getPumpingIntakeRequest()
            inValue.boreholeNo = boreholeNo
            inValue.intakeNo = intakeNo
            ' Dispatches through the interface to the request overload above, as with the other
            ' same-named pairs.
            Dim retVal As DBUtilities.JupiterRead12.getPumpingIntakeResponse = CType(Me,DBUtilities.JupiterRead12.JupiterRead).getPumpingIntake(inValue)
            Return retVal.[return]
        End Function
        
        ''' <summary>
        ''' Request-level getMunicipality2007 overload.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function getMunicipality2007(ByVal request As DBUtilities.JupiterRead12.getMunicipality2007Request) As DBUtilities.JupiterRead12.getMunicipality2007Response Implements DBUtilities.JupiterRead12.JupiterRead.getMunicipality2007
            Return MyBase.Channel.getMunicipality2007(request)
        End Function
        
        ''' <summary>
        ''' Parameterless: empty request in, municipality2007 array out.
        ''' </summary>
        Public Function getMunicipality2007() As DBUtilities.JupiterRead12.municipality2007()
            Dim inValue As DBUtilities.JupiterRead12.getMunicipality2007Request = New DBUtilities.JupiterRead12.getMunicipality2007Request()
            Dim retVal As DBUtilities.JupiterRead12.getMunicipality2007Response = CType(Me,DBUtilities.JupiterRead12.JupiterRead).getMunicipality2007(inValue)
            Return retVal.[return]
        End Function
        
        ''' <summary>
        ''' Prefixed implementation of getIntakeCatchment.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function JupiterRead12_JupiterRead_getIntakeCatchment(ByVal request As DBUtilities.JupiterRead12.getIntakeCatchmentRequest) As DBUtilities.JupiterRead12.getIntakeCatchmentResponse Implements DBUtilities.JupiterRead12.JupiterRead.getIntakeCatchment
            Return MyBase.Channel.getIntakeCatchment(request)
        End Function
        
        ''' <summary>
        ''' The key is intakePlantID rather than plantID; it is copied into the request and the
        ''' intakeCatchment array is returned.
        ''' </summary>
        Public Function getIntakeCatchment(ByVal intakePlantID As Integer) As DBUtilities.JupiterRead12.intakeCatchment()
            Dim inValue As DBUtilities.JupiterRead12.getIntakeCatchmentRequest = New DBUtilities.JupiterRead12.getIntakeCatchmentRequest()
            inValue.intakePlantID = intakePlantID
            Dim retVal As DBUtilities.JupiterRead12.getIntakeCatchmentResponse = CType(Me,DBUtilities.JupiterRead12.JupiterRead).getIntakeCatchment(inValue)
            Return retVal.[return]
        End Function
        
        ''' <summary>
        ''' Request-level getWatlevMpIntake overload.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function getWatlevMpIntake(ByVal request As DBUtilities.JupiterRead12.getWatlevMpIntakeRequest) As DBUtilities.JupiterRead12.getWatlevMpIntakeResponse Implements DBUtilities.JupiterRead12.JupiterRead.getWatlevMpIntake
            Return MyBase.Channel.getWatlevMpIntake(request)
        End Function
        
        ''' <summary>
        ''' Two keys, boreholeNo and intakeNo, go into one request; the result is the watlevMp
        ''' array, the same type getWatlevMp returns for a boreholeNo alone.
        ''' </summary>
        Public Function getWatlevMpIntake(ByVal boreholeNo As String, ByVal intakeNo As Integer) As DBUtilities.JupiterRead12.watlevMp()
            Dim inValue As DBUtilities.JupiterRead12.getWatlevMpIntakeRequest = New DBUtilities.JupiterRead12.getWatlevMpIntakeRequest()
            inValue.boreholeNo = boreholeNo
            inValue.intakeNo = intakeNo
            Dim retVal As DBUtilities.JupiterRead12.getWatlevMpIntakeResponse = CType(Me,DBUtilities.JupiterRead12.JupiterRead).getWatlevMpIntake(inValue)
            Return retVal.[return]
        End Function
        
        ''' <summary>
        ''' Prefixed implementation of getMeasuringStation.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function JupiterRead12_JupiterRead_getMeasuringStation(ByVal request As DBUtilities.JupiterRead12.getMeasuringStationRequest) As DBUtilities.JupiterRead12.getMeasuringStationResponse Implements DBUtilities.JupiterRead12.JupiterRead.getMeasuringStation
            Return MyBase.Channel.getMeasuringStation(request)
        End Function
        
        ''' <summary>
        ''' plantID lookup returning measuringStation records.
        ''' </summary>
        Public Function getMeasuringStation(ByVal plantID As Integer) As DBUtilities.JupiterRead12.measuringStation()
            Dim inValue As DBUtilities.JupiterRead12.getMeasuringStationRequest = New DBUtilities.JupiterRead12.getMeasuringStationRequest()
            inValue.plantID = plantID
            Dim retVal As DBUtilities.JupiterRead12.getMeasuringStationResponse = CType(Me,DBUtilities.JupiterRead12.JupiterRead).getMeasuringStation(inValue)
            Return retVal.[return]
        End Function
        
        ''' <summary>
        ''' Prefixed implementation of getFieldWatCond.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function JupiterRead12_JupiterRead_getFieldWatCond(ByVal request As DBUtilities.JupiterRead12.getFieldWatCondRequest) As DBUtilities.JupiterRead12.getFieldWatCondResponse Implements DBUtilities.JupiterRead12.JupiterRead.getFieldWatCond
            Return MyBase.Channel.getFieldWatCond(request)
        End Function
        
        ''' <summary>
        ''' boreholeNo in, fieldWatCond array out.
        ''' </summary>
        Public Function getFieldWatCond(ByVal boreholeNo As String) As DBUtilities.JupiterRead12.fieldWatCond()
            Dim inValue As DBUtilities.JupiterRead12.getFieldWatCondRequest = New DBUtilities.JupiterRead12.getFieldWatCondRequest()
            inValue.boreholeNo = boreholeNo
            Dim retVal As DBUtilities.JupiterRead12.getFieldWatCondResponse = CType(Me,DBUtilities.JupiterRead12.JupiterRead).getFieldWatCond(inValue)
            Return retVal.[return]
        End Function
        
        ''' <summary>
        ''' Prefixed implementation of getFieldWatSoilType.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function JupiterRead12_JupiterRead_getFieldWatSoilType(ByVal request As DBUtilities.JupiterRead12.getFieldWatSoilTypeRequest) As DBUtilities.JupiterRead12.getFieldWatSoilTypeResponse Implements DBUtilities.JupiterRead12.JupiterRead.getFieldWatSoilType
            Return MyBase.Channel.getFieldWatSoilType(request)
        End Function
        
        ''' <summary>
        ''' boreholeNo in, fieldWatSoilType array out.
        ''' </summary>
        Public Function getFieldWatSoilType(ByVal boreholeNo As String) As DBUtilities.JupiterRead12.fieldWatSoilType()
            Dim inValue As DBUtilities.JupiterRead12.getFieldWatSoilTypeRequest = New DBUtilities.JupiterRead12.getFieldWatSoilTypeRequest()
            inValue.boreholeNo = boreholeNo
            Dim retVal As DBUtilities.JupiterRead12.getFieldWatSoilTypeResponse = CType(Me,DBUtilities.JupiterRead12.JupiterRead).getFieldWatSoilType(inValue)
            Return retVal.[return]
        End Function
        
        ''' <summary>
        ''' Implements getWatLevRound with getWatLevRoundResponse1, whose payload is one watLevRound
        ''' object.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function JupiterRead12_JupiterRead_getWatLevRound(ByVal request As DBUtilities.JupiterRead12.getWatLevRoundRequest) As DBUtilities.JupiterRead12.getWatLevRoundResponse1 Implements DBUtilities.JupiterRead12.JupiterRead.getWatLevRound
            Return MyBase.Channel.getWatLevRound(request)
        End Function
        
        ''' <summary>
        ''' watLevelRoundNo is the only key; the method returns a single watLevRound, not an array.
        ''' </summary>
        Public Function getWatLevRound(ByVal watLevelRoundNo As Integer) As DBUtilities.JupiterRead12.watLevRound
            Dim inValue As DBUtilities.JupiterRead12.getWatLevRoundRequest = New DBUtilities.JupiterRead12.getWatLevRoundRequest()
            inValue.watLevelRoundNo = watLevelRoundNo
            Dim retVal As DBUtilities.JupiterRead12.getWatLevRoundResponse1 = CType(Me,DBUtilities.JupiterRead12.JupiterRead).getWatLevRound(inValue)
            Return retVal.[return]
        End Function
        
        ''' <summary>
        ''' Prefixed implementation of getWRRCatchment.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function JupiterRead12_JupiterRead_getWRRCatchment(ByVal request As DBUtilities.JupiterRead12.getWRRCatchmentRequest) As DBUtilities.JupiterRead12.getWRRCatchmentResponse Implements DBUtilities.JupiterRead12.JupiterRead.getWRRCatchment
            Return MyBase.Channel.getWRRCatchment(request)
        End Function
        
        ''' <summary>
        ''' plantID in, wrrCatchment array out.
        ''' </summary>
        Public Function getWRRCatchment(ByVal plantID As Integer) As DBUtilities.JupiterRead12.wrrCatchment()
            Dim inValue As DBUtilities.JupiterRead12.getWRRCatchmentRequest = New DBUtilities.JupiterRead12.getWRRCatchmentRequest()
            inValue.plantID = plantID
            Dim retVal As DBUtilities.JupiterRead12.getWRRCatchmentResponse = CType(Me,DBUtilities.JupiterRead12.JupiterRead).getWRRCatchment(inValue)
            Return retVal.[return]
        End Function
        
        ''' <summary>
        ''' Prefixed implementation of getWRRFeeBill.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function JupiterRead12_JupiterRead_getWRRFeeBill(ByVal request As DBUtilities.JupiterRead12.getWRRFeeBillRequest) As DBUtilities.JupiterRead12.getWRRFeeBillResponse Implements DBUtilities.JupiterRead12.JupiterRead.getWRRFeeBill
            Return MyBase.Channel.getWRRFeeBill(request)
        End Function
        
        ''' <summary>
        ''' plantID in, wrrFeeBill array out.
        ''' </summary>
        Public Function getWRRFeeBill(ByVal plantID As Integer) As DBUtilities.JupiterRead12.wrrFeeBill()
            Dim inValue As DBUtilities.JupiterRead12.getWRRFeeBillRequest = New DBUtilities.JupiterRead12.getWRRFeeBillRequest()
            inValue.plantID = plantID
            Dim retVal As DBUtilities.JupiterRead12.getWRRFeeBillResponse = CType(Me,DBUtilities.JupiterRead12.JupiterRead).getWRRFeeBill(inValue)
            Return retVal.[return]
        End Function
        
        ''' <summary>
        ''' Prefixed implementation of getWRRWatCourDrain.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function JupiterRead12_JupiterRead_getWRRWatCourDrain(ByVal request As DBUtilities.JupiterRead12.getWRRWatCourDrainRequest) As DBUtilities.JupiterRead12.getWRRWatCourDrainResponse Implements DBUtilities.JupiterRead12.JupiterRead.getWRRWatCourDrain
            Return MyBase.Channel.getWRRWatCourDrain(request)
        End Function
        
        ''' <summary>
        ''' Keyed by drainageAreaID, unlike its plantID-keyed neighbours; returns the
        ''' wrrWatCourDrain array.
        ''' </summary>
        Public Function getWRRWatCourDrain(ByVal drainageAreaID As Integer) As DBUtilities.JupiterRead12.wrrWatCourDrain()
            Dim inValue As DBUtilities.JupiterRead12.getWRRWatCourDrainRequest = New DBUtilities.JupiterRead12.getWRRWatCourDrainRequest()
            inValue.drainageAreaID = drainageAreaID
            Dim retVal As DBUtilities.JupiterRead12.getWRRWatCourDrainResponse = CType(Me,DBUtilities.JupiterRead12.JupiterRead).getWRRWatCourDrain(inValue)
            Return retVal.[return]
        End Function
        
        ''' <summary>
        ''' Prefixed implementation of getWRRWatCourInflu.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function JupiterRead12_JupiterRead_getWRRWatCourInflu(ByVal request As DBUtilities.JupiterRead12.getWRRWatCourInfluRequest) As DBUtilities.JupiterRead12.getWRRWatCourInfluResponse Implements DBUtilities.JupiterRead12.JupiterRead.getWRRWatCourInflu
            Return MyBase.Channel.getWRRWatCourInflu(request)
        End Function
        
        ''' <summary>
        ''' plantID in, wrrWatCourInflu array out.
        ''' </summary>
        Public Function getWRRWatCourInflu(ByVal plantID As Integer) As DBUtilities.JupiterRead12.wrrWatCourInflu()
            Dim inValue As DBUtilities.JupiterRead12.getWRRWatCourInfluRequest = New DBUtilities.JupiterRead12.getWRRWatCourInfluRequest()
            inValue.plantID = plantID
            Dim retVal As DBUtilities.JupiterRead12.getWRRWatCourInfluResponse = CType(Me,DBUtilities.JupiterRead12.JupiterRead).getWRRWatCourInflu(inValue)
            Return retVal.[return]
        End Function
        
        ''' <summary>
        ''' Implements getSingleBorehole; the response type getSingleBoreholeResponse1 wraps one
        ''' borehole.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function JupiterRead12_JupiterRead_getSingleBorehole(ByVal request As DBUtilities.JupiterRead12.getSingleBoreholeRequest) As DBUtilities.JupiterRead12.getSingleBoreholeResponse1 Implements DBUtilities.JupiterRead12.JupiterRead.getSingleBorehole
            Return MyBase.Channel.getSingleBorehole(request)
        End Function
        
        ''' <summary>
        ''' Returns one borehole object for the boreholeNo, not an array, so callers test a single
        ''' reference rather than a length.
        ''' </summary>
        Public Function getSingleBorehole(ByVal boreholeNo As String) As DBUtilities.JupiterRead12.borehole
            Dim inValue As DBUtilities.JupiterRead12.getSingleBoreholeRequest = New DBUtilities.JupiterRead12.getSingleBoreholeRequest()
            inValue.boreholeNo = boreholeNo
            Dim retVal As DBUtilities.JupiterRead12.getSingleBoreholeResponse1 = CType(Me,DBUtilities.JupiterRead12.JupiterRead).getSingleBorehole(inValue)
            Return retVal.[return]
        End Function
        
        ''' <summary>
        ''' Prefixed implementation of getSECAnalysis.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function JupiterRead12_JupiterRead_getSECAnalysis(ByVal request As DBUtilities.JupiterRead12.getSECAnalysisRequest) As DBUtilities.JupiterRead12.getSECAnalysisResponse Implements DBUtilities.JupiterRead12.JupiterRead.getSECAnalysis
            Return MyBase.Channel.getSECAnalysis(request)
        End Function
        
        ''' <summary>
        ''' Keyed by sampleID; returns the secAnalysis array.
        ''' </summary>
        Public Function getSECAnalysis(ByVal sampleID As Integer) As DBUtilities.JupiterRead12.secAnalysis()
            Dim inValue As DBUtilities.JupiterRead12.getSECAnalysisRequest = New DBUtilities.JupiterRead12.getSECAnalysisRequest()
            inValue.sampleID = sampleID
            Dim retVal As DBUtilities.JupiterRead12.getSECAnalysisResponse = CType(Me,DBUtilities.JupiterRead12.JupiterRead).getSECAnalysis(inValue)
            Return retVal.[return]
        End Function
        
        ''' <summary>
        ''' Prefixed implementation of getSECSampleMix.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function JupiterRead12_JupiterRead_getSECSampleMix(ByVal request As DBUtilities.JupiterRead12.getSECSampleMixRequest) As DBUtilities.JupiterRead12.getSECSampleMixResponse Implements DBUtilities.JupiterRead12.JupiterRead.getSECSampleMix
            Return MyBase.Channel.getSECSampleMix(request)
        End Function
        
        ''' <summary>
        ''' Keyed by sourceSampleID; returns the secSampleMix array.
        ''' </summary>
        Public Function getSECSampleMix(ByVal sourceSampleID As Integer) As DBUtilities.JupiterRead12.secSampleMix()
            Dim inValue As DBUtilities.JupiterRead12.getSECSampleMixRequest = New DBUtilities.JupiterRead12.getSECSampleMixRequest()
            inValue.sourceSampleID = sourceSampleID
            Dim retVal As DBUtilities.JupiterRead12.getSECSampleMixResponse = CType(Me,DBUtilities.JupiterRead12.JupiterRead).getSECSampleMix(inValue)
            Return retVal.[return]
        End Function
        
        ''' <summary>
        ''' Request-level getSupplAnalyseParam, overloading the two-argument form below.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function getSupplAnalyseParam(ByVal request As DBUtilities.JupiterRead12.getSupplAnalyseParamRequest) As DBUtilities.JupiterRead12.getSupplAnalyseParamResponse Implements DBUtilities.JupiterRead12.JupiterRead.getSupplAnalyseParam
            Return MyBase.Channel.getSupplAnalyseParam(request)
        End Function
        
        ''' <summary>
        ''' A String and an Integer go into one request; for example, (b, 9) sets boreholeNo to b
        ''' and permissionID to 9, and the supplAnalyseParam array is returned.
        ''' </summary>
        Public Function getSupplAnalyseParam(ByVal boreholeNo As String, ByVal permissionID As Integer) As DBUtilities.JupiterRead12.supplAnalyseParam()
            Dim inValue As DBUtilities.JupiterRead12.getSupplAnalyseParamRequest = New DBUtilities.JupiterRead12.getSupplAnalyseParamRequest()
            inValue.boreholeNo = boreholeNo
            inValue.permissionID = permissionID
            Dim retVal As DBUtilities.JupiterRead12.getSupplAnalyseParamResponse = CType(Me,DBUtilities.JupiterRead12.JupiterRead).getSupplAnalyseParam(inValue)
            Return retVal.[return]
        End Function
        
        ''' <summary>
        ''' Prefixed implementation of getTreatmentPlant.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function JupiterRead12_JupiterRead_getTreatmentPlant(ByVal request As DBUtilities.JupiterRead12.getTreatmentPlantRequest) As DBUtilities.JupiterRead12.getTreatmentPlantResponse Implements DBUtilities.JupiterRead12.JupiterRead.getTreatmentPlant
            Return MyBase.Channel.getTreatmentPlant(request)
        End Function
        
        ''' <summary>
        ''' plantID in, treatmentPlant array out.
        ''' </summary>
        Public Function getTreatmentPlant(ByVal plantID As Integer) As DBUtilities.JupiterRead12.treatmentPlant()
            Dim inValue As DBUtilities.JupiterRead12.getTreatmentPlantRequest = New DBUtilities.JupiterRead12.getTreatmentPlantRequest()
            inValue.plantID = plantID
            Dim retVal As DBUtilities.JupiterRead12.getTreatmentPlantResponse = CType(Me,DBUtilities.JupiterRead12.JupiterRead).getTreatmentPlant(inValue)
            Return retVal.[return]
        End Function
        
        ''' <summary>
        ''' Prefixed implementation of getAbandGrout.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function JupiterRead12_JupiterRead_getAbandGrout(ByVal request As DBUtilities.JupiterRead12.getAbandGroutRequest) As DBUtilities.JupiterRead12.getAbandGroutResponse Implements DBUtilities.JupiterRead12.JupiterRead.getAbandGrout
            Return MyBase.Channel.getAbandGrout(request)
        End Function
        
        ''' <summary>
        ''' boreholeNo in, abandGrout array out.
        ''' </summary>
        Public Function getAbandGrout(ByVal boreholeNo As String) As DBUtilities.JupiterRead12.abandGrout()
            Dim inValue As DBUtilities.JupiterRead12.getAbandGroutRequest = New DBUtilities.JupiterRead12.getAbandGroutRequest()
            inValue.boreholeNo = boreholeNo
            Dim retVal As DBUtilities.JupiterRead12.getAbandGroutResponse = CType(Me,DBUtilities.JupiterRead12.JupiterRead).getAbandGrout(inValue)
            Return retVal.[return]
        End Function
        
        ''' <summary>
        ''' Prefixed implementation of getAbandParam.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function JupiterRead12_JupiterRead_getAbandParam(ByVal request As DBUtilities.JupiterRead12.getAbandParamRequest) As DBUtilities.JupiterRead12.getAbandParamResponse Implements DBUtilities.JupiterRead12.JupiterRead.getAbandParam
            Return MyBase.Channel.getAbandParam(request)
        End Function
        
        ''' <summary>
        ''' boreholeNo in, abandParam array out.
        ''' </summary>
        Public Function getAbandParam(ByVal boreholeNo As String) As DBUtilities.JupiterRead12.abandParam()
            Dim inValue As DBUtilities.JupiterRead12.getAbandParamRequest = New DBUtilities.JupiterRead12.getAbandParamRequest()
            inValue.boreholeNo = boreholeNo
            Dim retVal As DBUtilities.JupiterRead12.getAbandParamResponse = CType(Me,DBUtilities.JupiterRead12.JupiterRead).getAbandParam(inValue)
            Return retVal.[return]
        End Function
        
        ''' <summary>
        ''' Prefixed implementation of getAdministratorCou.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function JupiterRead12_JupiterRead_getAdministratorCou(ByVal request As DBUtilities.JupiterRead12.getAdministratorCouRequest) As DBUtilities.JupiterRead12.getAdministratorCouResponse Implements DBUtilities.JupiterRead12.JupiterRead.getAdministratorCou
            Return MyBase.Channel.getAdministratorCou(request)
        End Function
        
        ''' <summary>
        ''' Keyed by countyNo; returns administrator records, the same element type
        ''' getAdministratorMun returns for a municipalityNo.
        ''' </summary>
        Public Function getAdministratorCou(ByVal countyNo As Integer) As DBUtilities.JupiterRead12.administrator()
            Dim inValue As DBUtilities.JupiterRead12.getAdministratorCouRequest = New DBUtilities.JupiterRead12.getAdministratorCouRequest()
            inValue.countyNo = countyNo
            Dim retVal As DBUtilities.JupiterRead12.getAdministratorCouResponse = CType(Me,DBUtilities.JupiterRead12.JupiterRead).getAdministratorCou(inValue)
            Return retVal.[return]
        End Function
        
        ''' <summary>
        ''' Prefixed implementation of getAdministratorMun.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function JupiterRead12_JupiterRead_getAdministratorMun(ByVal request As DBUtilities.JupiterRead12.getAdministratorMunRequest) As DBUtilities.JupiterRead12.getAdministratorMunResponse Implements DBUtilities.JupiterRead12.JupiterRead.getAdministratorMun
            Return MyBase.Channel.getAdministratorMun(request)
        End Function
        
        ''' <summary>
        ''' Keyed by municipalityNo; because the element type administrator matches
        ''' getAdministratorCou, both results can be handled by one code path.
        ''' </summary>
        Public Function getAdministratorMun(ByVal municipalityNo As Integer) As DBUtilities.JupiterRead12.administrator()
            Dim inValue As DBUtilities.JupiterRead12.getAdministratorMunRequest = New DBUtilities.JupiterRead12.getAdministratorMunRequest()
            inValue.municipalityNo = municipalityNo
            Dim retVal As DBUtilities.JupiterRead12.getAdministratorMunResponse = CType(Me,DBUtilities.JupiterRead12.JupiterRead).getAdministratorMun(inValue)
            Return retVal.[return]
        End Function
        
        ''' <summary>
        ''' Prefixed implementation of getGRWChemSamples; the operation name is plural while the
        ''' element type grwChemSample is singular.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function JupiterRead12_JupiterRead_getGRWChemSamples(ByVal request As DBUtilities.JupiterRead12.getGRWChemSamplesRequest) As DBUtilities.JupiterRead12.getGRWChemSamplesResponse Implements DBUtilities.JupiterRead12.JupiterRead.getGRWChemSamples
            Return MyBase.Channel.getGRWChemSamples(request)
        End Function
        
        ''' <summary>
        ''' boreholeNo in, grwChemSample array out.
        ''' </summary>
        Public Function getGRWChemSamples(ByVal boreholeNo As String) As DBUtilities.JupiterRead12.grwChemSample()
            Dim inValue As DBUtilities.JupiterRead12.getGRWChemSamplesRequest = New DBUtilities.JupiterRead12.getGRWChemSamplesRequest()
            inValue.boreholeNo = boreholeNo
            Dim retVal As DBUtilities.JupiterRead12.getGRWChemSamplesResponse = CType(Me,DBUtilities.JupiterRead12.JupiterRead).getGRWChemSamples(inValue)
            Return retVal.[return]
        End Function
        
        ''' <summary>
        ''' Prefixed implementation of getGRWChemAnalysis.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function JupiterRead12_JupiterRead_getGRWChemAnalysis(ByVal request As DBUtilities.JupiterRead12.getGRWChemAnalysisRequest) As DBUtilities.JupiterRead12.getGRWChemAnalysisResponse Implements DBUtilities.JupiterRead12.JupiterRead.getGRWChemAnalysis
            Return MyBase.Channel.getGRWChemAnalysis(request)
        End Function
        
        ''' <summary>
        ''' Keyed by sampleID; returns the grwChemAnalysis array.
        ''' </summary>
        Public Function getGRWChemAnalysis(ByVal sampleID As Integer) As DBUtilities.JupiterRead12.grwChemAnalysis()
            Dim inValue As DBUtilities.JupiterRead12.getGRWChemAnalysisRequest = New DBUtilities.JupiterRead12.getGRWChemAnalysisRequest()
            inValue.sampleID = sampleID
            Dim retVal As DBUtilities.JupiterRead12.getGRWChemAnalysisResponse = CType(Me,DBUtilities.JupiterRead12.JupiterRead).getGRWChemAnalysis(inValue)
            Return retVal.[return]
        End Function
        
        ''' <summary>
        ''' Prefixed implementation of getGRWSampleRemark.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function JupiterRead12_JupiterRead_getGRWSampleRemark(ByVal request As DBUtilities.JupiterRead12.getGRWSampleRemarkRequest) As DBUtilities.JupiterRead12.getGRWSampleRemarkResponse Implements DBUtilities.JupiterRead12.JupiterRead.getGRWSampleRemark
            Return MyBase.Channel.getGRWSampleRemark(request)
        End Function
        
        ''' <summary>
        ''' Keyed by sampleID; returns grwSampleRemark records.
        ''' </summary>
        Public Function getGRWSampleRemark(ByVal sampleID As Integer) As DBUtilities.JupiterRead12.grwSampleRemark()
            Dim inValue As DBUtilities.JupiterRead12.getGRWSampleRemarkRequest = New DBUtilities.JupiterRead12.getGRWSampleRemarkRequest()
            inValue.sampleID = sampleID
            Dim retVal As DBUtilities.JupiterRead12.getGRWSampleRemarkResponse = CType(Me,DBUtilities.JupiterRead12.JupiterRead).getGRWSampleRemark(inValue)
            Return retVal.[return]
        End Function
        
        ''' <summary>
        ''' Implements getSingleDRWPlant with a Response1 type that carries one drwPlant.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function JupiterRead12_JupiterRead_getSingleDRWPlant(ByVal request As DBUtilities.JupiterRead12.getSingleDRWPlantRequest) As DBUtilities.JupiterRead12.getSingleDRWPlantResponse1 Implements DBUtilities.JupiterRead12.JupiterRead.getSingleDRWPlant
            Return MyBase.Channel.getSingleDRWPlant(request)
        End Function
        
        ''' <summary>
        ''' plantID in, one drwPlant out rather than an array.
        ''' </summary>
        Public Function getSingleDRWPlant(ByVal plantID As Integer) As DBUtilities.JupiterRead12.drwPlant
            Dim inValue As DBUtilities.JupiterRead12.getSingleDRWPlantRequest = New DBUtilities.JupiterRead12.getSingleDRWPlantRequest()
            inValue.plantID = plantID
            Dim retVal As DBUtilities.JupiterRead12.getSingleDRWPlantResponse1 = CType(Me,DBUtilities.JupiterRead12.JupiterRead).getSingleDRWPlant(inValue)
            Return retVal.[return]
        End Function
        
        ''' <summary>
        ''' Prefixed implementation of getDRWPlantCompanyType.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function JupiterRead12_JupiterRead_getDRWPlantCompanyType(ByVal request As DBUtilities.JupiterRead12.getDRWPlantCompanyTypeRequest) As DBUtilities.JupiterRead12.getDRWPlantCompanyTypeResponse Implements DBUtilities.JupiterRead12.JupiterRead.getDRWPlantCompanyType
            Return MyBase.Channel.getDRWPlantCompanyType(request)
        End Function
        
        ''' <summary>
        ''' plantID in, drwPlantCompanyType array out.
        ''' </summary>
        Public Function getDRWPlantCompanyType(ByVal plantID As Integer) As DBUtilities.JupiterRead12.drwPlantCompanyType()
            Dim inValue As DBUtilities.JupiterRead12.getDRWPlantCompanyTypeRequest = New DBUtilities.JupiterRead12.getDRWPlantCompanyTypeRequest()
            inValue.plantID = plantID
            Dim retVal As DBUtilities.JupiterRead12.getDRWPlantCompanyTypeResponse = CType(Me,DBUtilities.JupiterRead12.JupiterRead).getDRWPlantCompanyType(inValue)
            Return retVal.[return]
        End Function
        
        ''' <summary>
        ''' Prefixed implementation of getDRWChemSample.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function JupiterRead12_JupiterRead_getDRWChemSample(ByVal request As DBUtilities.JupiterRead12.getDRWChemSampleRequest) As DBUtilities.JupiterRead12.getDRWChemSampleResponse Implements DBUtilities.JupiterRead12.JupiterRead.getDRWChemSample
            Return MyBase.Channel.getDRWChemSample(request)
        End Function
        
        ''' <summary>
        ''' Keyed by plantID here, whereas getDRWChemAnalysis and getDRWSampleRemark take a
        ''' sampleID.
        ''' </summary>
        Public Function getDRWChemSample(ByVal plantID As Integer) As DBUtilities.JupiterRead12.drwChemSample()
            Dim inValue As DBUtilities.JupiterRead12.getDRWChemSampleRequest = New DBUtilities.JupiterRead12.getDRWChemSampleRequest()
            inValue.plantID = plantID
            Dim retVal As DBUtilities.JupiterRead12.getDRWChemSampleResponse = CType(Me,DBUtilities.JupiterRead12.JupiterRead).getDRWChemSample(inValue)
            Return retVal.[return]
        End Function
        
        ''' <summary>
        ''' Prefixed implementation of getDRWChemAnalysis.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function JupiterRead12_JupiterRead_getDRWChemAnalysis(ByVal request As DBUtilities.JupiterRead12.getDRWChemAnalysisRequest) As DBUtilities.JupiterRead12.getDRWChemAnalysisResponse Implements DBUtilities.JupiterRead12.JupiterRead.getDRWChemAnalysis
            Return MyBase.Channel.getDRWChemAnalysis(request)
        End Function
        
        ''' <summary>
        ''' sampleID in, drwChemAnalysis array out.
        ''' </summary>
        Public Function getDRWChemAnalysis(ByVal sampleID As Integer) As DBUtilities.JupiterRead12.drwChemAnalysis()
            Dim inValue As DBUtilities.JupiterRead12.getDRWChemAnalysisRequest = New DBUtilities.JupiterRead12.getDRWChemAnalysisRequest()
            inValue.sampleID = sampleID
            Dim retVal As DBUtilities.JupiterRead12.getDRWChemAnalysisResponse = CType(Me,DBUtilities.JupiterRead12.JupiterRead).getDRWChemAnalysis(inValue)
            Return retVal.[return]
        End Function
        
        ''' <summary>
        ''' Prefixed implementation of getDRWPlantIntakePlant.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function JupiterRead12_JupiterRead_getDRWPlantIntakePlant(ByVal request As DBUtilities.JupiterRead12.getDRWPlantIntakePlantRequest) As DBUtilities.JupiterRead12.getDRWPlantIntakePlantResponse Implements DBUtilities.JupiterRead12.JupiterRead.getDRWPlantIntakePlant
            Return MyBase.Channel.getDRWPlantIntakePlant(request)
        End Function
        
        ''' <summary>
        ''' Keyed by plantID; returns drwPlantIntake records, the same type getDRWPlantIntakeBor
        ''' returns when keyed by boreholeNo.
        ''' </summary>
        Public Function getDRWPlantIntakePlant(ByVal plantID As Integer) As DBUtilities.JupiterRead12.drwPlantIntake()
            Dim inValue As DBUtilities.JupiterRead12.getDRWPlantIntakePlantRequest = New DBUtilities.JupiterRead12.getDRWPlantIntakePlantRequest()
            inValue.plantID = plantID
            Dim retVal As DBUtilities.JupiterRead12.getDRWPlantIntakePlantResponse = CType(Me,DBUtilities.JupiterRead12.JupiterRead).getDRWPlantIntakePlant(inValue)
            Return retVal.[return]
        End Function
        
        ''' <summary>
        ''' Prefixed implementation of getDRWPlantIntakeBor.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function JupiterRead12_JupiterRead_getDRWPlantIntakeBor(ByVal request As DBUtilities.JupiterRead12.getDRWPlantIntakeBorRequest) As DBUtilities.JupiterRead12.getDRWPlantIntakeBorResponse Implements DBUtilities.JupiterRead12.JupiterRead.getDRWPlantIntakeBor
            Return MyBase.Channel.getDRWPlantIntakeBor(request)
        End Function
        
        ''' <summary>
        ''' Returns the same drwPlantIntake element type as the plantID form, but the request
        ''' carries a boreholeNo.
        ''' </summary>
        Public Function getDRWPlantIntakeBor(ByVal boreholeNo As String) As DBUtilities.JupiterRead12.drwPlantIntake()
            Dim inValue As DBUtilities.JupiterRead12.getDRWPlantIntakeBorRequest = New DBUtilities.JupiterRead12.getDRWPlantIntakeBorRequest()
            inValue.boreholeNo = boreholeNo
            Dim retVal As DBUtilities.JupiterRead12.getDRWPlantIntakeBorResponse = CType(Me,DBUtilities.JupiterRead12.JupiterRead).getDRWPlantIntakeBor(inValue)
            Return retVal.[return]
        End Function
        
        ''' <summary>
        ''' Prefixed implementation of getDRWSampleRemark.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function JupiterRead12_JupiterRead_getDRWSampleRemark(ByVal request As DBUtilities.JupiterRead12.getDRWSampleRemarkRequest) As DBUtilities.JupiterRead12.getDRWSampleRemarkResponse Implements DBUtilities.JupiterRead12.JupiterRead.getDRWSampleRemark
            Return MyBase.Channel.getDRWSampleRemark(request)
        End Function
        
        ''' <summary>
        ''' sampleID in, drwSampleRemark array out.
        ''' </summary>
        Public Function getDRWSampleRemark(ByVal sampleID As Integer) As DBUtilities.JupiterRead12.drwSampleRemark()
            Dim inValue As DBUtilities.JupiterRead12.getDRWSampleRemarkRequest = New DBUtilities.JupiterRead12.getDRWSampleRemarkRequest()
            inValue.sampleID = sampleID
            Dim retVal As DBUtilities.JupiterRead12.getDRWSampleRemarkResponse = CType(Me,DBUtilities.JupiterRead12.JupiterRead).getDRWSampleRemark(inValue)
            Return retVal.[return]
        End Function
        
        ''' <summary>
        ''' Prefixed implementation of getDRWPlantLandReg.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function JupiterRead12_JupiterRead_getDRWPlantLandReg(ByVal request As DBUtilities.JupiterRead12.getDRWPlantLandRegRequest) As DBUtilities.JupiterRead12.getDRWPlantLandRegResponse Implements DBUtilities.JupiterRead12.JupiterRead.getDRWPlantLandReg
            Return MyBase.Channel.getDRWPlantLandReg(request)
        End Function
        
        ''' <summary>
        ''' plantID in, drwPlantLandReg array out.
        ''' </summary>
        Public Function getDRWPlantLandReg(ByVal plantID As Integer) As DBUtilities.JupiterRead12.drwPlantLandReg()
            Dim inValue As DBUtilities.JupiterRead12.getDRWPlantLandRegRequest = New DBUtilities.JupiterRead12.getDRWPlantLandRegRequest()
            inValue.plantID = plantID
            Dim retVal As DBUtilities.JupiterRead12.getDRWPlantLandRegResponse = CType(Me,DBUtilities.JupiterRead12.JupiterRead).getDRWPlantLandReg(inValue)
            Return retVal.[return]
        End Function
        
        ''' <summary>
        ''' Prefixed implementation of getCatchPerms; its response type has no numeric suffix,
        ''' unlike getCatchPerm's.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function JupiterRead12_JupiterRead_getCatchPerms(ByVal request As DBUtilities.JupiterRead12.getCatchPermsRequest) As DBUtilities.JupiterRead12.getCatchPermsResponse Implements DBUtilities.JupiterRead12.JupiterRead.getCatchPerms
            Return MyBase.Channel.getCatchPerms(request)
        End Function
        
        ''' <summary>
        ''' plantID in, catchPerm array out; getCatchPerm above returns one catchPerm by
        ''' permissionID.
        ''' </summary>
        Public Function getCatchPerms(ByVal plantID As Integer) As DBUtilities.JupiterRead12.catchPerm()
            Dim inValue As DBUtilities.JupiterRead12.getCatchPermsRequest = New DBUtilities.JupiterRead12.getCatchPermsRequest()
            inValue.plantID = plantID
            Dim retVal As DBUtilities.JupiterRead12.getCatchPermsResponse = CType(Me,DBUtilities.JupiterRead12.JupiterRead).getCatchPerms(inValue)
            Return retVal.[return]
        End Function
        
        ''' <summary>
        ''' Request-level getCompoundList overload.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function getCompoundList(ByVal request As DBUtilities.JupiterRead12.getCompoundListRequest) As DBUtilities.JupiterRead12.getCompoundListResponse Implements DBUtilities.JupiterRead12.JupiterRead.getCompoundList
            Return MyBase.Channel.getCompoundList(request)
        End Function
        
        ''' <summary>
        ''' Parameterless: empty request in, compoundList array out.
        ''' </summary>
        Public Function getCompoundList() As DBUtilities.JupiterRead12.compoundList()
            Dim inValue As DBUtilities.JupiterRead12.getCompoundListRequest = New DBUtilities.JupiterRead12.getCompoundListRequest()
            Dim retVal As DBUtilities.JupiterRead12.getCompoundListResponse = CType(Me,DBUtilities.JupiterRead12.JupiterRead).getCompoundList(inValue)
            Return retVal.[return]
        End Function
        
        ''' <summary>
        ''' Prefixed implementation of getDRWFirmRef.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function JupiterRead12_JupiterRead_getDRWFirmRef(ByVal request As DBUtilities.JupiterRead12.getDRWFirmRefRequest) As DBUtilities.JupiterRead12.getDRWFirmRefResponse Implements DBUtilities.JupiterRead12.JupiterRead.getDRWFirmRef
            Return MyBase.Channel.getDRWFirmRef(request)
        End Function
        
        ''' <summary>
        ''' plantID in, drwFirmRef array out; getDRWFirm takes a firmID and returns one drwFirm.
        ''' </summary>
        Public Function getDRWFirmRef(ByVal plantID As Integer) As DBUtilities.JupiterRead12.drwFirmRef()
            Dim inValue As DBUtilities.JupiterRead12.getDRWFirmRefRequest = New DBUtilities.JupiterRead12.getDRWFirmRefRequest()
            inValue.plantID = plantID
            Dim retVal As DBUtilities.JupiterRead12.getDRWFirmRefResponse = CType(Me,DBUtilities.JupiterRead12.JupiterRead).getDRWFirmRef(inValue)
            Return retVal.[return]
        End Function
        
        ''' <summary>
        ''' Prefixed implementation of getBoreCatchCond.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function JupiterRead12_JupiterRead_getBoreCatchCond(ByVal request As DBUtilities.JupiterRead12.getBoreCatchCondRequest) As DBUtilities.JupiterRead12.getBoreCatchCondResponse Implements DBUtilities.JupiterRead12.JupiterRead.getBoreCatchCond
            Return MyBase.Channel.getBoreCatchCond(request)
        End Function
        
        ''' <summary>
        ''' boreholeNo in, boreCatchCond array out.
        ''' </summary>
        Public Function getBoreCatchCond(ByVal boreholeNo As String) As DBUtilities.JupiterRead12.boreCatchCond()
            Dim inValue As DBUtilities.JupiterRead12.getBoreCatchCondRequest = New DBUtilities.JupiterRead12.getBoreCatchCondRequest()
            inValue.boreholeNo = boreholeNo
            Dim retVal As DBUtilities.JupiterRead12.getBoreCatchCondResponse = CType(Me,DBUtilities.JupiterRead12.JupiterRead).getBoreCatchCond(inValue)
            Return retVal.[return]
        End Function
        
        ''' <summary>
        ''' Request-level getMapSheet overload.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function getMapSheet(ByVal request As DBUtilities.JupiterRead12.getMapSheetRequest) As DBUtilities.JupiterRead12.getMapSheetResponse Implements DBUtilities.JupiterRead12.JupiterRead.getMapSheet
            Return MyBase.Channel.getMapSheet(request)
        End Function
        
        ''' <summary>
        ''' Parameterless: empty request in, mapSheet array out.
        ''' </summary>
        Public Function getMapSheet() As DBUtilities.JupiterRead12.mapSheet()
            Dim inValue As DBUtilities.JupiterRead12.getMapSheetRequest = New DBUtilities.JupiterRead12.getMapSheetRequest()
            Dim retVal As DBUtilities.JupiterRead12.getMapSheetResponse = CType(Me,DBUtilities.JupiterRead12.JupiterRead).getMapSheet(inValue)
            Return retVal.[return]
        End Function
        
        ''' <summary>
        ''' Prefixed implementation of getPumping.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function JupiterRead12_JupiterRead_getPumping(ByVal request As DBUtilities.JupiterRead12.getPumpingRequest) As DBUtilities.JupiterRead12.getPumpingResponse Implements DBUtilities.JupiterRead12.JupiterRead.getPumping
            Return MyBase.Channel.getPumping(request)
        End Function
        
        ''' <summary>
        ''' boreholeNo in, pumping array out; the two-argument getPumpingIntake also takes an
        ''' intakeNo and returns the same pumping type.
        ''' </summary>
        Public Function getPumping(ByVal boreholeNo As String) As DBUtilities.JupiterRead12.pumping()
            Dim inValue As DBUtilities.JupiterRead12.getPumpingRequest = New DBUtilities.JupiterRead12.getPumpingRequest()
            inValue.boreholeNo = boreholeNo
            Dim retVal As DBUtilities.JupiterRead12.getPumpingResponse = CType(Me,DBUtilities.JupiterRead12.JupiterRead).getPumping(inValue)
            Return retVal.[return]
        End Function
        
        ''' <summary>
        ''' Prefixed implementation of getJupFieDe.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function JupiterRead12_JupiterRead_getJupFieDe(ByVal request As DBUtilities.JupiterRead12.getJupFieDeRequest) As DBUtilities.JupiterRead12.getJupFieDeResponse Implements DBUtilities.JupiterRead12.JupiterRead.getJupFieDe
            Return MyBase.Channel.getJupFieDe(request)
        End Function
        
        ''' <summary>
        ''' Keyed by a tableName string, copied into the request unchanged; returns jupFieDe
        ''' records.
        ''' </summary>
        Public Function getJupFieDe(ByVal tableName As String) As DBUtilities.JupiterRead12.jupFieDe()
            Dim inValue As DBUtilities.JupiterRead12.getJupFieDeRequest = New DBUtilities.JupiterRead12.getJupFieDeRequest()
            inValue.tableName = tableName
            Dim retVal As DBUtilities.JupiterRead12.getJupFieDeResponse = CType(Me,DBUtilities.JupiterRead12.JupiterRead).getJupFieDe(inValue)
            Return retVal.[return]
        End Function
        
        ''' <summary>
        ''' Prefixed implementation of getClimstra.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function JupiterRead12_JupiterRead_getClimstra(ByVal request As DBUtilities.JupiterRead12.getClimstraRequest) As DBUtilities.JupiterRead12.getClimstraResponse Implements DBUtilities.JupiterRead12.JupiterRead.getClimstra
            Return MyBase.Channel.getClimstra(request)
        End Function
        
        ''' <summary>
        ''' boreholeNo in, climStra array out.
        ''' </summary>
        Public Function getClimstra(ByVal boreholeNo As String) As DBUtilities.JupiterRead12.climStra()
            Dim inValue As DBUtilities.JupiterRead12.getClimstraRequest = New DBUtilities.JupiterRead12.getClimstraRequest()
            inValue.boreholeNo = boreholeNo
            Dim retVal As DBUtilities.JupiterRead12.getClimstraResponse = CType(Me,DBUtilities.JupiterRead12.JupiterRead).getClimstra(inValue)
            Return retVal.[return]
        End Function
        
        ''' <summary>
        ''' Prefixed implementation of getLithsamp.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function JupiterRead12_JupiterRead_getLithsamp(ByVal request As DBUtilities.JupiterRead12.getLithsampRequest) As DBUtilities.JupiterRead12.getLithsampResponse Implements DBUtilities.JupiterRead12.JupiterRead.getLithsamp
            Return MyBase.Channel.getLithsamp(request)
        End Function
        
        ''' <summary>
        ''' boreholeNo in, lithSamp array out; this is a separate operation from getLithstra, which
        ''' returns lithstra.
        ''' </summary>
        Public Function getLithsamp(ByVal boreholeNo As String) As DBUtilities.JupiterRead12.lithSamp()
            Dim inValue As DBUtilities.JupiterRead12.getLithsampRequest = New DBUtilities.JupiterRead12.getLithsampRequest()
            inValue.boreholeNo = boreholeNo
            Dim retVal As DBUtilities.JupiterRead12.getLithsampResponse = CType(Me,DBUtilities.JupiterRead12.JupiterRead).getLithsamp(inValue)
            Return retVal.[return]
        End Function
        
        ''' <summary>
        ''' Prefixed implementation of getJupField.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function JupiterRead12_JupiterRead_getJupField(ByVal request As DBUtilities.JupiterRead12.getJupFieldRequest) As DBUtilities.JupiterRead12.getJupFieldResponse Implements DBUtilities.JupiterRead12.JupiterRead.getJupField
            Return MyBase.Channel.getJupField(request)
        End Function
        
        ''' <summary>
        ''' tableName in, jupField array out, using the same single-string request shape as
        ''' getJupFieDe.
        ''' </summary>
        Public Function getJupField(ByVal tableName As String) As DBUtilities.JupiterRead12.jupField()
            Dim inValue As DBUtilities.JupiterRead12.getJupFieldRequest = New DBUtilities.JupiterRead12.getJupFieldRequest()
            inValue.tableName = tableName
            Dim retVal As DBUtilities.JupiterRead12.getJupFieldResponse = CType(Me,DBUtilities.JupiterRead12.JupiterRead).getJupField(inValue)
            Return retVal.[return]
        End Function
        
        ''' <summary>
        ''' Request-level getJupHeaDe overload.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function getJupHeaDe(ByVal request As DBUtilities.JupiterRead12.getJupHeaDeRequest) As DBUtilities.JupiterRead12.getJupHeaDeResponse Implements DBUtilities.JupiterRead12.JupiterRead.getJupHeaDe
            Return MyBase.Channel.getJupHeaDe(request)
        End Function
        
        ''' <summary>
        ''' Parameterless: empty request in, jupHeaDe array out; this is a separate operation from
        ''' getJupHeadr above.
        ''' </summary>
        Public Function getJupHeaDe() As DBUtilities.JupiterRead12.jupHeaDe()
            Dim inValue As DBUtilities.JupiterRead12.getJupHeaDeRequest = New DBUtilities.JupiterRead12.getJupHeaDeRequest()
            Dim retVal As DBUtilities.JupiterRead12.getJupHeaDeResponse = CType(Me,DBUtilities.JupiterRead12.JupiterRead).getJupHeaDe(inValue)
            Return retVal.[return]
        End Function
        
        ''' <summary>
        ''' Prefixed implementation of getWatlevMp.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function JupiterRead12_JupiterRead_getWatlevMp(ByVal request As DBUtilities.JupiterRead12.getWatlevMpRequest) As DBUtilities.JupiterRead12.getWatlevMpResponse Implements DBUtilities.JupiterRead12.JupiterRead.getWatlevMp
            Return MyBase.Channel.getWatlevMp(request)
        End Function
        
        ''' <summary>
        ''' boreholeNo in, watlevMp array out; getWatlevMpIntake returns the same type for one
        ''' intake.
        ''' </summary>
        Public Function getWatlevMp(ByVal boreholeNo As String) As DBUtilities.JupiterRead12.watlevMp()
            Dim inValue As DBUtilities.JupiterRead12.getWatlevMpRequest = New DBUtilities.JupiterRead12.getWatlevMpRequest()
            inValue.boreholeNo = boreholeNo
            Dim retVal As DBUtilities.JupiterRead12.getWatlevMpResponse = CType(Me,DBUtilities.JupiterRead12.JupiterRead).getWatlevMp(inValue)
            Return retVal.[return]
        End Function
    End Class
End Namespace
