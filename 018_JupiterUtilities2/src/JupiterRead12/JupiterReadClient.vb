Option Strict On
Option Explicit On


Namespace JupiterRead12
    
    ''' <summary>
    ''' Client for the JupiterRead contract. Each operation appears twice. One form takes the
    ''' request wrapper, carries the Implements clause and forwards straight to the channel. The
    ''' other is a plain overload that builds the wrapper from loose arguments and unwraps the
    ''' result. Nothing here validates, catches, retries or caches, so every exception from the
    ''' channel reaches the caller unchanged. The client follows the ClientBase life cycle. If it
    ''' has not been opened, the first call opens it. Once a communication error has left it
    ''' Faulted, Close throws, so the instance must be aborted and replaced rather than reused.
    ''' DebuggerStepThrough makes the debugger step over these members when stepping into a call.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute()>  _
    Public Class JupiterReadClient
        Inherits System.ServiceModel.ClientBase(Of JupiterUtilities2.JupiterRead12.JupiterRead)
        Implements JupiterUtilities2.JupiterRead12.JupiterRead
        
        ''' <summary>
        ''' Reads the single client endpoint for the JupiterRead contract from configuration.
        ''' ClientBase throws InvalidOperationException if configuration has no endpoint for the
        ''' contract, or more than one, because it cannot choose.
        ''' </summary>
        Public Sub New()
            MyBase.New
        End Sub
        
        ''' <summary>
        ''' Picks the endpoint element whose name attribute matches exactly. Binding, behaviours and
        ''' address all come from that element.
        ''' </summary>
        Public Sub New(ByVal endpointConfigurationName As String)
            MyBase.New(endpointConfigurationName)
        End Sub
        
        ''' <summary>
        ''' Keeps the named endpoint's binding and behaviours but replaces its address. The string
        ''' must parse as an absolute URI, or building the EndpointAddress fails before any call is
        ''' made.
        ''' </summary>
        Public Sub New(ByVal endpointConfigurationName As String, ByVal remoteAddress As String)
            MyBase.New(endpointConfigurationName, remoteAddress)
        End Sub
        
        ''' <summary>
        ''' Same as the string form, except that an EndpointAddress can also carry identity and
        ''' headers, which a bare URI string cannot.
        ''' </summary>
        Public Sub New(ByVal endpointConfigurationName As String, ByVal remoteAddress As System.ServiceModel.EndpointAddress)
            MyBase.New(endpointConfigurationName, remoteAddress)
        End Sub
        
        ''' <summary>
        ''' Needs no configuration file. Binding and address both come from code, so timeouts and
        ''' message size quotas are only what the passed binding sets. For example, a default
        ''' BasicHttpBinding rejects any response larger than 65,536 bytes, and a large array result
        ''' or select result can exceed that.
        ''' </summary>
        Public Sub New(ByVal binding As System.ServiceModel.Channels.Binding, ByVal remoteAddress As System.ServiceModel.EndpointAddress)
            MyBase.New(binding, remoteAddress)
        End Sub
        
        ''' <summary>
        ''' Request-wrapper form. WCF matches it to the contract's getStoreDoc through the
        ''' Implements clause, not through its VB name, so it can be renamed freely as long as that
        ''' clause still names the same contract member. EditorBrowsable Advanced hides it from
        ''' IntelliSense in the default view, which leaves the plain overloads as the visible API.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function JupiterRead12_JupiterRead_getStoreDoc(ByVal request As JupiterUtilities2.JupiterRead12.getStoreDocRequest) As JupiterUtilities2.JupiterRead12.getStoreDocResponse Implements JupiterUtilities2.JupiterRead12.JupiterRead.getStoreDoc
            ' MyBase.Channel sends the wrapper over the configured binding. If the service returns
            ' a fault or the transport fails, the call throws here and no response object is
            ' produced.
            Return MyBase.Channel.getStoreDoc(request)
        End Function
        
        ''' <summary>
        ''' Integer keys such as fileID cannot be Nothing. A caller that has no ID and passes the
        ''' default sends 0, and the service receives it as a real key.
        ''' </summary>
        Public Function getStoreDoc(ByVal fileID As Integer) As JupiterUtilities2.JupiterRead12.storeDoc()
            Dim inValue As JupiterUtilities2.JupiterRead12.getStoreDocRequest = New JupiterUtilities2.JupiterRead12.getStoreDocRequest()
            inValue.fileID = fileID
            ' The call goes through the interface rather than by name. The method bound to the
            ' contract is the prefixed JupiterRead12_JupiterRead_getStoreDoc. The only member here
            ' named getStoreDoc takes an Integer, and with Option Strict On a request object
            ' cannot be passed to it. The same cast in every plain overload always reaches the
            ' method carrying the Implements clause, whatever its VB name.
            Dim retVal As JupiterUtilities2.JupiterRead12.getStoreDocResponse = CType(Me,JupiterUtilities2.JupiterRead12.JupiterRead).getStoreDoc(inValue)
            ' Return is a VB keyword, hence the brackets. The array is handed back exactly as
            ' deserialised, with no Nothing check. Callers should treat both Nothing and a
            ' zero-length array as no rows.
            Return retVal.[return]
        End Function
        
        ''' <summary>
        ''' Unlike the prefixed forms, this request form shares its name with the parameterless
        ''' overload. The two coexist because one takes a request and the other takes nothing.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function getLimitList(ByVal request As JupiterUtilities2.JupiterRead12.getLimitListRequest) As JupiterUtilities2.JupiterRead12.getLimitListResponse Implements JupiterUtilities2.JupiterRead12.JupiterRead.getLimitList
            Return MyBase.Channel.getLimitList(request)
        End Function
        
        ''' <summary>
        ''' Every call fetches the whole list again. Callers that read it repeatedly need to keep
        ''' the result themselves.
        ''' </summary>
        Public Function getLimitList() As JupiterUtilities2.JupiterRead12.limitList()
            Dim inValue As JupiterUtilities2.JupiterRead12.getLimitListRequest = New JupiterUtilities2.JupiterRead12.getLimitListRequest()
            ' The request wrapper has no fields to set, but it is still created and sent because
            ' the contract operation takes a message object.
            Dim retVal As JupiterUtilities2.JupiterRead12.getLimitListResponse = CType(Me,JupiterUtilities2.JupiterRead12.JupiterRead).getLimitList(inValue)
            Return retVal.[return]
        End Function
        
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function JupiterRead12_JupiterRead_getWRRExport(ByVal request As JupiterUtilities2.JupiterRead12.getWRRExportRequest) As JupiterUtilities2.JupiterRead12.getWRRExportResponse Implements JupiterUtilities2.JupiterRead12.JupiterRead.getWRRExport
            Return MyBase.Channel.getWRRExport(request)
        End Function
        
        ''' <summary>
        ''' Integer plantID. As with every Integer key here, 0 is sent as a real value.
        ''' </summary>
        Public Function getWRRExport(ByVal plantID As Integer) As JupiterUtilities2.JupiterRead12.wrrExport()
            Dim inValue As JupiterUtilities2.JupiterRead12.getWRRExportRequest = New JupiterUtilities2.JupiterRead12.getWRRExportRequest()
            inValue.plantID = plantID
            Dim retVal As JupiterUtilities2.JupiterRead12.getWRRExportResponse = CType(Me,JupiterUtilities2.JupiterRead12.JupiterRead).getWRRExport(inValue)
            Return retVal.[return]
        End Function
        
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function JupiterRead12_JupiterRead_getLithstra(ByVal request As JupiterUtilities2.JupiterRead12.getLithstraRequest) As JupiterUtilities2.JupiterRead12.getLithstraResponse Implements JupiterUtilities2.JupiterRead12.JupiterRead.getLithstra
            Return MyBase.Channel.getLithstra(request)
        End Function
        
        ''' <summary>
        ''' Borehole-keyed reads send boreholeNo exactly as passed. No trimming, padding or case
        ''' change happens in this class, so two spellings of the same borehole reach the service as
        ''' different values.
        ''' </summary>
        Public Function getLithstra(ByVal boreholeNo As String) As JupiterUtilities2.JupiterRead12.lithstra()
            Dim inValue As JupiterUtilities2.JupiterRead12.getLithstraRequest = New JupiterUtilities2.JupiterRead12.getLithstraRequest()
            inValue.boreholeNo = boreholeNo
            Dim retVal As JupiterUtilities2.JupiterRead12.getLithstraResponse = CType(Me,JupiterUtilities2.JupiterRead12.JupiterRead).getLithstra(inValue)
            Return retVal.[return]
        End Function
        
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function JupiterRead12_JupiterRead_getBoreDoc(ByVal request As JupiterUtilities2.JupiterRead12.getBoreDocRequest) As JupiterUtilities2.JupiterRead12.getBoreDocResponse Implements JupiterUtilities2.JupiterRead12.JupiterRead.getBoreDoc
            Return MyBase.Channel.getBoreDoc(request)
        End Function
        
        Public Function getBoreDoc(ByVal boreholeNo As String) As JupiterUtilities2.JupiterRead12.boreDoc()
            Dim inValue As JupiterUtilities2.JupiterRead12.getBoreDocRequest = New JupiterUtilities2.JupiterRead12.getBoreDocRequest()
            inValue.boreholeNo = boreholeNo
            Dim retVal As JupiterUtilities2.JupiterRead12.getBoreDocResponse = CType(Me,JupiterUtilities2.JupiterRead12.JupiterRead).getBoreDoc(inValue)
            Return retVal.[return]
        End Function
        
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function getJupHeadr(ByVal request As JupiterUtilities2.JupiterRead12.getJupHeadrRequest) As JupiterUtilities2.JupiterRead12.getJupHeadrResponse Implements JupiterUtilities2.JupiterRead12.JupiterRead.getJupHeadr
            Return MyBase.Channel.getJupHeadr(request)
        End Function
        
        ''' <summary>
        ''' Parameterless read of a complete table. The same rule applies as for getLimitList: there
        ''' is no caching, so each call is a round trip and returns whatever the service holds at
        ''' that moment.
        ''' </summary>
        Public Function getJupHeadr() As JupiterUtilities2.JupiterRead12.jupHeadr()
            Dim inValue As JupiterUtilities2.JupiterRead12.getJupHeadrRequest = New JupiterUtilities2.JupiterRead12.getJupHeadrRequest()
            Dim retVal As JupiterUtilities2.JupiterRead12.getJupHeadrResponse = CType(Me,JupiterUtilities2.JupiterRead12.JupiterRead).getJupHeadr(inValue)
            Return retVal.[return]
        End Function
        
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function getJupHiera(ByVal request As JupiterUtilities2.JupiterRead12.getJupHieraRequest) As JupiterUtilities2.JupiterRead12.getJupHieraResponse Implements JupiterUtilities2.JupiterRead12.JupiterRead.getJupHiera
            Return MyBase.Channel.getJupHiera(request)
        End Function
        
        Public Function getJupHiera() As JupiterUtilities2.JupiterRead12.jupHiera()
            Dim inValue As JupiterUtilities2.JupiterRead12.getJupHieraRequest = New JupiterUtilities2.JupiterRead12.getJupHieraRequest()
            Dim retVal As JupiterUtilities2.JupiterRead12.getJupHieraResponse = CType(Me,JupiterUtilities2.JupiterRead12.JupiterRead).getJupHiera(inValue)
            Return retVal.[return]
        End Function
        
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function JupiterRead12_JupiterRead_getPlantDoc(ByVal request As JupiterUtilities2.JupiterRead12.getPlantDocRequest) As JupiterUtilities2.JupiterRead12.getPlantDocResponse Implements JupiterUtilities2.JupiterRead12.JupiterRead.getPlantDoc
            Return MyBase.Channel.getPlantDoc(request)
        End Function
        
        ''' <summary>
        ''' Returns a plantDoc array for one plantID. The same key drives the other plant reads.
        ''' </summary>
        Public Function getPlantDoc(ByVal plantID As Integer) As JupiterUtilities2.JupiterRead12.plantDoc()
            Dim inValue As JupiterUtilities2.JupiterRead12.getPlantDocRequest = New JupiterUtilities2.JupiterRead12.getPlantDocRequest()
            inValue.plantID = plantID
            Dim retVal As JupiterUtilities2.JupiterRead12.getPlantDocResponse = CType(Me,JupiterUtilities2.JupiterRead12.JupiterRead).getPlantDoc(inValue)
            Return retVal.[return]
        End Function
        
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function getCodeType(ByVal request As JupiterUtilities2.JupiterRead12.getCodeTypeRequest) As JupiterUtilities2.JupiterRead12.getCodeTypeResponse Implements JupiterUtilities2.JupiterRead12.JupiterRead.getCodeType
            Return MyBase.Channel.getCodeType(request)
        End Function
        
        Public Function getCodeType() As JupiterUtilities2.JupiterRead12.codeType()
            Dim inValue As JupiterUtilities2.JupiterRead12.getCodeTypeRequest = New JupiterUtilities2.JupiterRead12.getCodeTypeRequest()
            Dim retVal As JupiterUtilities2.JupiterRead12.getCodeTypeResponse = CType(Me,JupiterUtilities2.JupiterRead12.JupiterRead).getCodeType(inValue)
            Return retVal.[return]
        End Function
        
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function JupiterRead12_JupiterRead_getOuttake(ByVal request As JupiterUtilities2.JupiterRead12.getOuttakeRequest) As JupiterUtilities2.JupiterRead12.getOuttakeResponse Implements JupiterUtilities2.JupiterRead12.JupiterRead.getOuttake
            Return MyBase.Channel.getOuttake(request)
        End Function
        
        Public Function getOuttake(ByVal boreholeNo As String) As JupiterUtilities2.JupiterRead12.outtake()
            Dim inValue As JupiterUtilities2.JupiterRead12.getOuttakeRequest = New JupiterUtilities2.JupiterRead12.getOuttakeRequest()
            inValue.boreholeNo = boreholeNo
            Dim retVal As JupiterUtilities2.JupiterRead12.getOuttakeResponse = CType(Me,JupiterUtilities2.JupiterRead12.JupiterRead).getOuttake(inValue)
            Return retVal.[return]
        End Function
        
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function JupiterRead12_JupiterRead_getCatchPerm(ByVal request As JupiterUtilities2.JupiterRead12.getCatchPermRequest) As JupiterUtilities2.JupiterRead12.getCatchPermResponse1 Implements JupiterUtilities2.JupiterRead12.JupiterRead.getCatchPerm
            Return MyBase.Channel.getCatchPerm(request)
        End Function
        
        ''' <summary>
        ''' Returns one catchPerm, not an array, so there is no Length to test. The response wrapper
        ''' is getCatchPermResponse1. getCatchPerms returns the same element type as an array, keyed
        ''' by plantID instead of permissionID.
        ''' </summary>
        Public Function getCatchPerm(ByVal permissionID As Integer) As JupiterUtilities2.JupiterRead12.catchPerm
            Dim inValue As JupiterUtilities2.JupiterRead12.getCatchPermRequest = New JupiterUtilities2.JupiterRead12.getCatchPermRequest()
            inValue.permissionID = permissionID
            Dim retVal As JupiterUtilities2.JupiterRead12.getCatchPermResponse1 = CType(Me,JupiterUtilities2.JupiterRead12.JupiterRead).getCatchPerm(inValue)
            Return retVal.[return]
        End Function
        
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function JupiterRead12_JupiterRead_getDRWFirm(ByVal request As JupiterUtilities2.JupiterRead12.getDRWFirmRequest) As JupiterUtilities2.JupiterRead12.getDRWFirmResponse1 Implements JupiterUtilities2.JupiterRead12.JupiterRead.getDRWFirm
            Return MyBase.Channel.getDRWFirm(request)
        End Function
        
        ''' <summary>
        ''' Single drwFirm keyed by firmID, with response wrapper getDRWFirmResponse1. getDRWFirmRef
        ''' is keyed by plantID and returns drwFirmRef elements instead.
        ''' </summary>
        Public Function getDRWFirm(ByVal firmID As Integer) As JupiterUtilities2.JupiterRead12.drwFirm
            Dim inValue As JupiterUtilities2.JupiterRead12.getDRWFirmRequest = New JupiterUtilities2.JupiterRead12.getDRWFirmRequest()
            inValue.firmID = firmID
            Dim retVal As JupiterUtilities2.JupiterRead12.getDRWFirmResponse1 = CType(Me,JupiterUtilities2.JupiterRead12.JupiterRead).getDRWFirm(inValue)
            Return retVal.[return]
        End Function
        
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function JupiterRead12_JupiterRead_getWRRSupply(ByVal request As JupiterUtilities2.JupiterRead12.getWRRSupplyRequest) As JupiterUtilities2.JupiterRead12.getWRRSupplyResponse Implements JupiterUtilities2.JupiterRead12.JupiterRead.getWRRSupply
            Return MyBase.Channel.getWRRSupply(request)
        End Function
        
        Public Function getWRRSupply(ByVal plantID As Integer) As JupiterUtilities2.JupiterRead12.wrrSupply()
            Dim inValue As JupiterUtilities2.JupiterRead12.getWRRSupplyRequest = New JupiterUtilities2.JupiterRead12.getWRRSupplyRequest()
            inValue.plantID = plantID
            Dim retVal As JupiterUtilities2.JupiterRead12.getWRRSupplyResponse = CType(Me,JupiterUtilities2.JupiterRead12.JupiterRead).getWRRSupply(inValue)
            Return retVal.[return]
        End Function
        
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function JupiterRead12_JupiterRead_getBiostra(ByVal request As JupiterUtilities2.JupiterRead12.getBiostraRequest) As JupiterUtilities2.JupiterRead12.getBiostraResponse Implements JupiterUtilities2.JupiterRead12.JupiterRead.getBiostra
            Return MyBase.Channel.getBiostra(request)
        End Function
        
        ''' <summary>
        ''' The result element type is bioStra, with a capital S, while the operation is getBiostra.
        ''' </summary>
        Public Function getBiostra(ByVal boreholeNo As String) As JupiterUtilities2.JupiterRead12.bioStra()
            Dim inValue As JupiterUtilities2.JupiterRead12.getBiostraRequest = New JupiterUtilities2.JupiterRead12.getBiostraRequest()
            inValue.boreholeNo = boreholeNo
            Dim retVal As JupiterUtilities2.JupiterRead12.getBiostraResponse = CType(Me,JupiterUtilities2.JupiterRead12.JupiterRead).getBiostra(inValue)
            Return retVal.[return]
        End Function
        
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function getRckSymCo(ByVal request As JupiterUtilities2.JupiterRead12.getRckSymCoRequest) As JupiterUtilities2.JupiterRead12.getRckSymCoResponse Implements JupiterUtilities2.JupiterRead12.JupiterRead.getRckSymCo
            Return MyBase.Channel.getRckSymCo(request)
        End Function
        
        Public Function getRckSymCo() As JupiterUtilities2.JupiterRead12.rckSymCo()
            Dim inValue As JupiterUtilities2.JupiterRead12.getRckSymCoRequest = New JupiterUtilities2.JupiterRead12.getRckSymCoRequest()
            Dim retVal As JupiterUtilities2.JupiterRead12.getRckSymCoResponse = CType(Me,JupiterUtilities2.JupiterRead12.JupiterRead).getRckSymCo(inValue)
            Return retVal.[return]
        End Function
        
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function JupiterRead12_JupiterRead_getWatlevel(ByVal request As JupiterUtilities2.JupiterRead12.getWatlevelRequest) As JupiterUtilities2.JupiterRead12.getWatlevelResponse Implements JupiterUtilities2.JupiterRead12.JupiterRead.getWatlevel
            Return MyBase.Channel.getWatlevel(request)
        End Function
        
        ''' <summary>
        ''' Borehole-keyed and returns every watlevel row for the borehole. getWatlevelIntake
        ''' narrows the same rows to one intake.
        ''' </summary>
        Public Function getWatlevel(ByVal boreholeNo As String) As JupiterUtilities2.JupiterRead12.watlevel()
            Dim inValue As JupiterUtilities2.JupiterRead12.getWatlevelRequest = New JupiterUtilities2.JupiterRead12.getWatlevelRequest()
            inValue.boreholeNo = boreholeNo
            Dim retVal As JupiterUtilities2.JupiterRead12.getWatlevelResponse = CType(Me,JupiterUtilities2.JupiterRead12.JupiterRead).getWatlevel(inValue)
            Return retVal.[return]
        End Function
        
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function getJupTabDe(ByVal request As JupiterUtilities2.JupiterRead12.getJupTabDeRequest) As JupiterUtilities2.JupiterRead12.getJupTabDeResponse Implements JupiterUtilities2.JupiterRead12.JupiterRead.getJupTabDe
            Return MyBase.Channel.getJupTabDe(request)
        End Function
        
        Public Function getJupTabDe() As JupiterUtilities2.JupiterRead12.jupTabDe()
            Dim inValue As JupiterUtilities2.JupiterRead12.getJupTabDeRequest = New JupiterUtilities2.JupiterRead12.getJupTabDeRequest()
            Dim retVal As JupiterUtilities2.JupiterRead12.getJupTabDeResponse = CType(Me,JupiterUtilities2.JupiterRead12.JupiterRead).getJupTabDe(inValue)
            Return retVal.[return]
        End Function
        
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function JupiterRead12_JupiterRead_getChrostra(ByVal request As JupiterUtilities2.JupiterRead12.getChrostraRequest) As JupiterUtilities2.JupiterRead12.getChrostraResponse Implements JupiterUtilities2.JupiterRead12.JupiterRead.getChrostra
            Return MyBase.Channel.getChrostra(request)
        End Function
        
        ''' <summary>
        ''' The result element type is chroStra, while the operation is getChrostra.
        ''' </summary>
        Public Function getChrostra(ByVal boreholeNo As String) As JupiterUtilities2.JupiterRead12.chroStra()
            Dim inValue As JupiterUtilities2.JupiterRead12.getChrostraRequest = New JupiterUtilities2.JupiterRead12.getChrostraRequest()
            inValue.boreholeNo = boreholeNo
            Dim retVal As JupiterUtilities2.JupiterRead12.getChrostraResponse = CType(Me,JupiterUtilities2.JupiterRead12.JupiterRead).getChrostra(inValue)
            Return retVal.[return]
        End Function
        
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function JupiterRead12_JupiterRead_getRenaBorh(ByVal request As JupiterUtilities2.JupiterRead12.getRenaBorhRequest) As JupiterUtilities2.JupiterRead12.getRenaBorhResponse Implements JupiterUtilities2.JupiterRead12.JupiterRead.getRenaBorh
            Return MyBase.Channel.getRenaBorh(request)
        End Function
        
        ''' <summary>
        ''' Returns renaBorh rows for the given boreholeNo as an array.
        ''' </summary>
        Public Function getRenaBorh(ByVal boreholeNo As String) As JupiterUtilities2.JupiterRead12.renaBorh()
            Dim inValue As JupiterUtilities2.JupiterRead12.getRenaBorhRequest = New JupiterUtilities2.JupiterRead12.getRenaBorhRequest()
            inValue.boreholeNo = boreholeNo
            Dim retVal As JupiterUtilities2.JupiterRead12.getRenaBorhResponse = CType(Me,JupiterUtilities2.JupiterRead12.JupiterRead).getRenaBorh(inValue)
            Return retVal.[return]
        End Function
        
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function JupiterRead12_JupiterRead_getBorhRema(ByVal request As JupiterUtilities2.JupiterRead12.getBorhRemaRequest) As JupiterUtilities2.JupiterRead12.getBorhRemaResponse Implements JupiterUtilities2.JupiterRead12.JupiterRead.getBorhRema
            Return MyBase.Channel.getBorhRema(request)
        End Function
        
        ''' <summary>
        ''' Borehole remarks come back as an array, so a borehole can have several.
        ''' </summary>
        Public Function getBorhRema(ByVal boreholeNo As String) As JupiterUtilities2.JupiterRead12.borhRema()
            Dim inValue As JupiterUtilities2.JupiterRead12.getBorhRemaRequest = New JupiterUtilities2.JupiterRead12.getBorhRemaRequest()
            inValue.boreholeNo = boreholeNo
            Dim retVal As JupiterUtilities2.JupiterRead12.getBorhRemaResponse = CType(Me,JupiterUtilities2.JupiterRead12.JupiterRead).getBorhRema(inValue)
            Return retVal.[return]
        End Function
        
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function JupiterRead12_JupiterRead_getSECSample(ByVal request As JupiterUtilities2.JupiterRead12.getSECSampleRequest) As JupiterUtilities2.JupiterRead12.getSECSampleResponse Implements JupiterUtilities2.JupiterRead12.JupiterRead.getSECSample
            Return MyBase.Channel.getSECSample(request)
        End Function
        
        ''' <summary>
        ''' Borehole-keyed. The sampleID values needed by getSECAnalysis and getSECSampleMix come
        ''' from these results.
        ''' </summary>
        Public Function getSECSample(ByVal boreholeNo As String) As JupiterUtilities2.JupiterRead12.secSample()
            Dim inValue As JupiterUtilities2.JupiterRead12.getSECSampleRequest = New JupiterUtilities2.JupiterRead12.getSECSampleRequest()
            inValue.boreholeNo = boreholeNo
            Dim retVal As JupiterUtilities2.JupiterRead12.getSECSampleResponse = CType(Me,JupiterUtilities2.JupiterRead12.JupiterRead).getSECSample(inValue)
            Return retVal.[return]
        End Function
        
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function JupiterRead12_JupiterRead_getDischarg(ByVal request As JupiterUtilities2.JupiterRead12.getDischargRequest) As JupiterUtilities2.JupiterRead12.getDischargResponse Implements JupiterUtilities2.JupiterRead12.JupiterRead.getDischarg
            Return MyBase.Channel.getDischarg(request)
        End Function
        
        Public Function getDischarg(ByVal boreholeNo As String) As JupiterUtilities2.JupiterRead12.discharg()
            Dim inValue As JupiterUtilities2.JupiterRead12.getDischargRequest = New JupiterUtilities2.JupiterRead12.getDischargRequest()
            inValue.boreholeNo = boreholeNo
            Dim retVal As JupiterUtilities2.JupiterRead12.getDischargResponse = CType(Me,JupiterUtilities2.JupiterRead12.JupiterRead).getDischarg(inValue)
            Return retVal.[return]
        End Function
        
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function getJupTable(ByVal request As JupiterUtilities2.JupiterRead12.getJupTableRequest) As JupiterUtilities2.JupiterRead12.getJupTableResponse Implements JupiterUtilities2.JupiterRead12.JupiterRead.getJupTable
            Return MyBase.Channel.getJupTable(request)
        End Function
        
        ''' <summary>
        ''' Parameterless read of jupTable rows. It is not filtered by table name, unlike
        ''' getJupField.
        ''' </summary>
        Public Function getJupTable() As JupiterUtilities2.JupiterRead12.jupTable()
            Dim inValue As JupiterUtilities2.JupiterRead12.getJupTableRequest = New JupiterUtilities2.JupiterRead12.getJupTableRequest()
            Dim retVal As JupiterUtilities2.JupiterRead12.getJupTableResponse = CType(Me,JupiterUtilities2.JupiterRead12.JupiterRead).getJupTable(inValue)
            Return retVal.[return]
        End Function
        
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function getRecovery(ByVal request As JupiterUtilities2.JupiterRead12.getRecoveryRequest) As JupiterUtilities2.JupiterRead12.getRecoveryResponse Implements JupiterUtilities2.JupiterRead12.JupiterRead.getRecovery
            Return MyBase.Channel.getRecovery(request)
        End Function
        
        ''' <summary>
        ''' Both boreholeNo and pumpingNo are always sent. pumpingNo is an Integer, so it can never
        ''' be left out, and passing 0 requests pumping number 0.
        ''' </summary>
        Public Function getRecovery(ByVal boreholeNo As String, ByVal pumpingNo As Integer) As JupiterUtilities2.JupiterRead12.recovery()
            Dim inValue As JupiterUtilities2.JupiterRead12.getRecoveryRequest = New JupiterUtilities2.JupiterRead12.getRecoveryRequest()
            inValue.boreholeNo = boreholeNo
            inValue.pumpingNo = pumpingNo
            Dim retVal As JupiterUtilities2.JupiterRead12.getRecoveryResponse = CType(Me,JupiterUtilities2.JupiterRead12.JupiterRead).getRecovery(inValue)
            Return retVal.[return]
        End Function
        
        ''' <summary>
        ''' Select is a VB keyword, so the contract member is written [select] wherever it is named.
        ''' Dropping the brackets does not compile.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function JupiterRead12_JupiterRead_select(ByVal request As JupiterUtilities2.JupiterRead12.selectRequest) As JupiterUtilities2.JupiterRead12.selectResponse1 Implements JupiterUtilities2.JupiterRead12.JupiterRead.[select]
            Return MyBase.Channel.[select](request)
        End Function
        
        ''' <summary>
        ''' Free query. The SQL text is sent exactly as given and is not inspected or altered on
        ''' this side, so what it does is decided entirely by the service. The result is one
        ''' selectResult, not an array, and the response wrapper type is selectResponse1.
        ''' </summary>
        Public Function [select](ByVal sql As String) As JupiterUtilities2.JupiterRead12.selectResult
            Dim inValue As JupiterUtilities2.JupiterRead12.selectRequest = New JupiterUtilities2.JupiterRead12.selectRequest()
            inValue.sql = sql
            Dim retVal As JupiterUtilities2.JupiterRead12.selectResponse1 = CType(Me,JupiterUtilities2.JupiterRead12.JupiterRead).[select](inValue)
            Return retVal.[return]
        End Function
        
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function JupiterRead12_JupiterRead_getDeposEnv(ByVal request As JupiterUtilities2.JupiterRead12.getDeposEnvRequest) As JupiterUtilities2.JupiterRead12.getDeposEnvResponse Implements JupiterUtilities2.JupiterRead12.JupiterRead.getDeposEnv
            Return MyBase.Channel.getDeposEnv(request)
        End Function
        
        Public Function getDeposEnv(ByVal boreholeNo As String) As JupiterUtilities2.JupiterRead12.deposEnv()
            Dim inValue As JupiterUtilities2.JupiterRead12.getDeposEnvRequest = New JupiterUtilities2.JupiterRead12.getDeposEnvRequest()
            inValue.boreholeNo = boreholeNo
            Dim retVal As JupiterUtilities2.JupiterRead12.getDeposEnvResponse = CType(Me,JupiterUtilities2.JupiterRead12.JupiterRead).getDeposEnv(inValue)
            Return retVal.[return]
        End Function
        
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function JupiterRead12_JupiterRead_getScreen(ByVal request As JupiterUtilities2.JupiterRead12.getScreenRequest) As JupiterUtilities2.JupiterRead12.getScreenResponse Implements JupiterUtilities2.JupiterRead12.JupiterRead.getScreen
            Return MyBase.Channel.getScreen(request)
        End Function
        
        Public Function getScreen(ByVal boreholeNo As String) As JupiterUtilities2.JupiterRead12.screen()
            Dim inValue As JupiterUtilities2.JupiterRead12.getScreenRequest = New JupiterUtilities2.JupiterRead12.getScreenRequest()
            inValue.boreholeNo = boreholeNo
            Dim retVal As JupiterUtilities2.JupiterRead12.getScreenResponse = CType(Me,JupiterUtilities2.JupiterRead12.JupiterRead).getScreen(inValue)
            Return retVal.[return]
        End Function
        
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function JupiterRead12_JupiterRead_getIntake(ByVal request As JupiterUtilities2.JupiterRead12.getIntakeRequest) As JupiterUtilities2.JupiterRead12.getIntakeResponse Implements JupiterUtilities2.JupiterRead12.JupiterRead.getIntake
            Return MyBase.Channel.getIntake(request)
        End Function
        
        Public Function getIntake(ByVal boreholeNo As String) As JupiterUtilities2.JupiterRead12.intake()
            Dim inValue As JupiterUtilities2.JupiterRead12.getIntakeRequest = New JupiterUtilities2.JupiterRead12.getIntakeRequest()
            inValue.boreholeNo = boreholeNo
            Dim retVal As JupiterUtilities2.JupiterRead12.getIntakeResponse = CType(Me,JupiterUtilities2.JupiterRead12.JupiterRead).getIntake(inValue)
            Return retVal.[return]
        End Function
        
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function JupiterRead12_JupiterRead_getBorhDiam(ByVal request As JupiterUtilities2.JupiterRead12.getBorhDiamRequest) As JupiterUtilities2.JupiterRead12.getBorhDiamResponse Implements JupiterUtilities2.JupiterRead12.JupiterRead.getBorhDiam
            Return MyBase.Channel.getBorhDiam(request)
        End Function
        
        Public Function getBorhDiam(ByVal boreholeNo As String) As JupiterUtilities2.JupiterRead12.borhDiam()
            Dim inValue As JupiterUtilities2.JupiterRead12.getBorhDiamRequest = New JupiterUtilities2.JupiterRead12.getBorhDiamRequest()
            inValue.boreholeNo = boreholeNo
            Dim retVal As JupiterUtilities2.JupiterRead12.getBorhDiamResponse = CType(Me,JupiterUtilities2.JupiterRead12.JupiterRead).getBorhDiam(inValue)
            Return retVal.[return]
        End Function
        
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function JupiterRead12_JupiterRead_getCasing(ByVal request As JupiterUtilities2.JupiterRead12.getCasingRequest) As JupiterUtilities2.JupiterRead12.getCasingResponse Implements JupiterUtilities2.JupiterRead12.JupiterRead.getCasing
            Return MyBase.Channel.getCasing(request)
        End Function
        
        Public Function getCasing(ByVal boreholeNo As String) As JupiterUtilities2.JupiterRead12.casing()
            Dim inValue As JupiterUtilities2.JupiterRead12.getCasingRequest = New JupiterUtilities2.JupiterRead12.getCasingRequest()
            inValue.boreholeNo = boreholeNo
            Dim retVal As JupiterUtilities2.JupiterRead12.getCasingResponse = CType(Me,JupiterUtilities2.JupiterRead12.JupiterRead).getCasing(inValue)
            Return retVal.[return]
        End Function
        
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function JupiterRead12_JupiterRead_getDrilMeth(ByVal request As JupiterUtilities2.JupiterRead12.getDrilMethRequest) As JupiterUtilities2.JupiterRead12.getDrilMethResponse Implements JupiterUtilities2.JupiterRead12.JupiterRead.getDrilMeth
            Return MyBase.Channel.getDrilMeth(request)
        End Function
        
        Public Function getDrilMeth(ByVal boreholeNo As String) As JupiterUtilities2.JupiterRead12.drilMeth()
            Dim inValue As JupiterUtilities2.JupiterRead12.getDrilMethRequest = New JupiterUtilities2.JupiterRead12.getDrilMethRequest()
            inValue.boreholeNo = boreholeNo
            Dim retVal As JupiterUtilities2.JupiterRead12.getDrilMethResponse = CType(Me,JupiterUtilities2.JupiterRead12.JupiterRead).getDrilMeth(inValue)
            Return retVal.[return]
        End Function
        
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function JupiterRead12_JupiterRead_getGravPack(ByVal request As JupiterUtilities2.JupiterRead12.getGravPackRequest) As JupiterUtilities2.JupiterRead12.getGravPackResponse Implements JupiterUtilities2.JupiterRead12.JupiterRead.getGravPack
            Return MyBase.Channel.getGravPack(request)
        End Function
        
        Public Function getGravPack(ByVal boreholeNo As String) As JupiterUtilities2.JupiterRead12.gravPack()
            Dim inValue As JupiterUtilities2.JupiterRead12.getGravPackRequest = New JupiterUtilities2.JupiterRead12.getGravPackRequest()
            inValue.boreholeNo = boreholeNo
            Dim retVal As JupiterUtilities2.JupiterRead12.getGravPackResponse = CType(Me,JupiterUtilities2.JupiterRead12.JupiterRead).getGravPack(inValue)
            Return retVal.[return]
        End Function
        
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function JupiterRead12_JupiterRead_getGrout(ByVal request As JupiterUtilities2.JupiterRead12.getGroutRequest) As JupiterUtilities2.JupiterRead12.getGroutResponse Implements JupiterUtilities2.JupiterRead12.JupiterRead.getGrout
            Return MyBase.Channel.getGrout(request)
        End Function
        
        Public Function getGrout(ByVal boreholeNo As String) As JupiterUtilities2.JupiterRead12.grout()
            Dim inValue As JupiterUtilities2.JupiterRead12.getGroutRequest = New JupiterUtilities2.JupiterRead12.getGroutRequest()
            inValue.boreholeNo = boreholeNo
            Dim retVal As JupiterUtilities2.JupiterRead12.getGroutResponse = CType(Me,JupiterUtilities2.JupiterRead12.JupiterRead).getGrout(inValue)
            Return retVal.[return]
        End Function
        
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function JupiterRead12_JupiterRead_getCode(ByVal request As JupiterUtilities2.JupiterRead12.getCodeRequest) As JupiterUtilities2.JupiterRead12.getCodeResponse Implements JupiterUtilities2.JupiterRead12.JupiterRead.getCode
            Return MyBase.Channel.getCode(request)
        End Function
        
        ''' <summary>
        ''' codeTypeNo is an Integer and is always sent. The parameterless getCodeType returns
        ''' codeType elements, not codes.
        ''' </summary>
        Public Function getCode(ByVal codeTypeNo As Integer) As JupiterUtilities2.JupiterRead12.code()
            Dim inValue As JupiterUtilities2.JupiterRead12.getCodeRequest = New JupiterUtilities2.JupiterRead12.getCodeRequest()
            inValue.codeTypeNo = codeTypeNo
            Dim retVal As JupiterUtilities2.JupiterRead12.getCodeResponse = CType(Me,JupiterUtilities2.JupiterRead12.JupiterRead).getCode(inValue)
            Return retVal.[return]
        End Function
        
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function getWatlevelIntake(ByVal request As JupiterUtilities2.JupiterRead12.getWatlevelIntakeRequest) As JupiterUtilities2.JupiterRead12.getWatlevelIntakeResponse Implements JupiterUtilities2.JupiterRead12.JupiterRead.getWatlevelIntake
            Return MyBase.Channel.getWatlevelIntake(request)
        End Function
        
        ''' <summary>
        ''' Returns the same watlevel element type as getWatlevel, narrowed to one intake. Code that
        ''' handles one result works on the other unchanged.
        ''' </summary>
        Public Function getWatlevelIntake(ByVal boreholeNo As String, ByVal IntakeNo As Integer) As JupiterUtilities2.JupiterRead12.watlevel()
            Dim inValue As JupiterUtilities2.JupiterRead12.getWatlevelIntakeRequest = New JupiterUtilities2.JupiterRead12.getWatlevelIntakeRequest()
            inValue.boreholeNo = boreholeNo
            ' The request member is IntakeNo with a capital I, whereas getPumpingIntake and
            ' getWatlevMpIntake use intakeNo. VB is case-insensitive, so either spelling compiles
            ' against the member.
            inValue.IntakeNo = IntakeNo
            Dim retVal As JupiterUtilities2.JupiterRead12.getWatlevelIntakeResponse = CType(Me,JupiterUtilities2.JupiterRead12.JupiterRead).getWatlevelIntake(inValue)
            Return retVal.[return]
        End Function
        
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function getPumpingIntake(ByVal request As JupiterUtilities2.JupiterRead12.getPumpingIntakeRequest) As JupiterUtilities2.JupiterRead12.getPumpingIntakeResponse Implements JupiterUtilities2.JupiterRead12.JupiterRead.getPumpingIntake
            Return MyBase.Channel.getPumpingIntake(request)
        End Function
        
        ''' <summary>
        ''' Returns the same pumping element type as getPumping, which takes only boreholeNo. Here
        ''' both boreholeNo and intakeNo are sent.
        ''' </summary>
        Public Function getPumpingIntake(ByVal boreholeNo As String, ByVal intakeNo As Integer) As JupiterUtilities2.JupiterRead12.pumping()
            Dim inValue As JupiterUtilities2.JupiterRead12.getPumpingIntakeRequest = New JupiterUtilities2.JupiterRead12.getPumpingIntakeRequest()
            inValue.boreholeNo = boreholeNo
            inValue.intakeNo = intakeNo
            Dim retVal As JupiterUtilities2.JupiterRead12.getPumpingIntakeResponse = CType(Me,JupiterUtilities2.JupiterRead12.JupiterRead).getPumpingIntake(inValue)
            Return retVal.[return]
        End Function
        
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function getMunicipality2007(ByVal request As JupiterUtilities2.JupiterRead12.getMunicipality2007Request) As JupiterUtilities2.JupiterRead12.getMunicipality2007Response Implements JupiterUtilities2.JupiterRead12.JupiterRead.getMunicipality2007
            Return MyBase.Channel.getMunicipality2007(request)
        End Function
        
        ''' <summary>
        ''' Parameterless. The whole municipality2007 list is fetched on every call.
        ''' </summary>
        Public Function getMunicipality2007() As JupiterUtilities2.JupiterRead12.municipality2007()
            Dim inValue As JupiterUtilities2.JupiterRead12.getMunicipality2007Request = New JupiterUtilities2.JupiterRead12.getMunicipality2007Request()
            Dim retVal As JupiterUtilities2.JupiterRead12.getMunicipality2007Response = CType(Me,JupiterUtilities2.JupiterRead12.JupiterRead).getMunicipality2007(inValue)
            Return retVal.[return]
        End Function
        
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function JupiterRead12_JupiterRead_getIntakeCatchment(ByVal request As JupiterUtilities2.JupiterRead12.getIntakeCatchmentRequest) As JupiterUtilities2.JupiterRead12.getIntakeCatchmentResponse Implements JupiterUtilities2.JupiterRead12.JupiterRead.getIntakeCatchment
            Return MyBase.Channel.getIntakeCatchment(request)
        End Function
        
        ''' <summary>
        ''' The key is named intakePlantID, and the request member uses the same name. Other plant
        ''' reads use plantID.
        ''' </summary>
        Public Function getIntakeCatchment(ByVal intakePlantID As Integer) As JupiterUtilities2.JupiterRead12.intakeCatchment()
            Dim inValue As JupiterUtilities2.JupiterRead12.getIntakeCatchmentRequest = New JupiterUtilities2.JupiterRead12.getIntakeCatchmentRequest()
            inValue.intakePlantID = intakePlantID
            Dim retVal As JupiterUtilities2.JupiterRead12.getIntakeCatchmentResponse = CType(Me,JupiterUtilities2.JupiterRead12.JupiterRead).getIntakeCatchment(inValue)
            Return retVal.[return]
        End Function
        
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function getWatlevMpIntake(ByVal request As JupiterUtilities2.JupiterRead12.getWatlevMpIntakeRequest) As JupiterUtilities2.JupiterRead12.getWatlevMpIntakeResponse Implements JupiterUtilities2.JupiterRead12.JupiterRead.getWatlevMpIntake
            Return MyBase.Channel.getWatlevMpIntake(request)
        End Function
        
        ''' <summary>
        ''' Same watlevMp element type as getWatlevMp, with intakeNo added to the request.
        ''' </summary>
        Public Function getWatlevMpIntake(ByVal boreholeNo As String, ByVal intakeNo As Integer) As JupiterUtilities2.JupiterRead12.watlevMp()
            Dim inValue As JupiterUtilities2.JupiterRead12.getWatlevMpIntakeRequest = New JupiterUtilities2.JupiterRead12.getWatlevMpIntakeRequest()
            inValue.boreholeNo = boreholeNo
            inValue.intakeNo = intakeNo
            Dim retVal As JupiterUtilities2.JupiterRead12.getWatlevMpIntakeResponse = CType(Me,JupiterUtilities2.JupiterRead12.JupiterRead).getWatlevMpIntake(inValue)
            Return retVal.[return]
        End Function
        
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function JupiterRead12_JupiterRead_getMeasuringStation(ByVal request As JupiterUtilities2.JupiterRead12.getMeasuringStationRequest) As JupiterUtilities2.JupiterRead12.getMeasuringStationResponse Implements JupiterUtilities2.JupiterRead12.JupiterRead.getMeasuringStation
            Return MyBase.Channel.getMeasuringStation(request)
        End Function
        
        ''' <summary>
        ''' Keyed by plantID and returns measuringStation as an array.
        ''' </summary>
        Public Function getMeasuringStation(ByVal plantID As Integer) As JupiterUtilities2.JupiterRead12.measuringStation()
            Dim inValue As JupiterUtilities2.JupiterRead12.getMeasuringStationRequest = New JupiterUtilities2.JupiterRead12.getMeasuringStationRequest()
            inValue.plantID = plantID
            Dim retVal As JupiterUtilities2.JupiterRead12.getMeasuringStationResponse = CType(Me,JupiterUtilities2.JupiterRead12.JupiterRead).getMeasuringStation(inValue)
            Return retVal.[return]
        End Function
        
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function JupiterRead12_JupiterRead_getFieldWatCond(ByVal request As JupiterUtilities2.JupiterRead12.getFieldWatCondRequest) As JupiterUtilities2.JupiterRead12.getFieldWatCondResponse Implements JupiterUtilities2.JupiterRead12.JupiterRead.getFieldWatCond
            Return MyBase.Channel.getFieldWatCond(request)
        End Function
        
        Public Function getFieldWatCond(ByVal boreholeNo As String) As JupiterUtilities2.JupiterRead12.fieldWatCond()
            Dim inValue As JupiterUtilities2.JupiterRead12.getFieldWatCondRequest = New JupiterUtilities2.JupiterRead12.getFieldWatCondRequest()
            inValue.boreholeNo = boreholeNo
            Dim retVal As JupiterUtilities2.JupiterRead12.getFieldWatCondResponse = CType(Me,JupiterUtilities2.JupiterRead12.JupiterRead).getFieldWatCond(inValue)
            Return retVal.[return]
        End Function
        
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function JupiterRead12_JupiterRead_getFieldWatSoilType(ByVal request As JupiterUtilities2.JupiterRead12.getFieldWatSoilTypeRequest) As JupiterUtilities2.JupiterRead12.getFieldWatSoilTypeResponse Implements JupiterUtilities2.JupiterRead12.JupiterRead.getFieldWatSoilType
            Return MyBase.Channel.getFieldWatSoilType(request)
        End Function
        
        Public Function getFieldWatSoilType(ByVal boreholeNo As String) As JupiterUtilities2.JupiterRead12.fieldWatSoilType()
            Dim inValue As JupiterUtilities2.JupiterRead12.getFieldWatSoilTypeRequest = New JupiterUtilities2.JupiterRead12.getFieldWatSoilTypeRequest()
            inValue.boreholeNo = boreholeNo
            Dim retVal As JupiterUtilities2.JupiterRead12.getFieldWatSoilTypeResponse = CType(Me,JupiterUtilities2.JupiterRead12.JupiterRead).getFieldWatSoilType(inValue)
            Return retVal.[return]
        End Function
        
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function JupiterRead12_JupiterRead_getWatLevRound(ByVal request As JupiterUtilities2.JupiterRead12.getWatLevRoundRequest) As JupiterUtilities2.JupiterRead12.getWatLevRoundResponse1 Implements JupiterUtilities2.JupiterRead12.JupiterRead.getWatLevRound
            Return MyBase.Channel.getWatLevRound(request)
        End Function
        
        ''' <summary>
        ''' Returns one watLevRound rather than an array. The request member is spelled
        ''' watLevelRoundNo, while the method name uses WatLev.
        ''' </summary>
        Public Function getWatLevRound(ByVal watLevelRoundNo As Integer) As JupiterUtilities2.JupiterRead12.watLevRound
            Dim inValue As JupiterUtilities2.JupiterRead12.getWatLevRoundRequest = New JupiterUtilities2.JupiterRead12.getWatLevRoundRequest()
            inValue.watLevelRoundNo = watLevelRoundNo
            Dim retVal As JupiterUtilities2.JupiterRead12.getWatLevRoundResponse1 = CType(Me,JupiterUtilities2.JupiterRead12.JupiterRead).getWatLevRound(inValue)
            Return retVal.[return]
        End Function
        
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function JupiterRead12_JupiterRead_getWRRCatchment(ByVal request As JupiterUtilities2.JupiterRead12.getWRRCatchmentRequest) As JupiterUtilities2.JupiterRead12.getWRRCatchmentResponse Implements JupiterUtilities2.JupiterRead12.JupiterRead.getWRRCatchment
            Return MyBase.Channel.getWRRCatchment(request)
        End Function
        
        Public Function getWRRCatchment(ByVal plantID As Integer) As JupiterUtilities2.JupiterRead12.wrrCatchment()
            Dim inValue As JupiterUtilities2.JupiterRead12.getWRRCatchmentRequest = New JupiterUtilities2.JupiterRead12.getWRRCatchmentRequest()
            inValue.plantID = plantID
            Dim retVal As JupiterUtilities2.JupiterRead12.getWRRCatchmentResponse = CType(Me,JupiterUtilities2.JupiterRead12.JupiterRead).getWRRCatchment(inValue)
            Return retVal.[return]
        End Function
        
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function JupiterRead12_JupiterRead_getWRRFeeBill(ByVal request As JupiterUtilities2.JupiterRead12.getWRRFeeBillRequest) As JupiterUtilities2.JupiterRead12.getWRRFeeBillResponse Implements JupiterUtilities2.JupiterRead12.JupiterRead.getWRRFeeBill
            Return MyBase.Channel.getWRRFeeBill(request)
        End Function
        
        ''' <summary>
        ''' Keyed by plantID and returns wrrFeeBill elements as an array, so several entries can
        ''' come back for one plant.
        ''' </summary>
        Public Function getWRRFeeBill(ByVal plantID As Integer) As JupiterUtilities2.JupiterRead12.wrrFeeBill()
            Dim inValue As JupiterUtilities2.JupiterRead12.getWRRFeeBillRequest = New JupiterUtilities2.JupiterRead12.getWRRFeeBillRequest()
            inValue.plantID = plantID
            Dim retVal As JupiterUtilities2.JupiterRead12.getWRRFeeBillResponse = CType(Me,JupiterUtilities2.JupiterRead12.JupiterRead).getWRRFeeBill(inValue)
            Return retVal.[return]
        End Function
        
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function JupiterRead12_JupiterRead_getWRRWatCourDrain(ByVal request As JupiterUtilities2.JupiterRead12.getWRRWatCourDrainRequest) As JupiterUtilities2.JupiterRead12.getWRRWatCourDrainResponse Implements JupiterUtilities2.JupiterRead12.JupiterRead.getWRRWatCourDrain
            Return MyBase.Channel.getWRRWatCourDrain(request)
        End Function
        
        ''' <summary>
        ''' Keyed by drainageAreaID, unlike the other WRR reads, which all take plantID.
        ''' </summary>
        Public Function getWRRWatCourDrain(ByVal drainageAreaID As Integer) As JupiterUtilities2.JupiterRead12.wrrWatCourDrain()
            Dim inValue As JupiterUtilities2.JupiterRead12.getWRRWatCourDrainRequest = New JupiterUtilities2.JupiterRead12.getWRRWatCourDrainRequest()
            inValue.drainageAreaID = drainageAreaID
            Dim retVal As JupiterUtilities2.JupiterRead12.getWRRWatCourDrainResponse = CType(Me,JupiterUtilities2.JupiterRead12.JupiterRead).getWRRWatCourDrain(inValue)
            Return retVal.[return]
        End Function
        
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function JupiterRead12_JupiterRead_getWRRWatCourInflu(ByVal request As JupiterUtilities2.JupiterRead12.getWRRWatCourInfluRequest) As JupiterUtilities2.JupiterRead12.getWRRWatCourInfluResponse Implements JupiterUtilities2.JupiterRead12.JupiterRead.getWRRWatCourInflu
            Return MyBase.Channel.getWRRWatCourInflu(request)
        End Function
        
        Public Function getWRRWatCourInflu(ByVal plantID As Integer) As JupiterUtilities2.JupiterRead12.wrrWatCourInflu()
            Dim inValue As JupiterUtilities2.JupiterRead12.getWRRWatCourInfluRequest = New JupiterUtilities2.JupiterRead12.getWRRWatCourInfluRequest()
            inValue.plantID = plantID
            Dim retVal As JupiterUtilities2.JupiterRead12.getWRRWatCourInfluResponse = CType(Me,JupiterUtilities2.JupiterRead12.JupiterRead).getWRRWatCourInflu(inValue)
            Return retVal.[return]
        End Function
        
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function JupiterRead12_JupiterRead_getSingleBorehole(ByVal request As JupiterUtilities2.JupiterRead12.getSingleBoreholeRequest) As JupiterUtilities2.JupiterRead12.getSingleBoreholeResponse1 Implements JupiterUtilities2.JupiterRead12.JupiterRead.getSingleBorehole
            Return MyBase.Channel.getSingleBorehole(request)
        End Function
        
        ''' <summary>
        ''' Returns one borehole, with wrapper getSingleBoreholeResponse1. Most other boreholeNo
        ''' reads here return arrays.
        ''' </summary>
        Public Function getSingleBorehole(ByVal boreholeNo As String) As JupiterUtilities2.JupiterRead12.borehole
            Dim inValue As JupiterUtilities2.JupiterRead12.getSingleBoreholeRequest = New JupiterUtilities2.JupiterRead12.getSingleBoreholeRequest()
            inValue.boreholeNo = boreholeNo
            Dim retVal As JupiterUtilities2.JupiterRead12.getSingleBoreholeResponse1 = CType(Me,JupiterUtilities2.JupiterRead12.JupiterRead).getSingleBorehole(inValue)
            Return retVal.[return]
        End Function
        
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function JupiterRead12_JupiterRead_getSECAnalysis(ByVal request As JupiterUtilities2.JupiterRead12.getSECAnalysisRequest) As JupiterUtilities2.JupiterRead12.getSECAnalysisResponse Implements JupiterUtilities2.JupiterRead12.JupiterRead.getSECAnalysis
            Return MyBase.Channel.getSECAnalysis(request)
        End Function
        
        ''' <summary>
        ''' Keyed by sampleID, not boreholeNo. The sample reads return a separate element type,
        ''' secSample.
        ''' </summary>
        Public Function getSECAnalysis(ByVal sampleID As Integer) As JupiterUtilities2.JupiterRead12.secAnalysis()
            Dim inValue As JupiterUtilities2.JupiterRead12.getSECAnalysisRequest = New JupiterUtilities2.JupiterRead12.getSECAnalysisRequest()
            inValue.sampleID = sampleID
            Dim retVal As JupiterUtilities2.JupiterRead12.getSECAnalysisResponse = CType(Me,JupiterUtilities2.JupiterRead12.JupiterRead).getSECAnalysis(inValue)
            Return retVal.[return]
        End Function
        
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function JupiterRead12_JupiterRead_getSECSampleMix(ByVal request As JupiterUtilities2.JupiterRead12.getSECSampleMixRequest) As JupiterUtilities2.JupiterRead12.getSECSampleMixResponse Implements JupiterUtilities2.JupiterRead12.JupiterRead.getSECSampleMix
            Return MyBase.Channel.getSECSampleMix(request)
        End Function
        
        ''' <summary>
        ''' Keyed by sourceSampleID, which is a different member name from the sampleID used by
        ''' getSECAnalysis.
        ''' </summary>
        Public Function getSECSampleMix(ByVal sourceSampleID As Integer) As JupiterUtilities2.JupiterRead12.secSampleMix()
            Dim inValue As JupiterUtilities2.JupiterRead12.getSECSampleMixRequest = New JupiterUtilities2.JupiterRead12.getSECSampleMixRequest()
            inValue.sourceSampleID = sourceSampleID
            Dim retVal As JupiterUtilities2.JupiterRead12.getSECSampleMixResponse = CType(Me,JupiterUtilities2.JupiterRead12.JupiterRead).getSECSampleMix(inValue)
            Return retVal.[return]
        End Function
        
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function getSupplAnalyseParam(ByVal request As JupiterUtilities2.JupiterRead12.getSupplAnalyseParamRequest) As JupiterUtilities2.JupiterRead12.getSupplAnalyseParamResponse Implements JupiterUtilities2.JupiterRead12.JupiterRead.getSupplAnalyseParam
            Return MyBase.Channel.getSupplAnalyseParam(request)
        End Function
        
        ''' <summary>
        ''' Sends two keys together, boreholeNo and permissionID. permissionID is an Integer, so it
        ''' is always present, even as 0.
        ''' </summary>
        Public Function getSupplAnalyseParam(ByVal boreholeNo As String, ByVal permissionID As Integer) As JupiterUtilities2.JupiterRead12.supplAnalyseParam()
            Dim inValue As JupiterUtilities2.JupiterRead12.getSupplAnalyseParamRequest = New JupiterUtilities2.JupiterRead12.getSupplAnalyseParamRequest()
            inValue.boreholeNo = boreholeNo
            inValue.permissionID = permissionID
            Dim retVal As JupiterUtilities2.JupiterRead12.getSupplAnalyseParamResponse = CType(Me,JupiterUtilities2.JupiterRead12.JupiterRead).getSupplAnalyseParam(inValue)
            Return retVal.[return]
        End Function
        
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function JupiterRead12_JupiterRead_getTreatmentPlant(ByVal request As JupiterUtilities2.JupiterRead12.getTreatmentPlantRequest) As JupiterUtilities2.JupiterRead12.getTreatmentPlantResponse Implements JupiterUtilities2.JupiterRead12.JupiterRead.getTreatmentPlant
            Return MyBase.Channel.getTreatmentPlant(request)
        End Function
        
        ''' <summary>
        ''' Keyed by plantID and returns treatmentPlant as an array.
        ''' </summary>
        Public Function getTreatmentPlant(ByVal plantID As Integer) As JupiterUtilities2.JupiterRead12.treatmentPlant()
            Dim inValue As JupiterUtilities2.JupiterRead12.getTreatmentPlantRequest = New JupiterUtilities2.JupiterRead12.getTreatmentPlantRequest()
            inValue.plantID = plantID
            Dim retVal As JupiterUtilities2.JupiterRead12.getTreatmentPlantResponse = CType(Me,JupiterUtilities2.JupiterRead12.JupiterRead).getTreatmentPlant(inValue)
            Return retVal.[return]
        End Function
        
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function JupiterRead12_JupiterRead_getAbandGrout(ByVal request As JupiterUtilities2.JupiterRead12.getAbandGroutRequest) As JupiterUtilities2.JupiterRead12.getAbandGroutResponse Implements JupiterUtilities2.JupiterRead12.JupiterRead.getAbandGrout
            Return MyBase.Channel.getAbandGrout(request)
        End Function
        
        ''' <summary>
        ''' Borehole-keyed and returns abandGrout as an array. getAbandParam takes the same key.
        ''' </summary>
        Public Function getAbandGrout(ByVal boreholeNo As String) As JupiterUtilities2.JupiterRead12.abandGrout()
            Dim inValue As JupiterUtilities2.JupiterRead12.getAbandGroutRequest = New JupiterUtilities2.JupiterRead12.getAbandGroutRequest()
            inValue.boreholeNo = boreholeNo
            Dim retVal As JupiterUtilities2.JupiterRead12.getAbandGroutResponse = CType(Me,JupiterUtilities2.JupiterRead12.JupiterRead).getAbandGrout(inValue)
            Return retVal.[return]
        End Function
        
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function JupiterRead12_JupiterRead_getAbandParam(ByVal request As JupiterUtilities2.JupiterRead12.getAbandParamRequest) As JupiterUtilities2.JupiterRead12.getAbandParamResponse Implements JupiterUtilities2.JupiterRead12.JupiterRead.getAbandParam
            Return MyBase.Channel.getAbandParam(request)
        End Function
        
        ''' <summary>
        ''' Same boreholeNo key as getAbandGrout, but it returns abandParam elements.
        ''' </summary>
        Public Function getAbandParam(ByVal boreholeNo As String) As JupiterUtilities2.JupiterRead12.abandParam()
            Dim inValue As JupiterUtilities2.JupiterRead12.getAbandParamRequest = New JupiterUtilities2.JupiterRead12.getAbandParamRequest()
            inValue.boreholeNo = boreholeNo
            Dim retVal As JupiterUtilities2.JupiterRead12.getAbandParamResponse = CType(Me,JupiterUtilities2.JupiterRead12.JupiterRead).getAbandParam(inValue)
            Return retVal.[return]
        End Function
        
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function JupiterRead12_JupiterRead_getAdministratorCou(ByVal request As JupiterUtilities2.JupiterRead12.getAdministratorCouRequest) As JupiterUtilities2.JupiterRead12.getAdministratorCouResponse Implements JupiterUtilities2.JupiterRead12.JupiterRead.getAdministratorCou
            Return MyBase.Channel.getAdministratorCou(request)
        End Function
        
        ''' <summary>
        ''' Keyed by countyNo. getAdministratorMun returns the same administrator element type keyed
        ''' by municipalityNo.
        ''' </summary>
        Public Function getAdministratorCou(ByVal countyNo As Integer) As JupiterUtilities2.JupiterRead12.administrator()
            Dim inValue As JupiterUtilities2.JupiterRead12.getAdministratorCouRequest = New JupiterUtilities2.JupiterRead12.getAdministratorCouRequest()
            inValue.countyNo = countyNo
            Dim retVal As JupiterUtilities2.JupiterRead12.getAdministratorCouResponse = CType(Me,JupiterUtilities2.JupiterRead12.JupiterRead).getAdministratorCou(inValue)
            Return retVal.[return]
        End Function
        
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function JupiterRead12_JupiterRead_getAdministratorMun(ByVal request As JupiterUtilities2.JupiterRead12.getAdministratorMunRequest) As JupiterUtilities2.JupiterRead12.getAdministratorMunResponse Implements JupiterUtilities2.JupiterRead12.JupiterRead.getAdministratorMun
            Return MyBase.Channel.getAdministratorMun(request)
        End Function
        
        ''' <summary>
        ''' Same administrator array type as getAdministratorCou. Only the key sent differs.
        ''' </summary>
        Public Function getAdministratorMun(ByVal municipalityNo As Integer) As JupiterUtilities2.JupiterRead12.administrator()
            Dim inValue As JupiterUtilities2.JupiterRead12.getAdministratorMunRequest = New JupiterUtilities2.JupiterRead12.getAdministratorMunRequest()
            inValue.municipalityNo = municipalityNo
            Dim retVal As JupiterUtilities2.JupiterRead12.getAdministratorMunResponse = CType(Me,JupiterUtilities2.JupiterRead12.JupiterRead).getAdministratorMun(inValue)
            Return retVal.[return]
        End Function
        
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function JupiterRead12_JupiterRead_getGRWChemSamples(ByVal request As JupiterUtilities2.JupiterRead12.getGRWChemSamplesRequest) As JupiterUtilities2.JupiterRead12.getGRWChemSamplesResponse Implements JupiterUtilities2.JupiterRead12.JupiterRead.getGRWChemSamples
            Return MyBase.Channel.getGRWChemSamples(request)
        End Function
        
        ''' <summary>
        ''' Returns grwChemSample elements, singular, even though the operation name is plural.
        ''' </summary>
        Public Function getGRWChemSamples(ByVal boreholeNo As String) As JupiterUtilities2.JupiterRead12.grwChemSample()
            Dim inValue As JupiterUtilities2.JupiterRead12.getGRWChemSamplesRequest = New JupiterUtilities2.JupiterRead12.getGRWChemSamplesRequest()
            inValue.boreholeNo = boreholeNo
            Dim retVal As JupiterUtilities2.JupiterRead12.getGRWChemSamplesResponse = CType(Me,JupiterUtilities2.JupiterRead12.JupiterRead).getGRWChemSamples(inValue)
            Return retVal.[return]
        End Function
        
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function JupiterRead12_JupiterRead_getGRWChemAnalysis(ByVal request As JupiterUtilities2.JupiterRead12.getGRWChemAnalysisRequest) As JupiterUtilities2.JupiterRead12.getGRWChemAnalysisResponse Implements JupiterUtilities2.JupiterRead12.JupiterRead.getGRWChemAnalysis
            Return MyBase.Channel.getGRWChemAnalysis(request)
        End Function
        
        ''' <summary>
        ''' Keyed by sampleID, like getGRWSampleRemark. Both return arrays.
        ''' </summary>
        Public Function getGRWChemAnalysis(ByVal sampleID As Integer) As JupiterUtilities2.JupiterRead12.grwChemAnalysis()
            Dim inValue As JupiterUtilities2.JupiterRead12.getGRWChemAnalysisRequest = New JupiterUtilities2.JupiterRead12.getGRWChemAnalysisRequest()
            inValue.sampleID = sampleID
            Dim retVal As JupiterUtilities2.JupiterRead12.getGRWChemAnalysisResponse = CType(Me,JupiterUtilities2.JupiterRead12.JupiterRead).getGRWChemAnalysis(inValue)
            Return retVal.[return]
        End Function
        
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function JupiterRead12_JupiterRead_getGRWSampleRemark(ByVal request As JupiterUtilities2.JupiterRead12.getGRWSampleRemarkRequest) As JupiterUtilities2.JupiterRead12.getGRWSampleRemarkResponse Implements JupiterUtilities2.JupiterRead12.JupiterRead.getGRWSampleRemark
            Return MyBase.Channel.getGRWSampleRemark(request)
        End Function
        
        Public Function getGRWSampleRemark(ByVal sampleID As Integer) As JupiterUtilities2.JupiterRead12.grwSampleRemark()
            Dim inValue As JupiterUtilities2.JupiterRead12.getGRWSampleRemarkRequest = New JupiterUtilities2.JupiterRead12.getGRWSampleRemarkRequest()
            inValue.sampleID = sampleID
            Dim retVal As JupiterUtilities2.JupiterRead12.getGRWSampleRemarkResponse = CType(Me,JupiterUtilities2.JupiterRead12.JupiterRead).getGRWSampleRemark(inValue)
            Return retVal.[return]
        End Function
        
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function JupiterRead12_JupiterRead_getSingleDRWPlant(ByVal request As JupiterUtilities2.JupiterRead12.getSingleDRWPlantRequest) As JupiterUtilities2.JupiterRead12.getSingleDRWPlantResponse1 Implements JupiterUtilities2.JupiterRead12.JupiterRead.getSingleDRWPlant
            Return MyBase.Channel.getSingleDRWPlant(request)
        End Function
        
        ''' <summary>
        ''' Returns a single drwPlant, with wrapper getSingleDRWPlantResponse1. The other plantID
        ''' reads return arrays.
        ''' </summary>
        Public Function getSingleDRWPlant(ByVal plantID As Integer) As JupiterUtilities2.JupiterRead12.drwPlant
            Dim inValue As JupiterUtilities2.JupiterRead12.getSingleDRWPlantRequest = New JupiterUtilities2.JupiterRead12.getSingleDRWPlantRequest()
            inValue.plantID = plantID
            Dim retVal As JupiterUtilities2.JupiterRead12.getSingleDRWPlantResponse1 = CType(Me,JupiterUtilities2.JupiterRead12.JupiterRead).getSingleDRWPlant(inValue)
            Return retVal.[return]
        End Function
        
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function JupiterRead12_JupiterRead_getDRWPlantCompanyType(ByVal request As JupiterUtilities2.JupiterRead12.getDRWPlantCompanyTypeRequest) As JupiterUtilities2.JupiterRead12.getDRWPlantCompanyTypeResponse Implements JupiterUtilities2.JupiterRead12.JupiterRead.getDRWPlantCompanyType
            Return MyBase.Channel.getDRWPlantCompanyType(request)
        End Function
        
        ''' <summary>
        ''' Keyed by plantID and returns an array, so a single plant can yield several
        ''' drwPlantCompanyType rows.
        ''' </summary>
        Public Function getDRWPlantCompanyType(ByVal plantID As Integer) As JupiterUtilities2.JupiterRead12.drwPlantCompanyType()
            Dim inValue As JupiterUtilities2.JupiterRead12.getDRWPlantCompanyTypeRequest = New JupiterUtilities2.JupiterRead12.getDRWPlantCompanyTypeRequest()
            inValue.plantID = plantID
            Dim retVal As JupiterUtilities2.JupiterRead12.getDRWPlantCompanyTypeResponse = CType(Me,JupiterUtilities2.JupiterRead12.JupiterRead).getDRWPlantCompanyType(inValue)
            Return retVal.[return]
        End Function
        
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function JupiterRead12_JupiterRead_getDRWChemSample(ByVal request As JupiterUtilities2.JupiterRead12.getDRWChemSampleRequest) As JupiterUtilities2.JupiterRead12.getDRWChemSampleResponse Implements JupiterUtilities2.JupiterRead12.JupiterRead.getDRWChemSample
            Return MyBase.Channel.getDRWChemSample(request)
        End Function
        
        ''' <summary>
        ''' Keyed by plantID. The matching analysis and remark reads take sampleID instead.
        ''' </summary>
        Public Function getDRWChemSample(ByVal plantID As Integer) As JupiterUtilities2.JupiterRead12.drwChemSample()
            Dim inValue As JupiterUtilities2.JupiterRead12.getDRWChemSampleRequest = New JupiterUtilities2.JupiterRead12.getDRWChemSampleRequest()
            inValue.plantID = plantID
            Dim retVal As JupiterUtilities2.JupiterRead12.getDRWChemSampleResponse = CType(Me,JupiterUtilities2.JupiterRead12.JupiterRead).getDRWChemSample(inValue)
            Return retVal.[return]
        End Function
        
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function JupiterRead12_JupiterRead_getDRWChemAnalysis(ByVal request As JupiterUtilities2.JupiterRead12.getDRWChemAnalysisRequest) As JupiterUtilities2.JupiterRead12.getDRWChemAnalysisResponse Implements JupiterUtilities2.JupiterRead12.JupiterRead.getDRWChemAnalysis
            Return MyBase.Channel.getDRWChemAnalysis(request)
        End Function
        
        ''' <summary>
        ''' Same sampleID key shape as getGRWChemAnalysis, but it returns drwChemAnalysis elements.
        ''' </summary>
        Public Function getDRWChemAnalysis(ByVal sampleID As Integer) As JupiterUtilities2.JupiterRead12.drwChemAnalysis()
            Dim inValue As JupiterUtilities2.JupiterRead12.getDRWChemAnalysisRequest = New JupiterUtilities2.JupiterRead12.getDRWChemAnalysisRequest()
            inValue.sampleID = sampleID
            Dim retVal As JupiterUtilities2.JupiterRead12.getDRWChemAnalysisResponse = CType(Me,JupiterUtilities2.JupiterRead12.JupiterRead).getDRWChemAnalysis(inValue)
            Return retVal.[return]
        End Function
        
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function JupiterRead12_JupiterRead_getDRWPlantIntakePlant(ByVal request As JupiterUtilities2.JupiterRead12.getDRWPlantIntakePlantRequest) As JupiterUtilities2.JupiterRead12.getDRWPlantIntakePlantResponse Implements JupiterUtilities2.JupiterRead12.JupiterRead.getDRWPlantIntakePlant
            Return MyBase.Channel.getDRWPlantIntakePlant(request)
        End Function
        
        ''' <summary>
        ''' Keyed by plantID. getDRWPlantIntakeBor returns the same drwPlantIntake element type
        ''' keyed by boreholeNo, so the two can be merged without any conversion.
        ''' </summary>
        Public Function getDRWPlantIntakePlant(ByVal plantID As Integer) As JupiterUtilities2.JupiterRead12.drwPlantIntake()
            Dim inValue As JupiterUtilities2.JupiterRead12.getDRWPlantIntakePlantRequest = New JupiterUtilities2.JupiterRead12.getDRWPlantIntakePlantRequest()
            inValue.plantID = plantID
            Dim retVal As JupiterUtilities2.JupiterRead12.getDRWPlantIntakePlantResponse = CType(Me,JupiterUtilities2.JupiterRead12.JupiterRead).getDRWPlantIntakePlant(inValue)
            Return retVal.[return]
        End Function
        
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function JupiterRead12_JupiterRead_getDRWPlantIntakeBor(ByVal request As JupiterUtilities2.JupiterRead12.getDRWPlantIntakeBorRequest) As JupiterUtilities2.JupiterRead12.getDRWPlantIntakeBorResponse Implements JupiterUtilities2.JupiterRead12.JupiterRead.getDRWPlantIntakeBor
            Return MyBase.Channel.getDRWPlantIntakeBor(request)
        End Function
        
        ''' <summary>
        ''' Same drwPlantIntake result as getDRWPlantIntakePlant, looked up from the borehole side
        ''' instead of the plant side.
        ''' </summary>
        Public Function getDRWPlantIntakeBor(ByVal boreholeNo As String) As JupiterUtilities2.JupiterRead12.drwPlantIntake()
            Dim inValue As JupiterUtilities2.JupiterRead12.getDRWPlantIntakeBorRequest = New JupiterUtilities2.JupiterRead12.getDRWPlantIntakeBorRequest()
            inValue.boreholeNo = boreholeNo
            Dim retVal As JupiterUtilities2.JupiterRead12.getDRWPlantIntakeBorResponse = CType(Me,JupiterUtilities2.JupiterRead12.JupiterRead).getDRWPlantIntakeBor(inValue)
            Return retVal.[return]
        End Function
        
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function JupiterRead12_JupiterRead_getDRWSampleRemark(ByVal request As JupiterUtilities2.JupiterRead12.getDRWSampleRemarkRequest) As JupiterUtilities2.JupiterRead12.getDRWSampleRemarkResponse Implements JupiterUtilities2.JupiterRead12.JupiterRead.getDRWSampleRemark
            Return MyBase.Channel.getDRWSampleRemark(request)
        End Function
        
        Public Function getDRWSampleRemark(ByVal sampleID As Integer) As JupiterUtilities2.JupiterRead12.drwSampleRemark()
            Dim inValue As JupiterUtilities2.JupiterRead12.getDRWSampleRemarkRequest = New JupiterUtilities2.JupiterRead12.getDRWSampleRemarkRequest()
            inValue.sampleID = sampleID
            Dim retVal As JupiterUtilities2.JupiterRead12.getDRWSampleRemarkResponse = CType(Me,JupiterUtilities2.JupiterRead12.JupiterRead).getDRWSampleRemark(inValue)
            Return retVal.[return]
        End Function
        
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function JupiterRead12_JupiterRead_getDRWPlantLandReg(ByVal request As JupiterUtilities2.JupiterRead12.getDRWPlantLandRegRequest) As JupiterUtilities2.JupiterRead12.getDRWPlantLandRegResponse Implements JupiterUtilities2.JupiterRead12.JupiterRead.getDRWPlantLandReg
            Return MyBase.Channel.getDRWPlantLandReg(request)
        End Function
        
        ''' <summary>
        ''' Keyed by plantID and returns drwPlantLandReg as an array.
        ''' </summary>
        Public Function getDRWPlantLandReg(ByVal plantID As Integer) As JupiterUtilities2.JupiterRead12.drwPlantLandReg()
            Dim inValue As JupiterUtilities2.JupiterRead12.getDRWPlantLandRegRequest = New JupiterUtilities2.JupiterRead12.getDRWPlantLandRegRequest()
            inValue.plantID = plantID
            Dim retVal As JupiterUtilities2.JupiterRead12.getDRWPlantLandRegResponse = CType(Me,JupiterUtilities2.JupiterRead12.JupiterRead).getDRWPlantLandReg(inValue)
            Return retVal.[return]
        End Function
        
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function JupiterRead12_JupiterRead_getCatchPerms(ByVal request As JupiterUtilities2.JupiterRead12.getCatchPermsRequest) As JupiterUtilities2.JupiterRead12.getCatchPermsResponse Implements JupiterUtilities2.JupiterRead12.JupiterRead.getCatchPerms
            Return MyBase.Channel.getCatchPerms(request)
        End Function
        
        ''' <summary>
        ''' Plural form. It returns an array of the catchPerm type that getCatchPerm returns singly,
        ''' and it is keyed by plantID, not permissionID.
        ''' </summary>
        Public Function getCatchPerms(ByVal plantID As Integer) As JupiterUtilities2.JupiterRead12.catchPerm()
            Dim inValue As JupiterUtilities2.JupiterRead12.getCatchPermsRequest = New JupiterUtilities2.JupiterRead12.getCatchPermsRequest()
            inValue.plantID = plantID
            Dim retVal As JupiterUtilities2.JupiterRead12.getCatchPermsResponse = CType(Me,JupiterUtilities2.JupiterRead12.JupiterRead).getCatchPerms(inValue)
            Return retVal.[return]
        End Function
        
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function getCompoundList(ByVal request As JupiterUtilities2.JupiterRead12.getCompoundListRequest) As JupiterUtilities2.JupiterRead12.getCompoundListResponse Implements JupiterUtilities2.JupiterRead12.JupiterRead.getCompoundList
            Return MyBase.Channel.getCompoundList(request)
        End Function
        
        ''' <summary>
        ''' Parameterless full list with no caching, like the other list reads.
        ''' </summary>
        Public Function getCompoundList() As JupiterUtilities2.JupiterRead12.compoundList()
            Dim inValue As JupiterUtilities2.JupiterRead12.getCompoundListRequest = New JupiterUtilities2.JupiterRead12.getCompoundListRequest()
            Dim retVal As JupiterUtilities2.JupiterRead12.getCompoundListResponse = CType(Me,JupiterUtilities2.JupiterRead12.JupiterRead).getCompoundList(inValue)
            Return retVal.[return]
        End Function
        
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function JupiterRead12_JupiterRead_getDRWFirmRef(ByVal request As JupiterUtilities2.JupiterRead12.getDRWFirmRefRequest) As JupiterUtilities2.JupiterRead12.getDRWFirmRefResponse Implements JupiterUtilities2.JupiterRead12.JupiterRead.getDRWFirmRef
            Return MyBase.Channel.getDRWFirmRef(request)
        End Function
        
        ''' <summary>
        ''' Keyed by plantID. For a single firm by its own ID, use getDRWFirm.
        ''' </summary>
        Public Function getDRWFirmRef(ByVal plantID As Integer) As JupiterUtilities2.JupiterRead12.drwFirmRef()
            Dim inValue As JupiterUtilities2.JupiterRead12.getDRWFirmRefRequest = New JupiterUtilities2.JupiterRead12.getDRWFirmRefRequest()
            inValue.plantID = plantID
            Dim retVal As JupiterUtilities2.JupiterRead12.getDRWFirmRefResponse = CType(Me,JupiterUtilities2.JupiterRead12.JupiterRead).getDRWFirmRef(inValue)
            Return retVal.[return]
        End Function
        
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function JupiterRead12_JupiterRead_getBoreCatchCond(ByVal request As JupiterUtilities2.JupiterRead12.getBoreCatchCondRequest) As JupiterUtilities2.JupiterRead12.getBoreCatchCondResponse Implements JupiterUtilities2.JupiterRead12.JupiterRead.getBoreCatchCond
            Return MyBase.Channel.getBoreCatchCond(request)
        End Function
        
        ''' <summary>
        ''' Borehole-keyed and returns boreCatchCond as an array.
        ''' </summary>
        Public Function getBoreCatchCond(ByVal boreholeNo As String) As JupiterUtilities2.JupiterRead12.boreCatchCond()
            Dim inValue As JupiterUtilities2.JupiterRead12.getBoreCatchCondRequest = New JupiterUtilities2.JupiterRead12.getBoreCatchCondRequest()
            inValue.boreholeNo = boreholeNo
            Dim retVal As JupiterUtilities2.JupiterRead12.getBoreCatchCondResponse = CType(Me,JupiterUtilities2.JupiterRead12.JupiterRead).getBoreCatchCond(inValue)
            Return retVal.[return]
        End Function
        
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function getMapSheet(ByVal request As JupiterUtilities2.JupiterRead12.getMapSheetRequest) As JupiterUtilities2.JupiterRead12.getMapSheetResponse Implements JupiterUtilities2.JupiterRead12.JupiterRead.getMapSheet
            Return MyBase.Channel.getMapSheet(request)
        End Function
        
        ''' <summary>
        ''' Parameterless full list. Each call is a new round trip.
        ''' </summary>
        Public Function getMapSheet() As JupiterUtilities2.JupiterRead12.mapSheet()
            Dim inValue As JupiterUtilities2.JupiterRead12.getMapSheetRequest = New JupiterUtilities2.JupiterRead12.getMapSheetRequest()
            Dim retVal As JupiterUtilities2.JupiterRead12.getMapSheetResponse = CType(Me,JupiterUtilities2.JupiterRead12.JupiterRead).getMapSheet(inValue)
            Return retVal.[return]
        End Function
        
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function JupiterRead12_JupiterRead_getPumping(ByVal request As JupiterUtilities2.JupiterRead12.getPumpingRequest) As JupiterUtilities2.JupiterRead12.getPumpingResponse Implements JupiterUtilities2.JupiterRead12.JupiterRead.getPumping
            Return MyBase.Channel.getPumping(request)
        End Function
        
        ''' <summary>
        ''' Returns the pumping rows for every intake of the borehole. getPumpingIntake narrows them
        ''' to one intake.
        ''' </summary>
        Public Function getPumping(ByVal boreholeNo As String) As JupiterUtilities2.JupiterRead12.pumping()
            Dim inValue As JupiterUtilities2.JupiterRead12.getPumpingRequest = New JupiterUtilities2.JupiterRead12.getPumpingRequest()
            inValue.boreholeNo = boreholeNo
            Dim retVal As JupiterUtilities2.JupiterRead12.getPumpingResponse = CType(Me,JupiterUtilities2.JupiterRead12.JupiterRead).getPumping(inValue)
            Return retVal.[return]
        End Function
        
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function JupiterRead12_JupiterRead_getJupFieDe(ByVal request As JupiterUtilities2.JupiterRead12.getJupFieDeRequest) As JupiterUtilities2.JupiterRead12.getJupFieDeResponse Implements JupiterUtilities2.JupiterRead12.JupiterRead.getJupFieDe
            Return MyBase.Channel.getJupFieDe(request)
        End Function
        
        ''' <summary>
        ''' Takes a tableName string, which is sent as given, with no case or whitespace change
        ''' here.
        ''' </summary>
        Public Function getJupFieDe(ByVal tableName As String) As JupiterUtilities2.JupiterRead12.jupFieDe()
            Dim inValue As JupiterUtilities2.JupiterRead12.getJupFieDeRequest = New JupiterUtilities2.JupiterRead12.getJupFieDeRequest()
            inValue.tableName = tableName
            Dim retVal As JupiterUtilities2.JupiterRead12.getJupFieDeResponse = CType(Me,JupiterUtilities2.JupiterRead12.JupiterRead).getJupFieDe(inValue)
            Return retVal.[return]
        End Function
        
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function JupiterRead12_JupiterRead_getClimstra(ByVal request As JupiterUtilities2.JupiterRead12.getClimstraRequest) As JupiterUtilities2.JupiterRead12.getClimstraResponse Implements JupiterUtilities2.JupiterRead12.JupiterRead.getClimstra
            Return MyBase.Channel.getClimstra(request)
        End Function
        
        ''' <summary>
        ''' The result element type is climStra, while the operation is getClimstra.
        ''' </summary>
        Public Function getClimstra(ByVal boreholeNo As String) As JupiterUtilities2.JupiterRead12.climStra()
            Dim inValue As JupiterUtilities2.JupiterRead12.getClimstraRequest = New JupiterUtilities2.JupiterRead12.getClimstraRequest()
            inValue.boreholeNo = boreholeNo
            Dim retVal As JupiterUtilities2.JupiterRead12.getClimstraResponse = CType(Me,JupiterUtilities2.JupiterRead12.JupiterRead).getClimstra(inValue)
            Return retVal.[return]
        End Function
        
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function JupiterRead12_JupiterRead_getLithsamp(ByVal request As JupiterUtilities2.JupiterRead12.getLithsampRequest) As JupiterUtilities2.JupiterRead12.getLithsampResponse Implements JupiterUtilities2.JupiterRead12.JupiterRead.getLithsamp
            Return MyBase.Channel.getLithsamp(request)
        End Function
        
        ''' <summary>
        ''' The result element type is lithSamp, while the operation is getLithsamp.
        ''' </summary>
        Public Function getLithsamp(ByVal boreholeNo As String) As JupiterUtilities2.JupiterRead12.lithSamp()
            Dim inValue As JupiterUtilities2.JupiterRead12.getLithsampRequest = New JupiterUtilities2.JupiterRead12.getLithsampRequest()
            inValue.boreholeNo = boreholeNo
            Dim retVal As JupiterUtilities2.JupiterRead12.getLithsampResponse = CType(Me,JupiterUtilities2.JupiterRead12.JupiterRead).getLithsamp(inValue)
            Return retVal.[return]
        End Function
        
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function JupiterRead12_JupiterRead_getJupField(ByVal request As JupiterUtilities2.JupiterRead12.getJupFieldRequest) As JupiterUtilities2.JupiterRead12.getJupFieldResponse Implements JupiterUtilities2.JupiterRead12.JupiterRead.getJupField
            Return MyBase.Channel.getJupField(request)
        End Function
        
        ''' <summary>
        ''' Same tableName key as getJupFieDe, but it returns jupField elements instead of jupFieDe.
        ''' </summary>
        Public Function getJupField(ByVal tableName As String) As JupiterUtilities2.JupiterRead12.jupField()
            Dim inValue As JupiterUtilities2.JupiterRead12.getJupFieldRequest = New JupiterUtilities2.JupiterRead12.getJupFieldRequest()
            inValue.tableName = tableName
            Dim retVal As JupiterUtilities2.JupiterRead12.getJupFieldResponse = CType(Me,JupiterUtilities2.JupiterRead12.JupiterRead).getJupField(inValue)
            Return retVal.[return]
        End Function
        
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function getJupHeaDe(ByVal request As JupiterUtilities2.JupiterRead12.getJupHeaDeRequest) As JupiterUtilities2.JupiterRead12.getJupHeaDeResponse Implements JupiterUtilities2.JupiterRead12.JupiterRead.getJupHeaDe
            Return MyBase.Channel.getJupHeaDe(request)
        End Function
        
        ''' <summary>
        ''' Parameterless read. Compare getJupFieDe, which needs a tableName.
        ''' </summary>
        Public Function getJupHeaDe() As JupiterUtilities2.JupiterRead12.jupHeaDe()
            Dim inValue As JupiterUtilities2.JupiterRead12.getJupHeaDeRequest = New JupiterUtilities2.JupiterRead12.getJupHeaDeRequest()
            Dim retVal As JupiterUtilities2.JupiterRead12.getJupHeaDeResponse = CType(Me,JupiterUtilities2.JupiterRead12.JupiterRead).getJupHeaDe(inValue)
            Return retVal.[return]
        End Function
        
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function JupiterRead12_JupiterRead_getWatlevMp(ByVal request As JupiterUtilities2.JupiterRead12.getWatlevMpRequest) As JupiterUtilities2.JupiterRead12.getWatlevMpResponse Implements JupiterUtilities2.JupiterRead12.JupiterRead.getWatlevMp
            Return MyBase.Channel.getWatlevMp(request)
        End Function
        
        ''' <summary>
        ''' Borehole-keyed watlevMp rows, not narrowed to an intake.
        ''' </summary>
        Public Function getWatlevMp(ByVal boreholeNo As String) As JupiterUtilities2.JupiterRead12.watlevMp()
            Dim inValue As JupiterUtilities2.JupiterRead12.getWatlevMpRequest = New JupiterUtilities2.JupiterRead12.getWatlevMpRequest()
            inValue.boreholeNo = boreholeNo
            Dim retVal As JupiterUtilities2.JupiterRead12.getWatlevMpResponse = CType(Me,JupiterUtilities2.JupiterRead12.JupiterRead).getWatlevMp(inValue)
            Return retVal.[return]
        End Function
    End Class
End Namespace
