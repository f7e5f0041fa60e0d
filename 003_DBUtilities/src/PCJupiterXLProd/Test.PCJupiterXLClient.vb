Option Strict On
Option Explicit On



Namespace PCJupiterXLProd
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")>  _
    Partial Public Class PCJupiterXLClient
        Inherits System.ServiceModel.ClientBase(Of DBUtilities.PCJupiterXLProd.PCJupiterXL)
        Implements DBUtilities.PCJupiterXLProd.PCJupiterXL
        
        ''' <summary>
        ''' Generated WCF client for the PCJupiterXL contract. Stepping into these members skips
        ''' them because of DebuggerStepThrough. Because the class is Partial, extra members belong
        ''' in a separate part, since the service reference tool rewrites this file. The channel
        ''' opens on first use. After a communication failure the client is Faulted and every later
        ''' call fails, so call Abort rather than Close or Dispose and build a new client. This
        ''' constructor reads binding and address from the one client endpoint in configuration that
        ''' matches the contract. ClientBase throws InvalidOperationException if none matches or
        ''' more than one does, so use a named overload once a second endpoint exists.
        ''' </summary>
        Public Sub New()
            MyBase.New
        End Sub
        
        ''' <summary>
        ''' endpointConfigurationName must equal the name attribute of a client endpoint in
        ''' configuration. The endpoint is looked up by that name, not chosen by contract alone.
        ''' </summary>
        Public Sub New(ByVal endpointConfigurationName As String)
            MyBase.New(endpointConfigurationName)
        End Sub
        
        ''' <summary>
        ''' Binding and behaviours come from the named endpoint, but remoteAddress replaces its
        ''' address, so one configuration entry can serve several hosts. The string must parse as an
        ''' absolute URI, or construction throws.
        ''' </summary>
        Public Sub New(ByVal endpointConfigurationName As String, ByVal remoteAddress As String)
            MyBase.New(endpointConfigurationName, remoteAddress)
        End Sub
        
        ''' <summary>
        ''' Same as the string overload, but the caller supplies the EndpointAddress, which can also
        ''' carry an identity or headers.
        ''' </summary>
        Public Sub New(ByVal endpointConfigurationName As String, ByVal remoteAddress As System.ServiceModel.EndpointAddress)
            MyBase.New(endpointConfigurationName, remoteAddress)
        End Sub
        
        ''' <summary>
        ''' Needs no configuration file at all. The caller's binding then decides timeouts and
        ''' message size quotas that would otherwise come from configuration.
        ''' </summary>
        Public Sub New(ByVal binding As System.ServiceModel.Channels.Binding, ByVal remoteAddress As System.ServiceModel.EndpointAddress)
            MyBase.New(binding, remoteAddress)
        End Sub
        
        ''' <summary>
        ''' Message-level implementation of the contract operation, taking and returning the wrapper
        ''' types. EditorBrowsable Advanced hides it from IntelliSense. The overload below reaches
        ''' it through the interface.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function PCJupiterXLProd_PCJupiterXL_getWRRCatchment(ByVal request As DBUtilities.PCJupiterXLProd.getWRRCatchmentRequest) As DBUtilities.PCJupiterXLProd.getWRRCatchmentResponse1 Implements DBUtilities.PCJupiterXLProd.PCJupiterXL.getWRRCatchment
            Return MyBase.Channel.getWRRCatchment(request)
        End Function
        
        
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function PCJupiterXLProd_PCJupiterXL_getWRRCatchmentAsync(ByVal request As DBUtilities.PCJupiterXLProd.getWRRCatchmentRequest) As System.Threading.Tasks.Task(Of DBUtilities.PCJupiterXLProd.getWRRCatchmentResponse1) Implements DBUtilities.PCJupiterXLProd.PCJupiterXL.getWRRCatchmentAsync
            Return MyBase.Channel.getWRRCatchmentAsync(request)
        End Function
        
        
        ''' <summary>
        ''' Select and Return are reserved words in Visual Basic, so they are bracketed here. The
        ''' escaped names still bind to the service operation select and its return member.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function PCJupiterXLProd_PCJupiterXL_select(ByVal request As DBUtilities.PCJupiterXLProd.selectRequest) As DBUtilities.PCJupiterXLProd.selectResponse1 Implements DBUtilities.PCJupiterXLProd.PCJupiterXL.[select]
            Return MyBase.Channel.[select](request)
        End Function
        
        
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function PCJupiterXLProd_PCJupiterXL_selectAsync(ByVal request As DBUtilities.PCJupiterXLProd.selectRequest) As System.Threading.Tasks.Task(Of DBUtilities.PCJupiterXLProd.selectResponse1) Implements DBUtilities.PCJupiterXLProd.PCJupiterXL.selectAsync
            Return MyBase.Channel.selectAsync(request)
        End Function
        
        
        
        
        
        
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function PCJupiterXLProd_PCJupiterXL_getWatlevMp(ByVal request As DBUtilities.PCJupiterXLProd.getWatlevMpRequest) As DBUtilities.PCJupiterXLProd.getWatlevMpResponse1 Implements DBUtilities.PCJupiterXLProd.PCJupiterXL.getWatlevMp
            Return MyBase.Channel.getWatlevMp(request)
        End Function
        
        
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function PCJupiterXLProd_PCJupiterXL_getWatlevMpAsync(ByVal request As DBUtilities.PCJupiterXLProd.getWatlevMpRequest) As System.Threading.Tasks.Task(Of DBUtilities.PCJupiterXLProd.getWatlevMpResponse1) Implements DBUtilities.PCJupiterXLProd.PCJupiterXL.getWatlevMpAsync
            Return MyBase.Channel.getWatlevMpAsync(request)
        End Function
        
        
        ''' <summary>
        ''' Each ...CUD operation sends a whole array of record requests in one message. The reply
        ''' carries a single responseAll, totalResponse, for the batch rather than one per record.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function PCJupiterXLProd_PCJupiterXL_abandgroutCUD(ByVal request As DBUtilities.PCJupiterXLProd.abandgroutCUDRequest) As DBUtilities.PCJupiterXLProd.abandgroutCUDResponse1 Implements DBUtilities.PCJupiterXLProd.PCJupiterXL.abandgroutCUD
            Return MyBase.Channel.abandgroutCUD(request)
        End Function
        
        
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function PCJupiterXLProd_PCJupiterXL_abandgroutCUDAsync(ByVal request As DBUtilities.PCJupiterXLProd.abandgroutCUDRequest) As System.Threading.Tasks.Task(Of DBUtilities.PCJupiterXLProd.abandgroutCUDResponse1) Implements DBUtilities.PCJupiterXLProd.PCJupiterXL.abandgroutCUDAsync
            Return MyBase.Channel.abandgroutCUDAsync(request)
        End Function
        
        
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function PCJupiterXLProd_PCJupiterXL_abandparamCUD(ByVal request As DBUtilities.PCJupiterXLProd.abandparamCUDRequest) As DBUtilities.PCJupiterXLProd.abandparamCUDResponse1 Implements DBUtilities.PCJupiterXLProd.PCJupiterXL.abandparamCUD
            Return MyBase.Channel.abandparamCUD(request)
        End Function
        
        
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function PCJupiterXLProd_PCJupiterXL_abandparamCUDAsync(ByVal request As DBUtilities.PCJupiterXLProd.abandparamCUDRequest) As System.Threading.Tasks.Task(Of DBUtilities.PCJupiterXLProd.abandparamCUDResponse1) Implements DBUtilities.PCJupiterXLProd.PCJupiterXL.abandparamCUDAsync
            Return MyBase.Channel.abandparamCUDAsync(request)
        End Function
        
        
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function PCJupiterXLProd_PCJupiterXL_analysesCUD(ByVal request As DBUtilities.PCJupiterXLProd.analysesCUDRequest) As DBUtilities.PCJupiterXLProd.analysesCUDResponse1 Implements DBUtilities.PCJupiterXLProd.PCJupiterXL.analysesCUD
            Return MyBase.Channel.analysesCUD(request)
        End Function
        
        
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function PCJupiterXLProd_PCJupiterXL_analysesCUDAsync(ByVal request As DBUtilities.PCJupiterXLProd.analysesCUDRequest) As System.Threading.Tasks.Task(Of DBUtilities.PCJupiterXLProd.analysesCUDResponse1) Implements DBUtilities.PCJupiterXLProd.PCJupiterXL.analysesCUDAsync
            Return MyBase.Channel.analysesCUDAsync(request)
        End Function
        
        
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function PCJupiterXLProd_PCJupiterXL_biostraCUD(ByVal request As DBUtilities.PCJupiterXLProd.biostraCUDRequest) As DBUtilities.PCJupiterXLProd.biostraCUDResponse1 Implements DBUtilities.PCJupiterXLProd.PCJupiterXL.biostraCUD
            Return MyBase.Channel.biostraCUD(request)
        End Function
        
        
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function PCJupiterXLProd_PCJupiterXL_biostraCUDAsync(ByVal request As DBUtilities.PCJupiterXLProd.biostraCUDRequest) As System.Threading.Tasks.Task(Of DBUtilities.PCJupiterXLProd.biostraCUDResponse1) Implements DBUtilities.PCJupiterXLProd.PCJupiterXL.biostraCUDAsync
            Return MyBase.Channel.biostraCUDAsync(request)
        End Function
        
        
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function PCJupiterXLProd_PCJupiterXL_borecatchcondCUD(ByVal request As DBUtilities.PCJupiterXLProd.borecatchcondCUDRequest) As DBUtilities.PCJupiterXLProd.borecatchcondCUDResponse1 Implements DBUtilities.PCJupiterXLProd.PCJupiterXL.borecatchcondCUD
            Return MyBase.Channel.borecatchcondCUD(request)
        End Function
        
        
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function PCJupiterXLProd_PCJupiterXL_borecatchcondCUDAsync(ByVal request As DBUtilities.PCJupiterXLProd.borecatchcondCUDRequest) As System.Threading.Tasks.Task(Of DBUtilities.PCJupiterXLProd.borecatchcondCUDResponse1) Implements DBUtilities.PCJupiterXLProd.PCJupiterXL.borecatchcondCUDAsync
            Return MyBase.Channel.borecatchcondCUDAsync(request)
        End Function
        
        
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function PCJupiterXLProd_PCJupiterXL_boredocCUD(ByVal request As DBUtilities.PCJupiterXLProd.boredocCUDRequest) As DBUtilities.PCJupiterXLProd.boredocCUDResponse1 Implements DBUtilities.PCJupiterXLProd.PCJupiterXL.boredocCUD
            Return MyBase.Channel.boredocCUD(request)
        End Function
        
        
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function PCJupiterXLProd_PCJupiterXL_boredocCUDAsync(ByVal request As DBUtilities.PCJupiterXLProd.boredocCUDRequest) As System.Threading.Tasks.Task(Of DBUtilities.PCJupiterXLProd.boredocCUDResponse1) Implements DBUtilities.PCJupiterXLProd.PCJupiterXL.boredocCUDAsync
            Return MyBase.Channel.boredocCUDAsync(request)
        End Function
        
        
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function PCJupiterXLProd_PCJupiterXL_boreholeCUD(ByVal request As DBUtilities.PCJupiterXLProd.boreholeCUDRequest) As DBUtilities.PCJupiterXLProd.boreholeCUDResponse1 Implements DBUtilities.PCJupiterXLProd.PCJupiterXL.boreholeCUD
            Return MyBase.Channel.boreholeCUD(request)
        End Function
        
        
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function PCJupiterXLProd_PCJupiterXL_boreholeCUDAsync(ByVal request As DBUtilities.PCJupiterXLProd.boreholeCUDRequest) As System.Threading.Tasks.Task(Of DBUtilities.PCJupiterXLProd.boreholeCUDResponse1) Implements DBUtilities.PCJupiterXLProd.PCJupiterXL.boreholeCUDAsync
            Return MyBase.Channel.boreholeCUDAsync(request)
        End Function
        
        
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function PCJupiterXLProd_PCJupiterXL_borhdiamCUD(ByVal request As DBUtilities.PCJupiterXLProd.borhdiamCUDRequest) As DBUtilities.PCJupiterXLProd.borhdiamCUDResponse1 Implements DBUtilities.PCJupiterXLProd.PCJupiterXL.borhdiamCUD
            Return MyBase.Channel.borhdiamCUD(request)
        End Function
        
        
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function PCJupiterXLProd_PCJupiterXL_borhdiamCUDAsync(ByVal request As DBUtilities.PCJupiterXLProd.borhdiamCUDRequest) As System.Threading.Tasks.Task(Of DBUtilities.PCJupiterXLProd.borhdiamCUDResponse1) Implements DBUtilities.PCJupiterXLProd.PCJupiterXL.borhdiamCUDAsync
            Return MyBase.Channel.borhdiamCUDAsync(request)
        End Function
        
        
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function PCJupiterXLProd_PCJupiterXL_borhremaCUD(ByVal request As DBUtilities.PCJupiterXLProd.borhremaCUDRequest) As DBUtilities.PCJupiterXLProd.borhremaCUDResponse1 Implements DBUtilities.PCJupiterXLProd.PCJupiterXL.borhremaCUD
            Return MyBase.Channel.borhremaCUD(request)
        End Function
        
        
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function PCJupiterXLProd_PCJupiterXL_borhremaCUDAsync(ByVal request As DBUtilities.PCJupiterXLProd.borhremaCUDRequest) As System.Threading.Tasks.Task(Of DBUtilities.PCJupiterXLProd.borhremaCUDResponse1) Implements DBUtilities.PCJupiterXLProd.PCJupiterXL.borhremaCUDAsync
            Return MyBase.Channel.borhremaCUDAsync(request)
        End Function
        
        
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function PCJupiterXLProd_PCJupiterXL_casingCUD(ByVal request As DBUtilities.PCJupiterXLProd.casingCUDRequest) As DBUtilities.PCJupiterXLProd.casingCUDResponse1 Implements DBUtilities.PCJupiterXLProd.PCJupiterXL.casingCUD
            Return MyBase.Channel.casingCUD(request)
        End Function
        
        
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function PCJupiterXLProd_PCJupiterXL_casingCUDAsync(ByVal request As DBUtilities.PCJupiterXLProd.casingCUDRequest) As System.Threading.Tasks.Task(Of DBUtilities.PCJupiterXLProd.casingCUDResponse1) Implements DBUtilities.PCJupiterXLProd.PCJupiterXL.casingCUDAsync
            Return MyBase.Channel.casingCUDAsync(request)
        End Function
        
        
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function PCJupiterXLProd_PCJupiterXL_catchpermCUD(ByVal request As DBUtilities.PCJupiterXLProd.catchpermCUDRequest) As DBUtilities.PCJupiterXLProd.catchpermCUDResponse1 Implements DBUtilities.PCJupiterXLProd.PCJupiterXL.catchpermCUD
            Return MyBase.Channel.catchpermCUD(request)
        End Function
        
        
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function PCJupiterXLProd_PCJupiterXL_catchpermCUDAsync(ByVal request As DBUtilities.PCJupiterXLProd.catchpermCUDRequest) As System.Threading.Tasks.Task(Of DBUtilities.PCJupiterXLProd.catchpermCUDResponse1) Implements DBUtilities.PCJupiterXLProd.PCJupiterXL.catchpermCUDAsync
            Return MyBase.Channel.catchpermCUDAsync(request)
        End Function
        
        
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function PCJupiterXLProd_PCJupiterXL_chrostraCUD(ByVal request As DBUtilities.PCJupiterXLProd.chrostraCUDRequest) As DBUtilities.PCJupiterXLProd.chrostraCUDResponse1 Implements DBUtilities.PCJupiterXLProd.PCJupiterXL.chrostraCUD
            Return MyBase.Channel.chrostraCUD(request)
        End Function
        
        
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function PCJupiterXLProd_PCJupiterXL_chrostraCUDAsync(ByVal request As DBUtilities.PCJupiterXLProd.chrostraCUDRequest) As System.Threading.Tasks.Task(Of DBUtilities.PCJupiterXLProd.chrostraCUDResponse1) Implements DBUtilities.PCJupiterXLProd.PCJupiterXL.chrostraCUDAsync
            Return MyBase.Channel.chrostraCUDAsync(request)
        End Function
        
        
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function PCJupiterXLProd_PCJupiterXL_climstraCUD(ByVal request As DBUtilities.PCJupiterXLProd.climstraCUDRequest) As DBUtilities.PCJupiterXLProd.climstraCUDResponse1 Implements DBUtilities.PCJupiterXLProd.PCJupiterXL.climstraCUD
            Return MyBase.Channel.climstraCUD(request)
        End Function
        
        
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function PCJupiterXLProd_PCJupiterXL_climstraCUDAsync(ByVal request As DBUtilities.PCJupiterXLProd.climstraCUDRequest) As System.Threading.Tasks.Task(Of DBUtilities.PCJupiterXLProd.climstraCUDResponse1) Implements DBUtilities.PCJupiterXLProd.PCJupiterXL.climstraCUDAsync
            Return MyBase.Channel.climstraCUDAsync(request)
        End Function
        
        
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function PCJupiterXLProd_PCJupiterXL_deposenvCUD(ByVal request As DBUtilities.PCJupiterXLProd.deposenvCUDRequest) As DBUtilities.PCJupiterXLProd.deposenvCUDResponse1 Implements DBUtilities.PCJupiterXLProd.PCJupiterXL.deposenvCUD
            Return MyBase.Channel.deposenvCUD(request)
        End Function
        
        
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function PCJupiterXLProd_PCJupiterXL_deposenvCUDAsync(ByVal request As DBUtilities.PCJupiterXLProd.deposenvCUDRequest) As System.Threading.Tasks.Task(Of DBUtilities.PCJupiterXLProd.deposenvCUDResponse1) Implements DBUtilities.PCJupiterXLProd.PCJupiterXL.deposenvCUDAsync
            Return MyBase.Channel.deposenvCUDAsync(request)
        End Function
        
        
    End Class
    
End Namespace
