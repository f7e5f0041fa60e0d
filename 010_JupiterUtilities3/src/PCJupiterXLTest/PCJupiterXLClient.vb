Option Strict On
Option Explicit On



Namespace PCJupiterXLTest
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")>  _
    Partial Public Class PCJupiterXLClient
        Inherits System.ServiceModel.ClientBase(Of JupiterUtilities3.PCJupiterXLTest.PCJupiterXL)
        Implements JupiterUtilities3.PCJupiterXLTest.PCJupiterXL
        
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
        Public Function PCJupiterXLTest_PCJupiterXL_getWRRCatchment(ByVal request As JupiterUtilities3.PCJupiterXLTest.getWRRCatchmentRequest) As JupiterUtilities3.PCJupiterXLTest.getWRRCatchmentResponse1 Implements JupiterUtilities3.PCJupiterXLTest.PCJupiterXL.getWRRCatchment
            Return MyBase.Channel.getWRRCatchment(request)
        End Function
        
        ''' <summary>
        ''' Wraps plantID in a request and unwraps getWRRCatchmentResponse, so callers get
        ''' responseAll directly. The calling thread blocks for the whole round trip.
        ''' </summary>
        Public Function getWRRCatchment(ByVal plantID As Integer) As JupiterUtilities3.PCJupiterXLTest.responseAll
            Dim inValue As JupiterUtilities3.PCJupiterXLTest.getWRRCatchmentRequest = New JupiterUtilities3.PCJupiterXLTest.getWRRCatchmentRequest()
            inValue.plantID = plantID
            ' The cast to the contract interface is what routes the call to the explicit
            ' implementation above. With Option Strict On, passing the wrapper to this Integer
            ' overload would not compile.
            Dim retVal As JupiterUtilities3.PCJupiterXLTest.getWRRCatchmentResponse1 = CType(Me,JupiterUtilities3.PCJupiterXLTest.PCJupiterXL).getWRRCatchment(inValue)
            Return retVal.getWRRCatchmentResponse
        End Function
        
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function PCJupiterXLTest_PCJupiterXL_getWRRCatchmentAsync(ByVal request As JupiterUtilities3.PCJupiterXLTest.getWRRCatchmentRequest) As System.Threading.Tasks.Task(Of JupiterUtilities3.PCJupiterXLTest.getWRRCatchmentResponse1) Implements JupiterUtilities3.PCJupiterXLTest.PCJupiterXL.getWRRCatchmentAsync
            Return MyBase.Channel.getWRRCatchmentAsync(request)
        End Function
        
        ''' <summary>
        ''' Unlike the synchronous form, the task yields the whole getWRRCatchmentResponse1 wrapper.
        ''' Read getWRRCatchmentResponse from the result to get the same responseAll.
        ''' </summary>
        Public Function getWRRCatchmentAsync(ByVal plantID As Integer) As System.Threading.Tasks.Task(Of JupiterUtilities3.PCJupiterXLTest.getWRRCatchmentResponse1)
            Dim inValue As JupiterUtilities3.PCJupiterXLTest.getWRRCatchmentRequest = New JupiterUtilities3.PCJupiterXLTest.getWRRCatchmentRequest()
            inValue.plantID = plantID
            Return CType(Me,JupiterUtilities3.PCJupiterXLTest.PCJupiterXL).getWRRCatchmentAsync(inValue)
        End Function
        
        ''' <summary>
        ''' Select and Return are reserved words in Visual Basic, so they are bracketed here. The
        ''' escaped names still bind to the service operation select and its return member.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function PCJupiterXLTest_PCJupiterXL_select(ByVal request As JupiterUtilities3.PCJupiterXLTest.selectRequest) As JupiterUtilities3.PCJupiterXLTest.selectResponse1 Implements JupiterUtilities3.PCJupiterXLTest.PCJupiterXL.[select]
            Return MyBase.Channel.[select](request)
        End Function
        
        ''' <summary>
        ''' The SQL text goes to the service exactly as passed: nothing here quotes, checks or
        ''' limits it. The reply must fit the binding's maxReceivedMessageSize, 65536 bytes unless
        ''' configured otherwise. A larger result set fails the call with a CommunicationException
        ''' and faults the client.
        ''' </summary>
        Public Function [select](ByVal sql As String) As JupiterUtilities3.PCJupiterXLTest.selectResult
            Dim inValue As JupiterUtilities3.PCJupiterXLTest.selectRequest = New JupiterUtilities3.PCJupiterXLTest.selectRequest()
            inValue.sql = sql
            Dim retVal As JupiterUtilities3.PCJupiterXLTest.selectResponse1 = CType(Me,JupiterUtilities3.PCJupiterXLTest.PCJupiterXL).[select](inValue)
            Return retVal.[return]
        End Function
        
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function PCJupiterXLTest_PCJupiterXL_selectAsync(ByVal request As JupiterUtilities3.PCJupiterXLTest.selectRequest) As System.Threading.Tasks.Task(Of JupiterUtilities3.PCJupiterXLTest.selectResponse1) Implements JupiterUtilities3.PCJupiterXLTest.PCJupiterXL.selectAsync
            Return MyBase.Channel.selectAsync(request)
        End Function
        
        ''' <summary>
        ''' The task's result is selectResponse1. Its [return] member holds the selectResult that
        ''' the synchronous overload returns.
        ''' </summary>
        Public Function selectAsync(ByVal sql As String) As System.Threading.Tasks.Task(Of JupiterUtilities3.PCJupiterXLTest.selectResponse1)
            Dim inValue As JupiterUtilities3.PCJupiterXLTest.selectRequest = New JupiterUtilities3.PCJupiterXLTest.selectRequest()
            inValue.sql = sql
            Return CType(Me,JupiterUtilities3.PCJupiterXLTest.PCJupiterXL).selectAsync(inValue)
        End Function
        
        ''' <summary>
        ''' This member has the plain operation name instead of the PCJupiterXLTest_PCJupiterXL_
        ''' prefix used elsewhere. It is therefore an overload of the two-Integer method below and
        ''' can be called directly. Overload resolution chooses it only when a
        ''' getDRWFirmInMunicipalityByContactTypePwRequest is passed.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function getDRWFirmInMunicipalityByContactTypePw(ByVal request As JupiterUtilities3.PCJupiterXLTest.getDRWFirmInMunicipalityByContactTypePwRequest) As JupiterUtilities3.PCJupiterXLTest.getDRWFirmInMunicipalityByContactTypePwResponse1 Implements JupiterUtilities3.PCJupiterXLTest.PCJupiterXL.getDRWFirmInMunicipalityByContactTypePw
            Return MyBase.Channel.getDRWFirmInMunicipalityByContactTypePw(request)
        End Function
        
        ''' <summary>
        ''' Municipality number comes first, then contact type id. Swapping the two Integers
        ''' compiles without warning and simply queries something else.
        ''' </summary>
        Public Function getDRWFirmInMunicipalityByContactTypePw(ByVal municipalityNo As Integer, ByVal contactTypeId As Integer) As JupiterUtilities3.PCJupiterXLTest.responseAll
            Dim inValue As JupiterUtilities3.PCJupiterXLTest.getDRWFirmInMunicipalityByContactTypePwRequest = New JupiterUtilities3.PCJupiterXLTest.getDRWFirmInMunicipalityByContactTypePwRequest()
            inValue.municipalityNo = municipalityNo
            inValue.contactTypeId = contactTypeId
            Dim retVal As JupiterUtilities3.PCJupiterXLTest.getDRWFirmInMunicipalityByContactTypePwResponse1 = CType(Me,JupiterUtilities3.PCJupiterXLTest.PCJupiterXL).getDRWFirmInMunicipalityByContactTypePw(inValue)
            Return retVal.getDRWFirmInMunicipalityByContactTypePwResponse
        End Function
        
        ''' <summary>
        ''' Shares its name with the two-Integer async overload below, just as the synchronous pair
        ''' does. The parameter type decides which one runs.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function getDRWFirmInMunicipalityByContactTypePwAsync(ByVal request As JupiterUtilities3.PCJupiterXLTest.getDRWFirmInMunicipalityByContactTypePwRequest) As System.Threading.Tasks.Task(Of JupiterUtilities3.PCJupiterXLTest.getDRWFirmInMunicipalityByContactTypePwResponse1) Implements JupiterUtilities3.PCJupiterXLTest.PCJupiterXL.getDRWFirmInMunicipalityByContactTypePwAsync
            Return MyBase.Channel.getDRWFirmInMunicipalityByContactTypePwAsync(request)
        End Function
        
        ''' <summary>
        ''' The task yields the whole wrapper. Read getDRWFirmInMunicipalityByContactTypePwResponse
        ''' from the result to get responseAll.
        ''' </summary>
        Public Function getDRWFirmInMunicipalityByContactTypePwAsync(ByVal municipalityNo As Integer, ByVal contactTypeId As Integer) As System.Threading.Tasks.Task(Of JupiterUtilities3.PCJupiterXLTest.getDRWFirmInMunicipalityByContactTypePwResponse1)
            Dim inValue As JupiterUtilities3.PCJupiterXLTest.getDRWFirmInMunicipalityByContactTypePwRequest = New JupiterUtilities3.PCJupiterXLTest.getDRWFirmInMunicipalityByContactTypePwRequest()
            inValue.municipalityNo = municipalityNo
            inValue.contactTypeId = contactTypeId
            Return CType(Me,JupiterUtilities3.PCJupiterXLTest.PCJupiterXL).getDRWFirmInMunicipalityByContactTypePwAsync(inValue)
        End Function
        
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function PCJupiterXLTest_PCJupiterXL_getWatlevMp(ByVal request As JupiterUtilities3.PCJupiterXLTest.getWatlevMpRequest) As JupiterUtilities3.PCJupiterXLTest.getWatlevMpResponse1 Implements JupiterUtilities3.PCJupiterXLTest.PCJupiterXL.getWatlevMp
            Return MyBase.Channel.getWatlevMp(request)
        End Function
        
        ''' <summary>
        ''' boreholeno is sent as given: no trimming, case change, or check for Nothing or empty
        ''' happens here. The lookup therefore sees the caller's exact spelling.
        ''' </summary>
        Public Function getWatlevMp(ByVal boreholeno As String) As JupiterUtilities3.PCJupiterXLTest.responseAll
            Dim inValue As JupiterUtilities3.PCJupiterXLTest.getWatlevMpRequest = New JupiterUtilities3.PCJupiterXLTest.getWatlevMpRequest()
            inValue.boreholeno = boreholeno
            Dim retVal As JupiterUtilities3.PCJupiterXLTest.getWatlevMpResponse1 = CType(Me,JupiterUtilities3.PCJupiterXLTest.PCJupiterXL).getWatlevMp(inValue)
            Return retVal.getWatlevMpResponse
        End Function
        
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function PCJupiterXLTest_PCJupiterXL_getWatlevMpAsync(ByVal request As JupiterUtilities3.PCJupiterXLTest.getWatlevMpRequest) As System.Threading.Tasks.Task(Of JupiterUtilities3.PCJupiterXLTest.getWatlevMpResponse1) Implements JupiterUtilities3.PCJupiterXLTest.PCJupiterXL.getWatlevMpAsync
            Return MyBase.Channel.getWatlevMpAsync(request)
        End Function
        
        ''' <summary>
        ''' The task yields getWatlevMpResponse1. Its getWatlevMpResponse member is the responseAll
        ''' that the synchronous overload returns.
        ''' </summary>
        Public Function getWatlevMpAsync(ByVal boreholeno As String) As System.Threading.Tasks.Task(Of JupiterUtilities3.PCJupiterXLTest.getWatlevMpResponse1)
            Dim inValue As JupiterUtilities3.PCJupiterXLTest.getWatlevMpRequest = New JupiterUtilities3.PCJupiterXLTest.getWatlevMpRequest()
            inValue.boreholeno = boreholeno
            Return CType(Me,JupiterUtilities3.PCJupiterXLTest.PCJupiterXL).getWatlevMpAsync(inValue)
        End Function
        
        ''' <summary>
        ''' Each ...CUD operation sends a whole array of record requests in one message. The reply
        ''' carries a single responseAll, totalResponse, for the batch rather than one per record.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function PCJupiterXLTest_PCJupiterXL_abandgroutCUD(ByVal request As JupiterUtilities3.PCJupiterXLTest.abandgroutCUDRequest) As JupiterUtilities3.PCJupiterXLTest.abandgroutCUDResponse1 Implements JupiterUtilities3.PCJupiterXLTest.PCJupiterXL.abandgroutCUD
            Return MyBase.Channel.abandgroutCUD(request)
        End Function
        
        ''' <summary>
        ''' The array goes into the request without a check for Nothing or zero length. What an
        ''' empty batch means is left to the service.
        ''' </summary>
        Public Function abandgroutCUD(ByVal abandgroutRequest() As JupiterUtilities3.PCJupiterXLTest.abandgroutRequest) As JupiterUtilities3.PCJupiterXLTest.responseAll
            Dim inValue As JupiterUtilities3.PCJupiterXLTest.abandgroutCUDRequest = New JupiterUtilities3.PCJupiterXLTest.abandgroutCUDRequest()
            inValue.abandgroutRequest = abandgroutRequest
            Dim retVal As JupiterUtilities3.PCJupiterXLTest.abandgroutCUDResponse1 = CType(Me,JupiterUtilities3.PCJupiterXLTest.PCJupiterXL).abandgroutCUD(inValue)
            Return retVal.totalResponse
        End Function
        
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function PCJupiterXLTest_PCJupiterXL_abandgroutCUDAsync(ByVal request As JupiterUtilities3.PCJupiterXLTest.abandgroutCUDRequest) As System.Threading.Tasks.Task(Of JupiterUtilities3.PCJupiterXLTest.abandgroutCUDResponse1) Implements JupiterUtilities3.PCJupiterXLTest.PCJupiterXL.abandgroutCUDAsync
            Return MyBase.Channel.abandgroutCUDAsync(request)
        End Function
        
        ''' <summary>
        ''' Returns the raw abandgroutCUDResponse1 task. Callers read totalResponse themselves to
        ''' match the synchronous result.
        ''' </summary>
        Public Function abandgroutCUDAsync(ByVal abandgroutRequest() As JupiterUtilities3.PCJupiterXLTest.abandgroutRequest) As System.Threading.Tasks.Task(Of JupiterUtilities3.PCJupiterXLTest.abandgroutCUDResponse1)
            Dim inValue As JupiterUtilities3.PCJupiterXLTest.abandgroutCUDRequest = New JupiterUtilities3.PCJupiterXLTest.abandgroutCUDRequest()
            inValue.abandgroutRequest = abandgroutRequest
            Return CType(Me,JupiterUtilities3.PCJupiterXLTest.PCJupiterXL).abandgroutCUDAsync(inValue)
        End Function
        
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function PCJupiterXLTest_PCJupiterXL_abandparamCUD(ByVal request As JupiterUtilities3.PCJupiterXLTest.abandparamCUDRequest) As JupiterUtilities3.PCJupiterXLTest.abandparamCUDResponse1 Implements JupiterUtilities3.PCJupiterXLTest.PCJupiterXL.abandparamCUD
            Return MyBase.Channel.abandparamCUD(request)
        End Function
        
        ''' <summary>
        ''' Same batch shape as abandgroutCUD: one message out, one totalResponse back.
        ''' </summary>
        Public Function abandparamCUD(ByVal abandparamRequest() As JupiterUtilities3.PCJupiterXLTest.abandparamRequest) As JupiterUtilities3.PCJupiterXLTest.responseAll
            Dim inValue As JupiterUtilities3.PCJupiterXLTest.abandparamCUDRequest = New JupiterUtilities3.PCJupiterXLTest.abandparamCUDRequest()
            inValue.abandparamRequest = abandparamRequest
            Dim retVal As JupiterUtilities3.PCJupiterXLTest.abandparamCUDResponse1 = CType(Me,JupiterUtilities3.PCJupiterXLTest.PCJupiterXL).abandparamCUD(inValue)
            Return retVal.totalResponse
        End Function
        
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function PCJupiterXLTest_PCJupiterXL_abandparamCUDAsync(ByVal request As JupiterUtilities3.PCJupiterXLTest.abandparamCUDRequest) As System.Threading.Tasks.Task(Of JupiterUtilities3.PCJupiterXLTest.abandparamCUDResponse1) Implements JupiterUtilities3.PCJupiterXLTest.PCJupiterXL.abandparamCUDAsync
            Return MyBase.Channel.abandparamCUDAsync(request)
        End Function
        
        ''' <summary>
        ''' Task result is the wrapper. Unwrap totalResponse after awaiting.
        ''' </summary>
        Public Function abandparamCUDAsync(ByVal abandparamRequest() As JupiterUtilities3.PCJupiterXLTest.abandparamRequest) As System.Threading.Tasks.Task(Of JupiterUtilities3.PCJupiterXLTest.abandparamCUDResponse1)
            Dim inValue As JupiterUtilities3.PCJupiterXLTest.abandparamCUDRequest = New JupiterUtilities3.PCJupiterXLTest.abandparamCUDRequest()
            inValue.abandparamRequest = abandparamRequest
            Return CType(Me,JupiterUtilities3.PCJupiterXLTest.PCJupiterXL).abandparamCUDAsync(inValue)
        End Function
        
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function PCJupiterXLTest_PCJupiterXL_analysesCUD(ByVal request As JupiterUtilities3.PCJupiterXLTest.analysesCUDRequest) As JupiterUtilities3.PCJupiterXLTest.analysesCUDResponse1 Implements JupiterUtilities3.PCJupiterXLTest.PCJupiterXL.analysesCUD
            Return MyBase.Channel.analysesCUD(request)
        End Function
        
        ''' <summary>
        ''' Analyses batch. Every element travels in the same message, so the binding's size limits
        ''' apply to the whole array.
        ''' </summary>
        Public Function analysesCUD(ByVal analysesRequest() As JupiterUtilities3.PCJupiterXLTest.analysesRequest) As JupiterUtilities3.PCJupiterXLTest.responseAll
            Dim inValue As JupiterUtilities3.PCJupiterXLTest.analysesCUDRequest = New JupiterUtilities3.PCJupiterXLTest.analysesCUDRequest()
            inValue.analysesRequest = analysesRequest
            Dim retVal As JupiterUtilities3.PCJupiterXLTest.analysesCUDResponse1 = CType(Me,JupiterUtilities3.PCJupiterXLTest.PCJupiterXL).analysesCUD(inValue)
            Return retVal.totalResponse
        End Function
        
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function PCJupiterXLTest_PCJupiterXL_analysesCUDAsync(ByVal request As JupiterUtilities3.PCJupiterXLTest.analysesCUDRequest) As System.Threading.Tasks.Task(Of JupiterUtilities3.PCJupiterXLTest.analysesCUDResponse1) Implements JupiterUtilities3.PCJupiterXLTest.PCJupiterXL.analysesCUDAsync
            Return MyBase.Channel.analysesCUDAsync(request)
        End Function
        
        ''' <summary>
        ''' Task result is analysesCUDResponse1. Its totalResponse matches the synchronous return.
        ''' </summary>
        Public Function analysesCUDAsync(ByVal analysesRequest() As JupiterUtilities3.PCJupiterXLTest.analysesRequest) As System.Threading.Tasks.Task(Of JupiterUtilities3.PCJupiterXLTest.analysesCUDResponse1)
            Dim inValue As JupiterUtilities3.PCJupiterXLTest.analysesCUDRequest = New JupiterUtilities3.PCJupiterXLTest.analysesCUDRequest()
            inValue.analysesRequest = analysesRequest
            Return CType(Me,JupiterUtilities3.PCJupiterXLTest.PCJupiterXL).analysesCUDAsync(inValue)
        End Function
        
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function PCJupiterXLTest_PCJupiterXL_biostraCUD(ByVal request As JupiterUtilities3.PCJupiterXLTest.biostraCUDRequest) As JupiterUtilities3.PCJupiterXLTest.biostraCUDResponse1 Implements JupiterUtilities3.PCJupiterXLTest.PCJupiterXL.biostraCUD
            Return MyBase.Channel.biostraCUD(request)
        End Function
        
        ''' <summary>
        ''' Batch of biostraRequest records, answered with a single totalResponse.
        ''' </summary>
        Public Function biostraCUD(ByVal biostraRequest() As JupiterUtilities3.PCJupiterXLTest.biostraRequest) As JupiterUtilities3.PCJupiterXLTest.responseAll
            Dim inValue As JupiterUtilities3.PCJupiterXLTest.biostraCUDRequest = New JupiterUtilities3.PCJupiterXLTest.biostraCUDRequest()
            inValue.biostraRequest = biostraRequest
            Dim retVal As JupiterUtilities3.PCJupiterXLTest.biostraCUDResponse1 = CType(Me,JupiterUtilities3.PCJupiterXLTest.PCJupiterXL).biostraCUD(inValue)
            Return retVal.totalResponse
        End Function
        
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function PCJupiterXLTest_PCJupiterXL_biostraCUDAsync(ByVal request As JupiterUtilities3.PCJupiterXLTest.biostraCUDRequest) As System.Threading.Tasks.Task(Of JupiterUtilities3.PCJupiterXLTest.biostraCUDResponse1) Implements JupiterUtilities3.PCJupiterXLTest.PCJupiterXL.biostraCUDAsync
            Return MyBase.Channel.biostraCUDAsync(request)
        End Function
        
        ''' <summary>
        ''' Returns the wrapper task. Unwrap totalResponse.
        ''' </summary>
        Public Function biostraCUDAsync(ByVal biostraRequest() As JupiterUtilities3.PCJupiterXLTest.biostraRequest) As System.Threading.Tasks.Task(Of JupiterUtilities3.PCJupiterXLTest.biostraCUDResponse1)
            Dim inValue As JupiterUtilities3.PCJupiterXLTest.biostraCUDRequest = New JupiterUtilities3.PCJupiterXLTest.biostraCUDRequest()
            inValue.biostraRequest = biostraRequest
            Return CType(Me,JupiterUtilities3.PCJupiterXLTest.PCJupiterXL).biostraCUDAsync(inValue)
        End Function
        
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function PCJupiterXLTest_PCJupiterXL_borecatchcondCUD(ByVal request As JupiterUtilities3.PCJupiterXLTest.borecatchcondCUDRequest) As JupiterUtilities3.PCJupiterXLTest.borecatchcondCUDResponse1 Implements JupiterUtilities3.PCJupiterXLTest.PCJupiterXL.borecatchcondCUD
            Return MyBase.Channel.borecatchcondCUD(request)
        End Function
        
        ''' <summary>
        ''' Batch of borecatchcondRequest records, answered with a single totalResponse.
        ''' </summary>
        Public Function borecatchcondCUD(ByVal borecatchcondRequest() As JupiterUtilities3.PCJupiterXLTest.borecatchcondRequest) As JupiterUtilities3.PCJupiterXLTest.responseAll
            Dim inValue As JupiterUtilities3.PCJupiterXLTest.borecatchcondCUDRequest = New JupiterUtilities3.PCJupiterXLTest.borecatchcondCUDRequest()
            inValue.borecatchcondRequest = borecatchcondRequest
            Dim retVal As JupiterUtilities3.PCJupiterXLTest.borecatchcondCUDResponse1 = CType(Me,JupiterUtilities3.PCJupiterXLTest.PCJupiterXL).borecatchcondCUD(inValue)
            Return retVal.totalResponse
        End Function
        
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function PCJupiterXLTest_PCJupiterXL_borecatchcondCUDAsync(ByVal request As JupiterUtilities3.PCJupiterXLTest.borecatchcondCUDRequest) As System.Threading.Tasks.Task(Of JupiterUtilities3.PCJupiterXLTest.borecatchcondCUDResponse1) Implements JupiterUtilities3.PCJupiterXLTest.PCJupiterXL.borecatchcondCUDAsync
            Return MyBase.Channel.borecatchcondCUDAsync(request)
        End Function
        
        ''' <summary>
        ''' Returns the wrapper task. Unwrap totalResponse.
        ''' </summary>
        Public Function borecatchcondCUDAsync(ByVal borecatchcondRequest() As JupiterUtilities3.PCJupiterXLTest.borecatchcondRequest) As System.Threading.Tasks.Task(Of JupiterUtilities3.PCJupiterXLTest.borecatchcondCUDResponse1)
            Dim inValue As JupiterUtilities3.PCJupiterXLTest.borecatchcondCUDRequest = New JupiterUtilities3.PCJupiterXLTest.borecatchcondCUDRequest()
            inValue.borecatchcondRequest = borecatchcondRequest
            Return CType(Me,JupiterUtilities3.PCJupiterXLTest.PCJupiterXL).borecatchcondCUDAsync(inValue)
        End Function
        
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function PCJupiterXLTest_PCJupiterXL_boredocCUD(ByVal request As JupiterUtilities3.PCJupiterXLTest.boredocCUDRequest) As JupiterUtilities3.PCJupiterXLTest.boredocCUDResponse1 Implements JupiterUtilities3.PCJupiterXLTest.PCJupiterXL.boredocCUD
            Return MyBase.Channel.boredocCUD(request)
        End Function
        
        ''' <summary>
        ''' Batch of boredocRequest records. Large document payloads count toward the binding's
        ''' message size limits for the whole batch.
        ''' </summary>
        Public Function boredocCUD(ByVal boredocRequest() As JupiterUtilities3.PCJupiterXLTest.boredocRequest) As JupiterUtilities3.PCJupiterXLTest.responseAll
            Dim inValue As JupiterUtilities3.PCJupiterXLTest.boredocCUDRequest = New JupiterUtilities3.PCJupiterXLTest.boredocCUDRequest()
            inValue.boredocRequest = boredocRequest
            Dim retVal As JupiterUtilities3.PCJupiterXLTest.boredocCUDResponse1 = CType(Me,JupiterUtilities3.PCJupiterXLTest.PCJupiterXL).boredocCUD(inValue)
            Return retVal.totalResponse
        End Function
        
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function PCJupiterXLTest_PCJupiterXL_boredocCUDAsync(ByVal request As JupiterUtilities3.PCJupiterXLTest.boredocCUDRequest) As System.Threading.Tasks.Task(Of JupiterUtilities3.PCJupiterXLTest.boredocCUDResponse1) Implements JupiterUtilities3.PCJupiterXLTest.PCJupiterXL.boredocCUDAsync
            Return MyBase.Channel.boredocCUDAsync(request)
        End Function
        
        ''' <summary>
        ''' Returns the wrapper task. Unwrap totalResponse.
        ''' </summary>
        Public Function boredocCUDAsync(ByVal boredocRequest() As JupiterUtilities3.PCJupiterXLTest.boredocRequest) As System.Threading.Tasks.Task(Of JupiterUtilities3.PCJupiterXLTest.boredocCUDResponse1)
            Dim inValue As JupiterUtilities3.PCJupiterXLTest.boredocCUDRequest = New JupiterUtilities3.PCJupiterXLTest.boredocCUDRequest()
            inValue.boredocRequest = boredocRequest
            Return CType(Me,JupiterUtilities3.PCJupiterXLTest.PCJupiterXL).boredocCUDAsync(inValue)
        End Function
        
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function PCJupiterXLTest_PCJupiterXL_boreholeCUD(ByVal request As JupiterUtilities3.PCJupiterXLTest.boreholeCUDRequest) As JupiterUtilities3.PCJupiterXLTest.boreholeCUDResponse1 Implements JupiterUtilities3.PCJupiterXLTest.PCJupiterXL.boreholeCUD
            Return MyBase.Channel.boreholeCUD(request)
        End Function
        
        ''' <summary>
        ''' Batch of boreholeRequest records, answered with a single totalResponse.
        ''' </summary>
        Public Function boreholeCUD(ByVal boreholeRequest() As JupiterUtilities3.PCJupiterXLTest.boreholeRequest) As JupiterUtilities3.PCJupiterXLTest.responseAll
            Dim inValue As JupiterUtilities3.PCJupiterXLTest.boreholeCUDRequest = New JupiterUtilities3.PCJupiterXLTest.boreholeCUDRequest()
            inValue.boreholeRequest = boreholeRequest
            Dim retVal As JupiterUtilities3.PCJupiterXLTest.boreholeCUDResponse1 = CType(Me,JupiterUtilities3.PCJupiterXLTest.PCJupiterXL).boreholeCUD(inValue)
            Return retVal.totalResponse
        End Function
        
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function PCJupiterXLTest_PCJupiterXL_boreholeCUDAsync(ByVal request As JupiterUtilities3.PCJupiterXLTest.boreholeCUDRequest) As System.Threading.Tasks.Task(Of JupiterUtilities3.PCJupiterXLTest.boreholeCUDResponse1) Implements JupiterUtilities3.PCJupiterXLTest.PCJupiterXL.boreholeCUDAsync
            Return MyBase.Channel.boreholeCUDAsync(request)
        End Function
        
        ''' <summary>
        ''' Returns the wrapper task. Unwrap totalResponse.
        ''' </summary>
        Public Function boreholeCUDAsync(ByVal boreholeRequest() As JupiterUtilities3.PCJupiterXLTest.boreholeRequest) As System.Threading.Tasks.Task(Of JupiterUtilities3.PCJupiterXLTest.boreholeCUDResponse1)
            Dim inValue As JupiterUtilities3.PCJupiterXLTest.boreholeCUDRequest = New JupiterUtilities3.PCJupiterXLTest.boreholeCUDRequest()
            inValue.boreholeRequest = boreholeRequest
            Return CType(Me,JupiterUtilities3.PCJupiterXLTest.PCJupiterXL).boreholeCUDAsync(inValue)
        End Function
        
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function PCJupiterXLTest_PCJupiterXL_borhdiamCUD(ByVal request As JupiterUtilities3.PCJupiterXLTest.borhdiamCUDRequest) As JupiterUtilities3.PCJupiterXLTest.borhdiamCUDResponse1 Implements JupiterUtilities3.PCJupiterXLTest.PCJupiterXL.borhdiamCUD
            Return MyBase.Channel.borhdiamCUD(request)
        End Function
        
        ''' <summary>
        ''' Batch of borhdiamRequest records, answered with a single totalResponse.
        ''' </summary>
        Public Function borhdiamCUD(ByVal borhdiamRequest() As JupiterUtilities3.PCJupiterXLTest.borhdiamRequest) As JupiterUtilities3.PCJupiterXLTest.responseAll
            Dim inValue As JupiterUtilities3.PCJupiterXLTest.borhdiamCUDRequest = New JupiterUtilities3.PCJupiterXLTest.borhdiamCUDRequest()
            inValue.borhdiamRequest = borhdiamRequest
            Dim retVal As JupiterUtilities3.PCJupiterXLTest.borhdiamCUDResponse1 = CType(Me,JupiterUtilities3.PCJupiterXLTest.PCJupiterXL).borhdiamCUD(inValue)
            Return retVal.totalResponse
        End Function
        
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function PCJupiterXLTest_PCJupiterXL_borhdiamCUDAsync(ByVal request As JupiterUtilities3.PCJupiterXLTest.borhdiamCUDRequest) As System.Threading.Tasks.Task(Of JupiterUtilities3.PCJupiterXLTest.borhdiamCUDResponse1) Implements JupiterUtilities3.PCJupiterXLTest.PCJupiterXL.borhdiamCUDAsync
            Return MyBase.Channel.borhdiamCUDAsync(request)
        End Function
        
        ''' <summary>
        ''' Returns the wrapper task. Unwrap totalResponse.
        ''' </summary>
        Public Function borhdiamCUDAsync(ByVal borhdiamRequest() As JupiterUtilities3.PCJupiterXLTest.borhdiamRequest) As System.Threading.Tasks.Task(Of JupiterUtilities3.PCJupiterXLTest.borhdiamCUDResponse1)
            Dim inValue As JupiterUtilities3.PCJupiterXLTest.borhdiamCUDRequest = New JupiterUtilities3.PCJupiterXLTest.borhdiamCUDRequest()
            inValue.borhdiamRequest = borhdiamRequest
            Return CType(Me,JupiterUtilities3.PCJupiterXLTest.PCJupiterXL).borhdiamCUDAsync(inValue)
        End Function
        
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function PCJupiterXLTest_PCJupiterXL_borhremaCUD(ByVal request As JupiterUtilities3.PCJupiterXLTest.borhremaCUDRequest) As JupiterUtilities3.PCJupiterXLTest.borhremaCUDResponse1 Implements JupiterUtilities3.PCJupiterXLTest.PCJupiterXL.borhremaCUD
            Return MyBase.Channel.borhremaCUD(request)
        End Function
        
        ''' <summary>
        ''' Batch of borhremaRequest records, answered with a single totalResponse.
        ''' </summary>
        Public Function borhremaCUD(ByVal borhremaRequest() As JupiterUtilities3.PCJupiterXLTest.borhremaRequest) As JupiterUtilities3.PCJupiterXLTest.responseAll
            Dim inValue As JupiterUtilities3.PCJupiterXLTest.borhremaCUDRequest = New JupiterUtilities3.PCJupiterXLTest.borhremaCUDRequest()
            inValue.borhremaRequest = borhremaRequest
            Dim retVal As JupiterUtilities3.PCJupiterXLTest.borhremaCUDResponse1 = CType(Me,JupiterUtilities3.PCJupiterXLTest.PCJupiterXL).borhremaCUD(inValue)
            Return retVal.totalResponse
        End Function
        
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function PCJupiterXLTest_PCJupiterXL_borhremaCUDAsync(ByVal request As JupiterUtilities3.PCJupiterXLTest.borhremaCUDRequest) As System.Threading.Tasks.Task(Of JupiterUtilities3.PCJupiterXLTest.borhremaCUDResponse1) Implements JupiterUtilities3.PCJupiterXLTest.PCJupiterXL.borhremaCUDAsync
            Return MyBase.Channel.borhremaCUDAsync(request)
        End Function
        
        ''' <summary>
        ''' Returns the wrapper task. Unwrap totalResponse.
        ''' </summary>
        Public Function borhremaCUDAsync(ByVal borhremaRequest() As JupiterUtilities3.PCJupiterXLTest.borhremaRequest) As System.Threading.Tasks.Task(Of JupiterUtilities3.PCJupiterXLTest.borhremaCUDResponse1)
            Dim inValue As JupiterUtilities3.PCJupiterXLTest.borhremaCUDRequest = New JupiterUtilities3.PCJupiterXLTest.borhremaCUDRequest()
            inValue.borhremaRequest = borhremaRequest
            Return CType(Me,JupiterUtilities3.PCJupiterXLTest.PCJupiterXL).borhremaCUDAsync(inValue)
        End Function
        
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function PCJupiterXLTest_PCJupiterXL_casingCUD(ByVal request As JupiterUtilities3.PCJupiterXLTest.casingCUDRequest) As JupiterUtilities3.PCJupiterXLTest.casingCUDResponse1 Implements JupiterUtilities3.PCJupiterXLTest.PCJupiterXL.casingCUD
            Return MyBase.Channel.casingCUD(request)
        End Function
        
        ''' <summary>
        ''' Batch of casingRequest records, answered with a single totalResponse.
        ''' </summary>
        Public Function casingCUD(ByVal casingRequest() As JupiterUtilities3.PCJupiterXLTest.casingRequest) As JupiterUtilities3.PCJupiterXLTest.responseAll
            Dim inValue As JupiterUtilities3.PCJupiterXLTest.casingCUDRequest = New JupiterUtilities3.PCJupiterXLTest.casingCUDRequest()
            inValue.casingRequest = casingRequest
            Dim retVal As JupiterUtilities3.PCJupiterXLTest.casingCUDResponse1 = CType(Me,JupiterUtilities3.PCJupiterXLTest.PCJupiterXL).casingCUD(inValue)
            Return retVal.totalResponse
        End Function
        
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function PCJupiterXLTest_PCJupiterXL_casingCUDAsync(ByVal request As JupiterUtilities3.PCJupiterXLTest.casingCUDRequest) As System.Threading.Tasks.Task(Of JupiterUtilities3.PCJupiterXLTest.casingCUDResponse1) Implements JupiterUtilities3.PCJupiterXLTest.PCJupiterXL.casingCUDAsync
            Return MyBase.Channel.casingCUDAsync(request)
        End Function
        
        ''' <summary>
        ''' Returns the wrapper task. Unwrap totalResponse.
        ''' </summary>
        Public Function casingCUDAsync(ByVal casingRequest() As JupiterUtilities3.PCJupiterXLTest.casingRequest) As System.Threading.Tasks.Task(Of JupiterUtilities3.PCJupiterXLTest.casingCUDResponse1)
            Dim inValue As JupiterUtilities3.PCJupiterXLTest.casingCUDRequest = New JupiterUtilities3.PCJupiterXLTest.casingCUDRequest()
            inValue.casingRequest = casingRequest
            Return CType(Me,JupiterUtilities3.PCJupiterXLTest.PCJupiterXL).casingCUDAsync(inValue)
        End Function
        
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function PCJupiterXLTest_PCJupiterXL_catchpermCUD(ByVal request As JupiterUtilities3.PCJupiterXLTest.catchpermCUDRequest) As JupiterUtilities3.PCJupiterXLTest.catchpermCUDResponse1 Implements JupiterUtilities3.PCJupiterXLTest.PCJupiterXL.catchpermCUD
            Return MyBase.Channel.catchpermCUD(request)
        End Function
        
        ''' <summary>
        ''' Batch of catchpermRequest records, answered with a single totalResponse.
        ''' </summary>
        Public Function catchpermCUD(ByVal catchpermRequest() As JupiterUtilities3.PCJupiterXLTest.catchpermRequest) As JupiterUtilities3.PCJupiterXLTest.responseAll
            Dim inValue As JupiterUtilities3.PCJupiterXLTest.catchpermCUDRequest = New JupiterUtilities3.PCJupiterXLTest.catchpermCUDRequest()
            inValue.catchpermRequest = catchpermRequest
            Dim retVal As JupiterUtilities3.PCJupiterXLTest.catchpermCUDResponse1 = CType(Me,JupiterUtilities3.PCJupiterXLTest.PCJupiterXL).catchpermCUD(inValue)
            Return retVal.totalResponse
        End Function
        
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function PCJupiterXLTest_PCJupiterXL_catchpermCUDAsync(ByVal request As JupiterUtilities3.PCJupiterXLTest.catchpermCUDRequest) As System.Threading.Tasks.Task(Of JupiterUtilities3.PCJupiterXLTest.catchpermCUDResponse1) Implements JupiterUtilities3.PCJupiterXLTest.PCJupiterXL.catchpermCUDAsync
            Return MyBase.Channel.catchpermCUDAsync(request)
        End Function
        
        ''' <summary>
        ''' Returns the wrapper task. Unwrap totalResponse.
        ''' </summary>
        Public Function catchpermCUDAsync(ByVal catchpermRequest() As JupiterUtilities3.PCJupiterXLTest.catchpermRequest) As System.Threading.Tasks.Task(Of JupiterUtilities3.PCJupiterXLTest.catchpermCUDResponse1)
            Dim inValue As JupiterUtilities3.PCJupiterXLTest.catchpermCUDRequest = New JupiterUtilities3.PCJupiterXLTest.catchpermCUDRequest()
            inValue.catchpermRequest = catchpermRequest
            Return CType(Me,JupiterUtilities3.PCJupiterXLTest.PCJupiterXL).catchpermCUDAsync(inValue)
        End Function
        
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function PCJupiterXLTest_PCJupiterXL_chrostraCUD(ByVal request As JupiterUtilities3.PCJupiterXLTest.chrostraCUDRequest) As JupiterUtilities3.PCJupiterXLTest.chrostraCUDResponse1 Implements JupiterUtilities3.PCJupiterXLTest.PCJupiterXL.chrostraCUD
            Return MyBase.Channel.chrostraCUD(request)
        End Function
        
        ''' <summary>
        ''' Batch of chrostraRequest records, answered with a single totalResponse.
        ''' </summary>
        Public Function chrostraCUD(ByVal chrostraRequest() As JupiterUtilities3.PCJupiterXLTest.chrostraRequest) As JupiterUtilities3.PCJupiterXLTest.responseAll
            Dim inValue As JupiterUtilities3.PCJupiterXLTest.chrostraCUDRequest = New JupiterUtilities3.PCJupiterXLTest.chrostraCUDRequest()
            inValue.chrostraRequest = chrostraRequest
            Dim retVal As JupiterUtilities3.PCJupiterXLTest.chrostraCUDResponse1 = CType(Me,JupiterUtilities3.PCJupiterXLTest.PCJupiterXL).chrostraCUD(inValue)
            Return retVal.totalResponse
        End Function
        
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function PCJupiterXLTest_PCJupiterXL_chrostraCUDAsync(ByVal request As JupiterUtilities3.PCJupiterXLTest.chrostraCUDRequest) As System.Threading.Tasks.Task(Of JupiterUtilities3.PCJupiterXLTest.chrostraCUDResponse1) Implements JupiterUtilities3.PCJupiterXLTest.PCJupiterXL.chrostraCUDAsync
            Return MyBase.Channel.chrostraCUDAsync(request)
        End Function
        
        ''' <summary>
        ''' Returns the wrapper task. Unwrap totalResponse.
        ''' </summary>
        Public Function chrostraCUDAsync(ByVal chrostraRequest() As JupiterUtilities3.PCJupiterXLTest.chrostraRequest) As System.Threading.Tasks.Task(Of JupiterUtilities3.PCJupiterXLTest.chrostraCUDResponse1)
            Dim inValue As JupiterUtilities3.PCJupiterXLTest.chrostraCUDRequest = New JupiterUtilities3.PCJupiterXLTest.chrostraCUDRequest()
            inValue.chrostraRequest = chrostraRequest
            Return CType(Me,JupiterUtilities3.PCJupiterXLTest.PCJupiterXL).chrostraCUDAsync(inValue)
        End Function
        
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function PCJupiterXLTest_PCJupiterXL_climstraCUD(ByVal request As JupiterUtilities3.PCJupiterXLTest.climstraCUDRequest) As JupiterUtilities3.PCJupiterXLTest.climstraCUDResponse1 Implements JupiterUtilities3.PCJupiterXLTest.PCJupiterXL.climstraCUD
            Return MyBase.Channel.climstraCUD(request)
        End Function
        
        ''' <summary>
        ''' Batch of climstraRequest records, answered with a single totalResponse.
        ''' </summary>
        Public Function climstraCUD(ByVal climstraRequest() As JupiterUtilities3.PCJupiterXLTest.climstraRequest) As JupiterUtilities3.PCJupiterXLTest.responseAll
            Dim inValue As JupiterUtilities3.PCJupiterXLTest.climstraCUDRequest = New JupiterUtilities3.PCJupiterXLTest.climstraCUDRequest()
            inValue.climstraRequest = climstraRequest
            Dim retVal As JupiterUtilities3.PCJupiterXLTest.climstraCUDResponse1 = CType(Me,JupiterUtilities3.PCJupiterXLTest.PCJupiterXL).climstraCUD(inValue)
            Return retVal.totalResponse
        End Function
        
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function PCJupiterXLTest_PCJupiterXL_climstraCUDAsync(ByVal request As JupiterUtilities3.PCJupiterXLTest.climstraCUDRequest) As System.Threading.Tasks.Task(Of JupiterUtilities3.PCJupiterXLTest.climstraCUDResponse1) Implements JupiterUtilities3.PCJupiterXLTest.PCJupiterXL.climstraCUDAsync
            Return MyBase.Channel.climstraCUDAsync(request)
        End Function
        
        ''' <summary>
        ''' Returns the wrapper task. Unwrap totalResponse.
        ''' </summary>
        Public Function climstraCUDAsync(ByVal climstraRequest() As JupiterUtilities3.PCJupiterXLTest.climstraRequest) As System.Threading.Tasks.Task(Of JupiterUtilities3.PCJupiterXLTest.climstraCUDResponse1)
            Dim inValue As JupiterUtilities3.PCJupiterXLTest.climstraCUDRequest = New JupiterUtilities3.PCJupiterXLTest.climstraCUDRequest()
            inValue.climstraRequest = climstraRequest
            Return CType(Me,JupiterUtilities3.PCJupiterXLTest.PCJupiterXL).climstraCUDAsync(inValue)
        End Function
        
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function PCJupiterXLTest_PCJupiterXL_deposenvCUD(ByVal request As JupiterUtilities3.PCJupiterXLTest.deposenvCUDRequest) As JupiterUtilities3.PCJupiterXLTest.deposenvCUDResponse1 Implements JupiterUtilities3.PCJupiterXLTest.PCJupiterXL.deposenvCUD
            Return MyBase.Channel.deposenvCUD(request)
        End Function
        
        ''' <summary>
        ''' Batch of deposenvRequest records, answered with a single totalResponse.
        ''' </summary>
        Public Function deposenvCUD(ByVal deposenvRequest() As JupiterUtilities3.PCJupiterXLTest.deposenvRequest) As JupiterUtilities3.PCJupiterXLTest.responseAll
            Dim inValue As JupiterUtilities3.PCJupiterXLTest.deposenvCUDRequest = New JupiterUtilities3.PCJupiterXLTest.deposenvCUDRequest()
            inValue.deposenvRequest = deposenvRequest
            Dim retVal As JupiterUtilities3.PCJupiterXLTest.deposenvCUDResponse1 = CType(Me,JupiterUtilities3.PCJupiterXLTest.PCJupiterXL).deposenvCUD(inValue)
            Return retVal.totalResponse
        End Function
        
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function PCJupiterXLTest_PCJupiterXL_deposenvCUDAsync(ByVal request As JupiterUtilities3.PCJupiterXLTest.deposenvCUDRequest) As System.Threading.Tasks.Task(Of JupiterUtilities3.PCJupiterXLTest.deposenvCUDResponse1) Implements JupiterUtilities3.PCJupiterXLTest.PCJupiterXL.deposenvCUDAsync
            Return MyBase.Channel.deposenvCUDAsync(request)
        End Function
        
        ''' <summary>
        ''' Returns the wrapper task. Unwrap totalResponse.
        ''' </summary>
        Public Function deposenvCUDAsync(ByVal deposenvRequest() As JupiterUtilities3.PCJupiterXLTest.deposenvRequest) As System.Threading.Tasks.Task(Of JupiterUtilities3.PCJupiterXLTest.deposenvCUDResponse1)
            Dim inValue As JupiterUtilities3.PCJupiterXLTest.deposenvCUDRequest = New JupiterUtilities3.PCJupiterXLTest.deposenvCUDRequest()
            inValue.deposenvRequest = deposenvRequest
            Return CType(Me,JupiterUtilities3.PCJupiterXLTest.PCJupiterXL).deposenvCUDAsync(inValue)
        End Function
        
    End Class
    
End Namespace
