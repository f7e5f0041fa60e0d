' Implements a synchronous WCF client for a remote write service described by the JupiterWrite
' contract. The class derives from ClientBase and gives each contract operation two methods. One
' is an interface member that passes a request message object to the base class's Channel. The
' other is a public method that takes plain arguments, builds that request, calls the interface
' member through CType(Me, JupiterWrite) and hands back only the reply's return field. The
' operations form insert, update and delete families over the same record types, plus firm
' lookups, a privileges query and selectPw, which sends an SQL string. The client keeps no state
' of its own beyond what ClientBase holds, so endpoint and credential settings go on it before the
' first call, because that call opens the channel.
Option Strict On
Option Explicit On


Namespace JupiterWriteTest12
    
    ''' <summary>
    ''' Derives from ClientBase(Of JupiterWrite) and implements the same contract, so one object
    ''' both owns the channel and can be used as a JupiterWrite. DebuggerStepThrough makes the
    ''' debugger step over these members rather than into them. Disposing the client, as a Using
    ''' block does, runs ClientBase.Close. If a call has left the channel faulted after a
    ''' communication error or timeout, that Close throws, so Abort is the way to release such a
    ''' client. A faulted client accepts no more calls, and a new instance is needed.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")>  _
    Public Class JupiterWriteClient
        Inherits System.ServiceModel.ClientBase(Of DMPUtilities.JupiterWriteTest12.JupiterWrite)
        Implements DMPUtilities.JupiterWriteTest12.JupiterWrite
        
        ''' <summary>
        ''' Takes the endpoint for the JupiterWrite contract from the application configuration. If
        ''' no endpoint element names that contract, or several do and none is chosen by name,
        ''' ClientBase throws InvalidOperationException here rather than at the first call.
        ''' </summary>
        Public Sub New()
            ' Only the channel factory is prepared here. Nothing is opened until the first
            ' operation call or an explicit Open, so settings made between construction and that
            ' call still apply.
            MyBase.New
        End Sub
        
        ''' <summary>
        ''' Chooses the endpoint element whose name attribute equals endpointConfigurationName. An
        ''' unknown name makes construction fail with InvalidOperationException. Use this form when
        ''' the configuration lists several endpoints for the contract.
        ''' </summary>
        Public Sub New(ByVal endpointConfigurationName As String)
            ' The name is matched against endpoint elements in the configuration file only. The
            ' binding, behaviours and address all come from that element.
            MyBase.New(endpointConfigurationName)
        End Sub
        
        ''' <summary>
        ''' Takes the binding and behaviours from the named endpoint element but replaces its
        ''' address with remoteAddress, which is turned into an EndpointAddress and so parsed as a
        ''' URI. A malformed string fails here with UriFormatException, and Nothing fails with
        ''' ArgumentNullException.
        ''' </summary>
        Public Sub New(ByVal endpointConfigurationName As String, ByVal remoteAddress As String)
            ' Any address written in the configuration element is ignored in favour of
            ' remoteAddress.
            MyBase.New(endpointConfigurationName, remoteAddress)
        End Sub
        
        ''' <summary>
        ''' Same as the string overload, except the address arrives as a ready EndpointAddress. Any
        ''' identity or headers built into it travel with the endpoint, and no URI parsing takes
        ''' place in this constructor.
        ''' </summary>
        Public Sub New(ByVal endpointConfigurationName As String, ByVal remoteAddress As System.ServiceModel.EndpointAddress)
            ' The EndpointAddress object is used as given. Building it correctly, including any
            ' identity, is the caller's job.
            MyBase.New(endpointConfigurationName, remoteAddress)
        End Sub
        
        ''' <summary>
        ''' Builds the endpoint entirely in code from binding and remoteAddress. It is the one
        ''' constructor here that needs no endpoint element in configuration, which suits callers
        ''' that assemble the binding at run time.
        ''' </summary>
        Public Sub New(ByVal binding As System.ServiceModel.Channels.Binding, ByVal remoteAddress As System.ServiceModel.EndpointAddress)
            ' Both arguments are required. The binding decides transport, encoding and timeouts
            ' for every call this client makes.
            MyBase.New(binding, remoteAddress)
        End Sub
        
        ''' <summary>
        ''' Contract member for insertDRWPlantCompanyTypePw. It passes a finished request to the
        ''' base Channel, which serialises it, sends it and blocks until the reply arrives or the
        ''' binding's send timeout raises TimeoutException. EditorBrowsable(Advanced) hides it from
        ''' IntelliSense by default, so callers normally use the plain-argument method below.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function JupiterWriteTest12_JupiterWrite_insertDRWPlantCompanyTypePw(ByVal request As DMPUtilities.JupiterWriteTest12.insertDRWPlantCompanyTypePwRequest) As DMPUtilities.JupiterWriteTest12.insertDRWPlantCompanyTypePwResponse Implements DMPUtilities.JupiterWriteTest12.JupiterWrite.insertDRWPlantCompanyTypePw
            ' Channel is created on first access and then reused. The first call also opens the
            ' client, so endpoint or credential changes must be made before it.
            Return MyBase.Channel.insertDRWPlantCompanyTypePw(request)
        End Function
        
        ''' <summary>
        ''' Plain-argument form. It wraps plantCompanyType in a fresh
        ''' insertDRWPlantCompanyTypePwRequest, sends it through the contract member and returns the
        ''' elementError array from the reply. A new request object on every call means no request
        ''' is shared between calls.
        ''' </summary>
        Public Function insertDRWPlantCompanyTypePw(ByVal plantCompanyType As DMPUtilities.JupiterWriteTest12.drwPlantCompanyType) As DMPUtilities.JupiterWriteTest12.elementError()
            ' A new request per call. The reference to plantCompanyType is stored in it as is, so
            ' the caller's object is what gets serialised.
            Dim inValue As DMPUtilities.JupiterWriteTest12.insertDRWPlantCompanyTypePwRequest = New DMPUtilities.JupiterWriteTest12.insertDRWPlantCompanyTypePwRequest()
            inValue.plantCompanyType = plantCompanyType
            ' Calling Me.insertDRWPlantCompanyTypePw with the request would not compile, because
            ' on the class that name belongs only to this plain-argument method. The interface
            ' view exposes the contract member under its contract name.
            Dim retVal As DMPUtilities.JupiterWriteTest12.insertDRWPlantCompanyTypePwResponse = CType(Me, DMPUtilities.JupiterWriteTest12.JupiterWrite).insertDRWPlantCompanyTypePw(inValue)
            ' The brackets escape the keyword Return. The array is handed back exactly as the
            ' reply carried it, with no check for Nothing or for an empty list, so the caller
            ' decides what an empty result means.
            Return retVal.[return]
        End Function
        
        ''' <summary>
        ''' Contract member for insertDRWPlantPw. Its reply type is insertDRWPlantPwResponse1, with
        ''' the trailing 1 as part of the name, and it has to be written that way wherever the raw
        ''' reply is handled.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function JupiterWriteTest12_JupiterWrite_insertDRWPlantPw(ByVal request As DMPUtilities.JupiterWriteTest12.insertDRWPlantPwRequest) As DMPUtilities.JupiterWriteTest12.insertDRWPlantPwResponse1 Implements DMPUtilities.JupiterWriteTest12.JupiterWrite.insertDRWPlantPw
            ' A SOAP fault returned by the service surfaces as a FaultException thrown from this
            ' line, so no reply object exists in that case.
            Return MyBase.Channel.insertDRWPlantPw(request)
        End Function
        
        ''' <summary>
        ''' Unlike most inserts here, this returns a newPlantIdRet object rather than an
        ''' elementError array, while updateDRWPlantPw for the same drwPlant type returns
        ''' elementError(). For example, insertDRWPlantPw(p) sends a request whose plant field is p
        ''' and returns reply.return as a newPlantIdRet.
        ''' </summary>
        Public Function insertDRWPlantPw(ByVal plant As DMPUtilities.JupiterWriteTest12.drwPlant) As DMPUtilities.JupiterWriteTest12.newPlantIdRet
            Dim inValue As DMPUtilities.JupiterWriteTest12.insertDRWPlantPwRequest = New DMPUtilities.JupiterWriteTest12.insertDRWPlantPwRequest()
            inValue.plant = plant
            Dim retVal As DMPUtilities.JupiterWriteTest12.insertDRWPlantPwResponse1 = CType(Me, DMPUtilities.JupiterWriteTest12.JupiterWrite).insertDRWPlantPw(inValue)
            ' Only the return field is passed on. Any other content of insertDRWPlantPwResponse1
            ' is dropped at this point.
            Return retVal.[return]
        End Function
        
        ''' <summary>
        ''' Contract member for insertAdministratorPw. Code that already holds an
        ''' insertAdministratorPwRequest can call it through the JupiterWrite interface and skip the
        ''' wrapper.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function JupiterWriteTest12_JupiterWrite_insertAdministratorPw(ByVal request As DMPUtilities.JupiterWriteTest12.insertAdministratorPwRequest) As DMPUtilities.JupiterWriteTest12.insertAdministratorPwResponse Implements DMPUtilities.JupiterWriteTest12.JupiterWrite.insertAdministratorPw
            Return MyBase.Channel.insertAdministratorPw(request)
        End Function
        
        ''' <summary>
        ''' Places admin in the request field named admin. The update counterpart stores its
        ''' administrator under a field called administrator, so the two request classes are not
        ''' interchangeable even though both carry the same administrator type.
        ''' </summary>
        Public Function insertAdministratorPw(ByVal admin As DMPUtilities.JupiterWriteTest12.administrator) As DMPUtilities.JupiterWriteTest12.elementError()
            Dim inValue As DMPUtilities.JupiterWriteTest12.insertAdministratorPwRequest = New DMPUtilities.JupiterWriteTest12.insertAdministratorPwRequest()
            inValue.admin = admin
            Dim retVal As DMPUtilities.JupiterWriteTest12.insertAdministratorPwResponse = CType(Me, DMPUtilities.JupiterWriteTest12.JupiterWrite).insertAdministratorPw(inValue)
            Return retVal.[return]
        End Function
        
        ''' <summary>
        ''' Contract member for getSingleDRWFirmPw. It is a read operation, yet it sits in this
        ''' write contract, so it uses the same endpoint and credentials as every insert and delete.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function JupiterWriteTest12_JupiterWrite_getSingleDRWFirmPw(ByVal request As DMPUtilities.JupiterWriteTest12.getSingleDRWFirmPwRequest) As DMPUtilities.JupiterWriteTest12.getSingleDRWFirmPwResponse1 Implements DMPUtilities.JupiterWriteTest12.JupiterWrite.getSingleDRWFirmPw
            Return MyBase.Channel.getSingleDRWFirmPw(request)
        End Function
        
        ''' <summary>
        ''' Fetches one drwFirm by key. firmId is an Integer, so it can never be Nothing, and zero
        ''' or negative values are sent unchanged. For example, getSingleDRWFirmPw(42) sends firmId
        ''' = 42 and returns reply.return. What comes back for an unknown id is decided by the
        ''' service.
        ''' </summary>
        Public Function getSingleDRWFirmPw(ByVal firmId As Integer) As DMPUtilities.JupiterWriteTest12.drwFirm
            Dim inValue As DMPUtilities.JupiterWriteTest12.getSingleDRWFirmPwRequest = New DMPUtilities.JupiterWriteTest12.getSingleDRWFirmPwRequest()
            inValue.firmId = firmId
            Dim retVal As DMPUtilities.JupiterWriteTest12.getSingleDRWFirmPwResponse1 = CType(Me, DMPUtilities.JupiterWriteTest12.JupiterWrite).getSingleDRWFirmPw(inValue)
            ' The drwFirm is returned as received. A Nothing reply value reaches the caller as
            ' Nothing.
            Return retVal.[return]
        End Function
        
        ''' <summary>
        ''' Contract member for getDRWFirmInMunicipalityPw. It passes the request through unchanged
        ''' and returns the full reply object rather than just the array.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function JupiterWriteTest12_JupiterWrite_getDRWFirmInMunicipalityPw(ByVal request As DMPUtilities.JupiterWriteTest12.getDRWFirmInMunicipalityPwRequest) As DMPUtilities.JupiterWriteTest12.getDRWFirmInMunicipalityPwResponse Implements DMPUtilities.JupiterWriteTest12.JupiterWrite.getDRWFirmInMunicipalityPw
            Return MyBase.Channel.getDRWFirmInMunicipalityPw(request)
        End Function
        
        ''' <summary>
        ''' Returns an array of drwFirm for one municipality number. municipalityno2007 goes out
        ''' without any range check. The ByContactType variant further down takes the same field
        ''' plus a contactTypeId.
        ''' </summary>
        Public Function getDRWFirmInMunicipalityPw(ByVal municipalityno2007 As Integer) As DMPUtilities.JupiterWriteTest12.drwFirm()
            Dim inValue As DMPUtilities.JupiterWriteTest12.getDRWFirmInMunicipalityPwRequest = New DMPUtilities.JupiterWriteTest12.getDRWFirmInMunicipalityPwRequest()
            ' The request field carries the same name as the parameter, so the value reaches the
            ' service exactly as passed.
            inValue.municipalityno2007 = municipalityno2007
            Dim retVal As DMPUtilities.JupiterWriteTest12.getDRWFirmInMunicipalityPwResponse = CType(Me, DMPUtilities.JupiterWriteTest12.JupiterWrite).getDRWFirmInMunicipalityPw(inValue)
            Return retVal.[return]
        End Function
        
        ''' <summary>
        ''' Contract member for insertBoreCatchCondPw. It hands the request to the base Channel as
        ''' is.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function JupiterWriteTest12_JupiterWrite_insertBoreCatchCondPw(ByVal request As DMPUtilities.JupiterWriteTest12.insertBoreCatchCondPwRequest) As DMPUtilities.JupiterWriteTest12.insertBoreCatchCondPwResponse Implements DMPUtilities.JupiterWriteTest12.JupiterWrite.insertBoreCatchCondPw
            Return MyBase.Channel.insertBoreCatchCondPw(request)
        End Function
        
        ''' <summary>
        ''' Sends one boreCatchCond and returns elementError(). The delete counterpart takes only
        ''' boreholeNo and permissionid, not the object, so a caller that may later remove the
        ''' record must keep those two values.
        ''' </summary>
        Public Function insertBoreCatchCondPw(ByVal boreCatchCond As DMPUtilities.JupiterWriteTest12.boreCatchCond) As DMPUtilities.JupiterWriteTest12.elementError()
            Dim inValue As DMPUtilities.JupiterWriteTest12.insertBoreCatchCondPwRequest = New DMPUtilities.JupiterWriteTest12.insertBoreCatchCondPwRequest()
            inValue.boreCatchCond = boreCatchCond
            Dim retVal As DMPUtilities.JupiterWriteTest12.insertBoreCatchCondPwResponse = CType(Me, DMPUtilities.JupiterWriteTest12.JupiterWrite).insertBoreCatchCondPw(inValue)
            Return retVal.[return]
        End Function
        
        ''' <summary>
        ''' Contract member for insertWatLevelPw. A communication failure here leaves the channel
        ''' faulted, and this client cannot be used again.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function JupiterWriteTest12_JupiterWrite_insertWatLevelPw(ByVal request As DMPUtilities.JupiterWriteTest12.insertWatLevelPwRequest) As DMPUtilities.JupiterWriteTest12.insertWatLevelPwResponse Implements DMPUtilities.JupiterWriteTest12.JupiterWrite.insertWatLevelPw
            Return MyBase.Channel.insertWatLevelPw(request)
        End Function
        
        ''' <summary>
        ''' Sends one watlevel in the request's watLevel field. The delete counterpart,
        ''' deleteWatlevelPw, takes boreholeNo and watlevelNo instead of the object.
        ''' </summary>
        Public Function insertWatLevelPw(ByVal watLevel As DMPUtilities.JupiterWriteTest12.watlevel) As DMPUtilities.JupiterWriteTest12.elementError()
            Dim inValue As DMPUtilities.JupiterWriteTest12.insertWatLevelPwRequest = New DMPUtilities.JupiterWriteTest12.insertWatLevelPwRequest()
            inValue.watLevel = watLevel
            Dim retVal As DMPUtilities.JupiterWriteTest12.insertWatLevelPwResponse = CType(Me, DMPUtilities.JupiterWriteTest12.JupiterWrite).insertWatLevelPw(inValue)
            Return retVal.[return]
        End Function
        
        ''' <summary>
        ''' Contract member for insertWatLevMpPw. It forwards the request unchanged.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function JupiterWriteTest12_JupiterWrite_insertWatLevMpPw(ByVal request As DMPUtilities.JupiterWriteTest12.insertWatLevMpPwRequest) As DMPUtilities.JupiterWriteTest12.insertWatLevMpPwResponse Implements DMPUtilities.JupiterWriteTest12.JupiterWrite.insertWatLevMpPw
            Return MyBase.Channel.insertWatLevMpPw(request)
        End Function
        
        ''' <summary>
        ''' Same shape as insertWatLevelPw but for a watlevMp. Its delete counterpart takes
        ''' boreholeNo and watlevmpNo, a String and an Integer.
        ''' </summary>
        Public Function insertWatLevMpPw(ByVal watLevMp As DMPUtilities.JupiterWriteTest12.watlevMp) As DMPUtilities.JupiterWriteTest12.elementError()
            Dim inValue As DMPUtilities.JupiterWriteTest12.insertWatLevMpPwRequest = New DMPUtilities.JupiterWriteTest12.insertWatLevMpPwRequest()
            inValue.watLevMp = watLevMp
            Dim retVal As DMPUtilities.JupiterWriteTest12.insertWatLevMpPwResponse = CType(Me, DMPUtilities.JupiterWriteTest12.JupiterWrite).insertWatLevMpPw(inValue)
            Return retVal.[return]
        End Function
        
        ''' <summary>
        ''' Contract member that keeps the bare operation name userPriviledges. VB tells it apart
        ''' from the parameterless overload below by its parameter list, so both can be called on
        ''' the class directly.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function userPriviledges(ByVal request As DMPUtilities.JupiterWriteTest12.userPriviledgesRequest) As DMPUtilities.JupiterWriteTest12.userPriviledgesResponse1 Implements DMPUtilities.JupiterWriteTest12.JupiterWrite.userPriviledges
            Return MyBase.Channel.userPriviledges(request)
        End Function
        
        ''' <summary>
        ''' Sends an empty userPriviledgesRequest, since the operation takes no arguments, and
        ''' returns the userPriviledgesRet from the reply. What it reports depends on the
        ''' credentials set on this client, which is the only input the call has.
        ''' </summary>
        Public Function userPriviledges() As DMPUtilities.JupiterWriteTest12.userPriviledgesRet
            ' The request carries no fields to fill, so it is sent exactly as constructed.
            Dim inValue As DMPUtilities.JupiterWriteTest12.userPriviledgesRequest = New DMPUtilities.JupiterWriteTest12.userPriviledgesRequest()
            Dim retVal As DMPUtilities.JupiterWriteTest12.userPriviledgesResponse1 = CType(Me, DMPUtilities.JupiterWriteTest12.JupiterWrite).userPriviledges(inValue)
            Return retVal.[return]
        End Function
        
        ''' <summary>
        ''' Contract member for insertDRWChemAnalysisPw. It forwards the request unchanged.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function JupiterWriteTest12_JupiterWrite_insertDRWChemAnalysisPw(ByVal request As DMPUtilities.JupiterWriteTest12.insertDRWChemAnalysisPwRequest) As DMPUtilities.JupiterWriteTest12.insertDRWChemAnalysisPwResponse Implements DMPUtilities.JupiterWriteTest12.JupiterWrite.insertDRWChemAnalysisPw
            Return MyBase.Channel.insertDRWChemAnalysisPw(request)
        End Function
        
        ''' <summary>
        ''' Sends one drwChemAnalysis in the request field named analysis. Removing it later through
        ''' deleteDRWChemAnalysisPw needs three Integers, sampleid, compoundno and analysisno, so
        ''' all three must be known on the caller's side.
        ''' </summary>
        Public Function insertDRWChemAnalysisPw(ByVal analysis As DMPUtilities.JupiterWriteTest12.drwChemAnalysis) As DMPUtilities.JupiterWriteTest12.elementError()
            Dim inValue As DMPUtilities.JupiterWriteTest12.insertDRWChemAnalysisPwRequest = New DMPUtilities.JupiterWriteTest12.insertDRWChemAnalysisPwRequest()
            inValue.analysis = analysis
            Dim retVal As DMPUtilities.JupiterWriteTest12.insertDRWChemAnalysisPwResponse = CType(Me, DMPUtilities.JupiterWriteTest12.JupiterWrite).insertDRWChemAnalysisPw(inValue)
            Return retVal.[return]
        End Function
        
        ''' <summary>
        ''' Contract member for insertDRWChemSamplePw. Its reply class is
        ''' insertDRWChemSamplePwResponse1.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function JupiterWriteTest12_JupiterWrite_insertDRWChemSamplePw(ByVal request As DMPUtilities.JupiterWriteTest12.insertDRWChemSamplePwRequest) As DMPUtilities.JupiterWriteTest12.insertDRWChemSamplePwResponse1 Implements DMPUtilities.JupiterWriteTest12.JupiterWrite.insertDRWChemSamplePw
            Return MyBase.Channel.insertDRWChemSamplePw(request)
        End Function
        
        ''' <summary>
        ''' Returns a newDrwChemSampleRet rather than an error array. deleteDRWChemSamplePw,
        ''' deleteDRWChemAnalysisPw and deleteDRWSampleRemarkPw all take a sampleid, so that Integer
        ''' is needed to remove any of those records.
        ''' </summary>
        Public Function insertDRWChemSamplePw(ByVal sample As DMPUtilities.JupiterWriteTest12.drwChemSample) As DMPUtilities.JupiterWriteTest12.newDrwChemSampleRet
            Dim inValue As DMPUtilities.JupiterWriteTest12.insertDRWChemSamplePwRequest = New DMPUtilities.JupiterWriteTest12.insertDRWChemSamplePwRequest()
            inValue.sample = sample
            Dim retVal As DMPUtilities.JupiterWriteTest12.insertDRWChemSamplePwResponse1 = CType(Me, DMPUtilities.JupiterWriteTest12.JupiterWrite).insertDRWChemSamplePw(inValue)
            Return retVal.[return]
        End Function
        
        ''' <summary>
        ''' Contract member for insertCatchPermPw. Its reply class is insertCatchPermPwResponse1.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function JupiterWriteTest12_JupiterWrite_insertCatchPermPw(ByVal request As DMPUtilities.JupiterWriteTest12.insertCatchPermPwRequest) As DMPUtilities.JupiterWriteTest12.insertCatchPermPwResponse1 Implements DMPUtilities.JupiterWriteTest12.JupiterWrite.insertCatchPermPw
            Return MyBase.Channel.insertCatchPermPw(request)
        End Function
        
        ''' <summary>
        ''' Returns a newCatchPermRet. Five deletes here take a permissionid: deleteCatchPermPw,
        ''' deleteBoreCatchCondPw, deleteFieldWatCondPw, deleteFieldWatSoilTypePw and
        ''' deleteSupplAnalyseParamPw. That Integer is needed to remove each of those records.
        ''' </summary>
        Public Function insertCatchPermPw(ByVal catchPerm As DMPUtilities.JupiterWriteTest12.catchPerm) As DMPUtilities.JupiterWriteTest12.newCatchPermRet
            Dim inValue As DMPUtilities.JupiterWriteTest12.insertCatchPermPwRequest = New DMPUtilities.JupiterWriteTest12.insertCatchPermPwRequest()
            inValue.catchPerm = catchPerm
            Dim retVal As DMPUtilities.JupiterWriteTest12.insertCatchPermPwResponse1 = CType(Me, DMPUtilities.JupiterWriteTest12.JupiterWrite).insertCatchPermPw(inValue)
            Return retVal.[return]
        End Function
        
        ''' <summary>
        ''' Contract member for insertDRWFirmPw. Its reply class is insertDRWFirmPwResponse1.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function JupiterWriteTest12_JupiterWrite_insertDRWFirmPw(ByVal request As DMPUtilities.JupiterWriteTest12.insertDRWFirmPwRequest) As DMPUtilities.JupiterWriteTest12.insertDRWFirmPwResponse1 Implements DMPUtilities.JupiterWriteTest12.JupiterWrite.insertDRWFirmPw
            Return MyBase.Channel.insertDRWFirmPw(request)
        End Function
        
        ''' <summary>
        ''' Returns a newDrwFirmRet. The matching update returns an elementError array, and the
        ''' delete needs only the Integer firmid, so the two results are read in different ways.
        ''' </summary>
        Public Function insertDRWFirmPw(ByVal drwFirm As DMPUtilities.JupiterWriteTest12.drwFirm) As DMPUtilities.JupiterWriteTest12.newDrwFirmRet
            Dim inValue As DMPUtilities.JupiterWriteTest12.insertDRWFirmPwRequest = New DMPUtilities.JupiterWriteTest12.insertDRWFirmPwRequest()
            inValue.drwFirm = drwFirm
            Dim retVal As DMPUtilities.JupiterWriteTest12.insertDRWFirmPwResponse1 = CType(Me, DMPUtilities.JupiterWriteTest12.JupiterWrite).insertDRWFirmPw(inValue)
            Return retVal.[return]
        End Function
        
        ''' <summary>
        ''' Contract member for insertDRWFirmRefPw. It forwards the request unchanged.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function JupiterWriteTest12_JupiterWrite_insertDRWFirmRefPw(ByVal request As DMPUtilities.JupiterWriteTest12.insertDRWFirmRefPwRequest) As DMPUtilities.JupiterWriteTest12.insertDRWFirmRefPwResponse Implements DMPUtilities.JupiterWriteTest12.JupiterWrite.insertDRWFirmRefPw
            Return MyBase.Channel.insertDRWFirmRefPw(request)
        End Function
        
        ''' <summary>
        ''' Sends a drwFirmRef and returns elementError(). Removal goes through deleteDRWFirmRefPw
        ''' with plantid, contacttypeid and firmid, three Integers whose order the compiler cannot
        ''' check.
        ''' </summary>
        Public Function insertDRWFirmRefPw(ByVal drwFirmRef As DMPUtilities.JupiterWriteTest12.drwFirmRef) As DMPUtilities.JupiterWriteTest12.elementError()
            Dim inValue As DMPUtilities.JupiterWriteTest12.insertDRWFirmRefPwRequest = New DMPUtilities.JupiterWriteTest12.insertDRWFirmRefPwRequest()
            inValue.drwFirmRef = drwFirmRef
            Dim retVal As DMPUtilities.JupiterWriteTest12.insertDRWFirmRefPwResponse = CType(Me, DMPUtilities.JupiterWriteTest12.JupiterWrite).insertDRWFirmRefPw(inValue)
            Return retVal.[return]
        End Function
        
        ''' <summary>
        ''' Contract member for insertDRWPlantLandRegPw. Its reply class is
        ''' insertDRWPlantLandRegPwResponse1.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function JupiterWriteTest12_JupiterWrite_insertDRWPlantLandRegPw(ByVal request As DMPUtilities.JupiterWriteTest12.insertDRWPlantLandRegPwRequest) As DMPUtilities.JupiterWriteTest12.insertDRWPlantLandRegPwResponse1 Implements DMPUtilities.JupiterWriteTest12.JupiterWrite.insertDRWPlantLandRegPw
            Return MyBase.Channel.insertDRWPlantLandRegPw(request)
        End Function
        
        ''' <summary>
        ''' Returns a newDrwPlantLandRegRet. The delete counterpart takes a single landregid, and
        ''' the update returns elementError().
        ''' </summary>
        Public Function insertDRWPlantLandRegPw(ByVal drwPlantLandReg As DMPUtilities.JupiterWriteTest12.drwPlantLandReg) As DMPUtilities.JupiterWriteTest12.newDrwPlantLandRegRet
            Dim inValue As DMPUtilities.JupiterWriteTest12.insertDRWPlantLandRegPwRequest = New DMPUtilities.JupiterWriteTest12.insertDRWPlantLandRegPwRequest()
            inValue.drwPlantLandReg = drwPlantLandReg
            Dim retVal As DMPUtilities.JupiterWriteTest12.insertDRWPlantLandRegPwResponse1 = CType(Me, DMPUtilities.JupiterWriteTest12.JupiterWrite).insertDRWPlantLandRegPw(inValue)
            Return retVal.[return]
        End Function
        
        ''' <summary>
        ''' Contract member for insertDRWPlantIntakePw. Its reply class is
        ''' insertDRWPlantIntakePwResponse1.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function JupiterWriteTest12_JupiterWrite_insertDRWPlantIntakePw(ByVal request As DMPUtilities.JupiterWriteTest12.insertDRWPlantIntakePwRequest) As DMPUtilities.JupiterWriteTest12.insertDRWPlantIntakePwResponse1 Implements DMPUtilities.JupiterWriteTest12.JupiterWrite.insertDRWPlantIntakePw
            Return MyBase.Channel.insertDRWPlantIntakePw(request)
        End Function
        
        ''' <summary>
        ''' Returns a newDrwPlantIntakeRet. deleteDRWPlantIntakePw and deleteIntakeCatchmentPw both
        ''' take an intakeplantid, the second together with a startdate.
        ''' </summary>
        Public Function insertDRWPlantIntakePw(ByVal drwPlantIntake As DMPUtilities.JupiterWriteTest12.drwPlantIntake) As DMPUtilities.JupiterWriteTest12.newDrwPlantIntakeRet
            Dim inValue As DMPUtilities.JupiterWriteTest12.insertDRWPlantIntakePwRequest = New DMPUtilities.JupiterWriteTest12.insertDRWPlantIntakePwRequest()
            inValue.drwPlantIntake = drwPlantIntake
            Dim retVal As DMPUtilities.JupiterWriteTest12.insertDRWPlantIntakePwResponse1 = CType(Me, DMPUtilities.JupiterWriteTest12.JupiterWrite).insertDRWPlantIntakePw(inValue)
            Return retVal.[return]
        End Function
        
        ''' <summary>
        ''' Contract member for insertDRWSampleRemarkPw. It forwards the request unchanged.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function JupiterWriteTest12_JupiterWrite_insertDRWSampleRemarkPw(ByVal request As DMPUtilities.JupiterWriteTest12.insertDRWSampleRemarkPwRequest) As DMPUtilities.JupiterWriteTest12.insertDRWSampleRemarkPwResponse Implements DMPUtilities.JupiterWriteTest12.JupiterWrite.insertDRWSampleRemarkPw
            Return MyBase.Channel.insertDRWSampleRemarkPw(request)
        End Function
        
        ''' <summary>
        ''' Sends a drwSampleRemark and returns elementError(). Deleting it takes sampleid and
        ''' remarkid, both Integer, so passing them in the wrong order still compiles.
        ''' </summary>
        Public Function insertDRWSampleRemarkPw(ByVal drwSampleRemark As DMPUtilities.JupiterWriteTest12.drwSampleRemark) As DMPUtilities.JupiterWriteTest12.elementError()
            Dim inValue As DMPUtilities.JupiterWriteTest12.insertDRWSampleRemarkPwRequest = New DMPUtilities.JupiterWriteTest12.insertDRWSampleRemarkPwRequest()
            inValue.drwSampleRemark = drwSampleRemark
            Dim retVal As DMPUtilities.JupiterWriteTest12.insertDRWSampleRemarkPwResponse = CType(Me, DMPUtilities.JupiterWriteTest12.JupiterWrite).insertDRWSampleRemarkPw(inValue)
            Return retVal.[return]
        End Function
        
        ''' <summary>
        ''' Contract member for insertFieldWatCondPw. It forwards the request unchanged.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function JupiterWriteTest12_JupiterWrite_insertFieldWatCondPw(ByVal request As DMPUtilities.JupiterWriteTest12.insertFieldWatCondPwRequest) As DMPUtilities.JupiterWriteTest12.insertFieldWatCondPwResponse Implements DMPUtilities.JupiterWriteTest12.JupiterWrite.insertFieldWatCondPw
            Return MyBase.Channel.insertFieldWatCondPw(request)
        End Function
        
        ''' <summary>
        ''' Sends one fieldWatCond and returns elementError(). Its delete form takes boreholeNo and
        ''' permissionid, the same pair as deleteBoreCatchCondPw.
        ''' </summary>
        Public Function insertFieldWatCondPw(ByVal fieldWatCond As DMPUtilities.JupiterWriteTest12.fieldWatCond) As DMPUtilities.JupiterWriteTest12.elementError()
            Dim inValue As DMPUtilities.JupiterWriteTest12.insertFieldWatCondPwRequest = New DMPUtilities.JupiterWriteTest12.insertFieldWatCondPwRequest()
            inValue.fieldWatCond = fieldWatCond
            Dim retVal As DMPUtilities.JupiterWriteTest12.insertFieldWatCondPwResponse = CType(Me, DMPUtilities.JupiterWriteTest12.JupiterWrite).insertFieldWatCondPw(inValue)
            Return retVal.[return]
        End Function
        
        ''' <summary>
        ''' Contract member for insertFieldWatSoilTypePw. It forwards the request unchanged.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function JupiterWriteTest12_JupiterWrite_insertFieldWatSoilTypePw(ByVal request As DMPUtilities.JupiterWriteTest12.insertFieldWatSoilTypePwRequest) As DMPUtilities.JupiterWriteTest12.insertFieldWatSoilTypePwResponse Implements DMPUtilities.JupiterWriteTest12.JupiterWrite.insertFieldWatSoilTypePw
            Return MyBase.Channel.insertFieldWatSoilTypePw(request)
        End Function
        
        ''' <summary>
        ''' Sends one fieldWatSoilType. Its delete form puts subsoiltype ahead of boreholeNo, two
        ''' String parameters side by side that the compiler cannot keep apart.
        ''' </summary>
        Public Function insertFieldWatSoilTypePw(ByVal fieldWatSoilType As DMPUtilities.JupiterWriteTest12.fieldWatSoilType) As DMPUtilities.JupiterWriteTest12.elementError()
            Dim inValue As DMPUtilities.JupiterWriteTest12.insertFieldWatSoilTypePwRequest = New DMPUtilities.JupiterWriteTest12.insertFieldWatSoilTypePwRequest()
            inValue.fieldWatSoilType = fieldWatSoilType
            Dim retVal As DMPUtilities.JupiterWriteTest12.insertFieldWatSoilTypePwResponse = CType(Me, DMPUtilities.JupiterWriteTest12.JupiterWrite).insertFieldWatSoilTypePw(inValue)
            Return retVal.[return]
        End Function
        
        ''' <summary>
        ''' Contract member for insertGRWChemAnalysisPw. It forwards the request unchanged.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function JupiterWriteTest12_JupiterWrite_insertGRWChemAnalysisPw(ByVal request As DMPUtilities.JupiterWriteTest12.insertGRWChemAnalysisPwRequest) As DMPUtilities.JupiterWriteTest12.insertGRWChemAnalysisPwResponse Implements DMPUtilities.JupiterWriteTest12.JupiterWrite.insertGRWChemAnalysisPw
            Return MyBase.Channel.insertGRWChemAnalysisPw(request)
        End Function
        
        ''' <summary>
        ''' Counterpart of insertDRWChemAnalysisPw for a grwChemAnalysis. Here the request field is
        ''' named grwChemAnalysis rather than analysis, so the two request classes differ in field
        ''' name as well as type.
        ''' </summary>
        Public Function insertGRWChemAnalysisPw(ByVal grwChemAnalysis As DMPUtilities.JupiterWriteTest12.grwChemAnalysis) As DMPUtilities.JupiterWriteTest12.elementError()
            Dim inValue As DMPUtilities.JupiterWriteTest12.insertGRWChemAnalysisPwRequest = New DMPUtilities.JupiterWriteTest12.insertGRWChemAnalysisPwRequest()
            inValue.grwChemAnalysis = grwChemAnalysis
            Dim retVal As DMPUtilities.JupiterWriteTest12.insertGRWChemAnalysisPwResponse = CType(Me, DMPUtilities.JupiterWriteTest12.JupiterWrite).insertGRWChemAnalysisPw(inValue)
            Return retVal.[return]
        End Function
        
        ''' <summary>
        ''' Contract member for insertGRWChemSamplePw. Its reply class is
        ''' insertGRWChemSamplePwResponse1.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function JupiterWriteTest12_JupiterWrite_insertGRWChemSamplePw(ByVal request As DMPUtilities.JupiterWriteTest12.insertGRWChemSamplePwRequest) As DMPUtilities.JupiterWriteTest12.insertGRWChemSamplePwResponse1 Implements DMPUtilities.JupiterWriteTest12.JupiterWrite.insertGRWChemSamplePw
            Return MyBase.Channel.insertGRWChemSamplePw(request)
        End Function
        
        ''' <summary>
        ''' Returns a newGrwChemSampleRet. The grw analysis and remark deletes take the same kind of
        ''' sampleid as the drw ones, but they are separate operations, and a sampleid is sent only
        ''' to the family it is passed to.
        ''' </summary>
        Public Function insertGRWChemSamplePw(ByVal grwChemSample As DMPUtilities.JupiterWriteTest12.grwChemSample) As DMPUtilities.JupiterWriteTest12.newGrwChemSampleRet
            Dim inValue As DMPUtilities.JupiterWriteTest12.insertGRWChemSamplePwRequest = New DMPUtilities.JupiterWriteTest12.insertGRWChemSamplePwRequest()
            inValue.grwChemSample = grwChemSample
            Dim retVal As DMPUtilities.JupiterWriteTest12.insertGRWChemSamplePwResponse1 = CType(Me, DMPUtilities.JupiterWriteTest12.JupiterWrite).insertGRWChemSamplePw(inValue)
            Return retVal.[return]
        End Function
        
        ''' <summary>
        ''' Contract member for insertGRWSampleRemarkPw. It forwards the request unchanged.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function JupiterWriteTest12_JupiterWrite_insertGRWSampleRemarkPw(ByVal request As DMPUtilities.JupiterWriteTest12.insertGRWSampleRemarkPwRequest) As DMPUtilities.JupiterWriteTest12.insertGRWSampleRemarkPwResponse Implements DMPUtilities.JupiterWriteTest12.JupiterWrite.insertGRWSampleRemarkPw
            Return MyBase.Channel.insertGRWSampleRemarkPw(request)
        End Function
        
        ''' <summary>
        ''' Sends one grwSampleRemark and returns elementError(). deleteGRWSampleRemarkPw removes it
        ''' by sampleid and remarkid.
        ''' </summary>
        Public Function insertGRWSampleRemarkPw(ByVal grwSampleRemark As DMPUtilities.JupiterWriteTest12.grwSampleRemark) As DMPUtilities.JupiterWriteTest12.elementError()
            Dim inValue As DMPUtilities.JupiterWriteTest12.insertGRWSampleRemarkPwRequest = New DMPUtilities.JupiterWriteTest12.insertGRWSampleRemarkPwRequest()
            inValue.grwSampleRemark = grwSampleRemark
            Dim retVal As DMPUtilities.JupiterWriteTest12.insertGRWSampleRemarkPwResponse = CType(Me, DMPUtilities.JupiterWriteTest12.JupiterWrite).insertGRWSampleRemarkPw(inValue)
            Return retVal.[return]
        End Function
        
        ''' <summary>
        ''' Contract member for insertIntakeCatchmentPw. It forwards the request unchanged.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function JupiterWriteTest12_JupiterWrite_insertIntakeCatchmentPw(ByVal request As DMPUtilities.JupiterWriteTest12.insertIntakeCatchmentPwRequest) As DMPUtilities.JupiterWriteTest12.insertIntakeCatchmentPwResponse Implements DMPUtilities.JupiterWriteTest12.JupiterWrite.insertIntakeCatchmentPw
            Return MyBase.Channel.insertIntakeCatchmentPw(request)
        End Function
        
        ''' <summary>
        ''' Sends one intakeCatchment. Its delete takes startdate before intakeplantid, the reverse
        ''' of deleteWRRSupplyPw, which takes plantid first, so argument order has to be checked per
        ''' operation.
        ''' </summary>
        Public Function insertIntakeCatchmentPw(ByVal intakeCatchment As DMPUtilities.JupiterWriteTest12.intakeCatchment) As DMPUtilities.JupiterWriteTest12.elementError()
            Dim inValue As DMPUtilities.JupiterWriteTest12.insertIntakeCatchmentPwRequest = New DMPUtilities.JupiterWriteTest12.insertIntakeCatchmentPwRequest()
            inValue.intakeCatchment = intakeCatchment
            Dim retVal As DMPUtilities.JupiterWriteTest12.insertIntakeCatchmentPwResponse = CType(Me, DMPUtilities.JupiterWriteTest12.JupiterWrite).insertIntakeCatchmentPw(inValue)
            Return retVal.[return]
        End Function
        
        ''' <summary>
        ''' Contract member for insertMeasuringStationPw. Its reply class is
        ''' insertMeasuringStationPwResponse1.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function JupiterWriteTest12_JupiterWrite_insertMeasuringStationPw(ByVal request As DMPUtilities.JupiterWriteTest12.insertMeasuringStationPwRequest) As DMPUtilities.JupiterWriteTest12.insertMeasuringStationPwResponse1 Implements DMPUtilities.JupiterWriteTest12.JupiterWrite.insertMeasuringStationPw
            Return MyBase.Channel.insertMeasuringStationPw(request)
        End Function
        
        ''' <summary>
        ''' Returns a newMeasuringStationRet. The delete counterpart needs only measuringstationid,
        ''' and the update returns elementError().
        ''' </summary>
        Public Function insertMeasuringStationPw(ByVal measuringStation As DMPUtilities.JupiterWriteTest12.measuringStation) As DMPUtilities.JupiterWriteTest12.newMeasuringStationRet
            Dim inValue As DMPUtilities.JupiterWriteTest12.insertMeasuringStationPwRequest = New DMPUtilities.JupiterWriteTest12.insertMeasuringStationPwRequest()
            inValue.measuringStation = measuringStation
            Dim retVal As DMPUtilities.JupiterWriteTest12.insertMeasuringStationPwResponse1 = CType(Me, DMPUtilities.JupiterWriteTest12.JupiterWrite).insertMeasuringStationPw(inValue)
            Return retVal.[return]
        End Function
        
        ''' <summary>
        ''' Contract member for insertSupplAnalysesParamPw. It forwards the request unchanged.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function JupiterWriteTest12_JupiterWrite_insertSupplAnalysesParamPw(ByVal request As DMPUtilities.JupiterWriteTest12.insertSupplAnalysesParamPwRequest) As DMPUtilities.JupiterWriteTest12.insertSupplAnalysesParamPwResponse Implements DMPUtilities.JupiterWriteTest12.JupiterWrite.insertSupplAnalysesParamPw
            Return MyBase.Channel.insertSupplAnalysesParamPw(request)
        End Function
        
        ''' <summary>
        ''' The operation name reads SupplAnalyses, the type is supplAnalyseParam, the request field
        ''' is supplantAnalyseParam and the delete is deleteSupplAnalyseParamPw. Each spelling has
        ''' to be used exactly as declared.
        ''' </summary>
        Public Function insertSupplAnalysesParamPw(ByVal supplantAnalyseParam As DMPUtilities.JupiterWriteTest12.supplAnalyseParam) As DMPUtilities.JupiterWriteTest12.elementError()
            Dim inValue As DMPUtilities.JupiterWriteTest12.insertSupplAnalysesParamPwRequest = New DMPUtilities.JupiterWriteTest12.insertSupplAnalysesParamPwRequest()
            inValue.supplantAnalyseParam = supplantAnalyseParam
            Dim retVal As DMPUtilities.JupiterWriteTest12.insertSupplAnalysesParamPwResponse = CType(Me, DMPUtilities.JupiterWriteTest12.JupiterWrite).insertSupplAnalysesParamPw(inValue)
            Return retVal.[return]
        End Function
        
        ''' <summary>
        ''' Contract member for insertTreatmentPlantPw. It forwards the request unchanged.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function JupiterWriteTest12_JupiterWrite_insertTreatmentPlantPw(ByVal request As DMPUtilities.JupiterWriteTest12.insertTreatmentPlantPwRequest) As DMPUtilities.JupiterWriteTest12.insertTreatmentPlantPwResponse Implements DMPUtilities.JupiterWriteTest12.JupiterWrite.insertTreatmentPlantPw
            Return MyBase.Channel.insertTreatmentPlantPw(request)
        End Function
        
        ''' <summary>
        ''' Sends one treatmentPlant and returns elementError(). Removal uses plantid together with
        ''' treatmentplantno, so one plantid can appear with several treatmentplantno values.
        ''' </summary>
        Public Function insertTreatmentPlantPw(ByVal treatmentPlant As DMPUtilities.JupiterWriteTest12.treatmentPlant) As DMPUtilities.JupiterWriteTest12.elementError()
            Dim inValue As DMPUtilities.JupiterWriteTest12.insertTreatmentPlantPwRequest = New DMPUtilities.JupiterWriteTest12.insertTreatmentPlantPwRequest()
            inValue.treatmentPlant = treatmentPlant
            Dim retVal As DMPUtilities.JupiterWriteTest12.insertTreatmentPlantPwResponse = CType(Me, DMPUtilities.JupiterWriteTest12.JupiterWrite).insertTreatmentPlantPw(inValue)
            Return retVal.[return]
        End Function
        
        ''' <summary>
        ''' Contract member for insertWRRCatchmentPw. Its reply class is
        ''' insertWRRCatchmentPwResponse1.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function JupiterWriteTest12_JupiterWrite_insertWRRCatchmentPw(ByVal request As DMPUtilities.JupiterWriteTest12.insertWRRCatchmentPwRequest) As DMPUtilities.JupiterWriteTest12.insertWRRCatchmentPwResponse1 Implements DMPUtilities.JupiterWriteTest12.JupiterWrite.insertWRRCatchmentPw
            Return MyBase.Channel.insertWRRCatchmentPw(request)
        End Function
        
        ''' <summary>
        ''' Returns a newWrrCatchmentRet. The delete counterpart takes a single plantcatchmentid.
        ''' </summary>
        Public Function insertWRRCatchmentPw(ByVal wrrCatchment As DMPUtilities.JupiterWriteTest12.wrrCatchment) As DMPUtilities.JupiterWriteTest12.newWrrCatchmentRet
            Dim inValue As DMPUtilities.JupiterWriteTest12.insertWRRCatchmentPwRequest = New DMPUtilities.JupiterWriteTest12.insertWRRCatchmentPwRequest()
            inValue.wrrCatchment = wrrCatchment
            Dim retVal As DMPUtilities.JupiterWriteTest12.insertWRRCatchmentPwResponse1 = CType(Me, DMPUtilities.JupiterWriteTest12.JupiterWrite).insertWRRCatchmentPw(inValue)
            Return retVal.[return]
        End Function
        
        ''' <summary>
        ''' Contract member for insertWRRExportPw. It forwards the request unchanged.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function JupiterWriteTest12_JupiterWrite_insertWRRExportPw(ByVal request As DMPUtilities.JupiterWriteTest12.insertWRRExportPwRequest) As DMPUtilities.JupiterWriteTest12.insertWRRExportPwResponse Implements DMPUtilities.JupiterWriteTest12.JupiterWrite.insertWRRExportPw
            Return MyBase.Channel.insertWRRExportPw(request)
        End Function
        
        ''' <summary>
        ''' Sends one wrrExport and returns elementError(). deleteWRRExportPw removes it by the
        ''' Integer expid.
        ''' </summary>
        Public Function insertWRRExportPw(ByVal wrrExport As DMPUtilities.JupiterWriteTest12.wrrExport) As DMPUtilities.JupiterWriteTest12.elementError()
            Dim inValue As DMPUtilities.JupiterWriteTest12.insertWRRExportPwRequest = New DMPUtilities.JupiterWriteTest12.insertWRRExportPwRequest()
            inValue.wrrExport = wrrExport
            Dim retVal As DMPUtilities.JupiterWriteTest12.insertWRRExportPwResponse = CType(Me, DMPUtilities.JupiterWriteTest12.JupiterWrite).insertWRRExportPw(inValue)
            Return retVal.[return]
        End Function
        
        ''' <summary>
        ''' Contract member for insertWRRFeeBillPw. It forwards the request unchanged.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function JupiterWriteTest12_JupiterWrite_insertWRRFeeBillPw(ByVal request As DMPUtilities.JupiterWriteTest12.insertWRRFeeBillPwRequest) As DMPUtilities.JupiterWriteTest12.insertWRRFeeBillPwResponse Implements DMPUtilities.JupiterWriteTest12.JupiterWrite.insertWRRFeeBillPw
            Return MyBase.Channel.insertWRRFeeBillPw(request)
        End Function
        
        ''' <summary>
        ''' Sends one wrrFeeBill. Its delete takes year as a full Date rather than an Integer year,
        ''' plus a plantid, so the caller must build a Date value for the year.
        ''' </summary>
        Public Function insertWRRFeeBillPw(ByVal wrrFeeBill As DMPUtilities.JupiterWriteTest12.wrrFeeBill) As DMPUtilities.JupiterWriteTest12.elementError()
            Dim inValue As DMPUtilities.JupiterWriteTest12.insertWRRFeeBillPwRequest = New DMPUtilities.JupiterWriteTest12.insertWRRFeeBillPwRequest()
            inValue.wrrFeeBill = wrrFeeBill
            Dim retVal As DMPUtilities.JupiterWriteTest12.insertWRRFeeBillPwResponse = CType(Me, DMPUtilities.JupiterWriteTest12.JupiterWrite).insertWRRFeeBillPw(inValue)
            Return retVal.[return]
        End Function
        
        ''' <summary>
        ''' Contract member for insertWRRSupplyPw. It forwards the request unchanged.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function JupiterWriteTest12_JupiterWrite_insertWRRSupplyPw(ByVal request As DMPUtilities.JupiterWriteTest12.insertWRRSupplyPwRequest) As DMPUtilities.JupiterWriteTest12.insertWRRSupplyPwResponse Implements DMPUtilities.JupiterWriteTest12.JupiterWrite.insertWRRSupplyPw
            Return MyBase.Channel.insertWRRSupplyPw(request)
        End Function
        
        ''' <summary>
        ''' Sends one wrrSupply and returns elementError(). Removal needs plantid, startdate and
        ''' supplytype, in that order.
        ''' </summary>
        Public Function insertWRRSupplyPw(ByVal wrrSupply As DMPUtilities.JupiterWriteTest12.wrrSupply) As DMPUtilities.JupiterWriteTest12.elementError()
            Dim inValue As DMPUtilities.JupiterWriteTest12.insertWRRSupplyPwRequest = New DMPUtilities.JupiterWriteTest12.insertWRRSupplyPwRequest()
            inValue.wrrSupply = wrrSupply
            Dim retVal As DMPUtilities.JupiterWriteTest12.insertWRRSupplyPwResponse = CType(Me, DMPUtilities.JupiterWriteTest12.JupiterWrite).insertWRRSupplyPw(inValue)
            Return retVal.[return]
        End Function
        
        ''' <summary>
        ''' Contract member for insertWRRWatCourDrainPw. Its reply class is
        ''' insertWRRWatCourDrainPwResponse1.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function JupiterWriteTest12_JupiterWrite_insertWRRWatCourDrainPw(ByVal request As DMPUtilities.JupiterWriteTest12.insertWRRWatCourDrainPwRequest) As DMPUtilities.JupiterWriteTest12.insertWRRWatCourDrainPwResponse1 Implements DMPUtilities.JupiterWriteTest12.JupiterWrite.insertWRRWatCourDrainPw
            Return MyBase.Channel.insertWRRWatCourDrainPw(request)
        End Function
        
        ''' <summary>
        ''' Returns a newWrrWatCourDrainRet. The delete counterpart takes only drainageareaid.
        ''' </summary>
        Public Function insertWRRWatCourDrainPw(ByVal wrrWatCourDrain As DMPUtilities.JupiterWriteTest12.wrrWatCourDrain) As DMPUtilities.JupiterWriteTest12.newWrrWatCourDrainRet
            Dim inValue As DMPUtilities.JupiterWriteTest12.insertWRRWatCourDrainPwRequest = New DMPUtilities.JupiterWriteTest12.insertWRRWatCourDrainPwRequest()
            inValue.wrrWatCourDrain = wrrWatCourDrain
            Dim retVal As DMPUtilities.JupiterWriteTest12.insertWRRWatCourDrainPwResponse1 = CType(Me, DMPUtilities.JupiterWriteTest12.JupiterWrite).insertWRRWatCourDrainPw(inValue)
            Return retVal.[return]
        End Function
        
        ''' <summary>
        ''' Contract member for insertWRRWatCourInfluPw. It forwards the request unchanged.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function JupiterWriteTest12_JupiterWrite_insertWRRWatCourInfluPw(ByVal request As DMPUtilities.JupiterWriteTest12.insertWRRWatCourInfluPwRequest) As DMPUtilities.JupiterWriteTest12.insertWRRWatCourInfluPwResponse Implements DMPUtilities.JupiterWriteTest12.JupiterWrite.insertWRRWatCourInfluPw
            Return MyBase.Channel.insertWRRWatCourInfluPw(request)
        End Function
        
        ''' <summary>
        ''' Sends one wrrWatCourInflu and returns elementError(). deleteWRRWatCourInfluPw removes it
        ''' by watercourseinfluenceid.
        ''' </summary>
        Public Function insertWRRWatCourInfluPw(ByVal wrrWatCourInflu As DMPUtilities.JupiterWriteTest12.wrrWatCourInflu) As DMPUtilities.JupiterWriteTest12.elementError()
            Dim inValue As DMPUtilities.JupiterWriteTest12.insertWRRWatCourInfluPwRequest = New DMPUtilities.JupiterWriteTest12.insertWRRWatCourInfluPwRequest()
            inValue.wrrWatCourInflu = wrrWatCourInflu
            Dim retVal As DMPUtilities.JupiterWriteTest12.insertWRRWatCourInfluPwResponse = CType(Me, DMPUtilities.JupiterWriteTest12.JupiterWrite).insertWRRWatCourInfluPw(inValue)
            Return retVal.[return]
        End Function
        
        ''' <summary>
        ''' Contract member for updateAdministratorPw. Every update operation in this class returns
        ''' an elementError array, whatever its insert counterpart returns.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function JupiterWriteTest12_JupiterWrite_updateAdministratorPw(ByVal request As DMPUtilities.JupiterWriteTest12.updateAdministratorPwRequest) As DMPUtilities.JupiterWriteTest12.updateAdministratorPwResponse Implements DMPUtilities.JupiterWriteTest12.JupiterWrite.updateAdministratorPw
            Return MyBase.Channel.updateAdministratorPw(request)
        End Function
        
        ''' <summary>
        ''' Wraps administrator in the request field named administrator, where the insert uses
        ''' admin. The object is sent whole, so every field it carries reaches the service, whether
        ''' or not it changed.
        ''' </summary>
        Public Function updateAdministratorPw(ByVal administrator As DMPUtilities.JupiterWriteTest12.administrator) As DMPUtilities.JupiterWriteTest12.elementError()
            Dim inValue As DMPUtilities.JupiterWriteTest12.updateAdministratorPwRequest = New DMPUtilities.JupiterWriteTest12.updateAdministratorPwRequest()
            inValue.administrator = administrator
            Dim retVal As DMPUtilities.JupiterWriteTest12.updateAdministratorPwResponse = CType(Me, DMPUtilities.JupiterWriteTest12.JupiterWrite).updateAdministratorPw(inValue)
            Return retVal.[return]
        End Function
        
        ''' <summary>
        ''' Contract member for updateDRWPlantPw. It forwards the request unchanged.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function JupiterWriteTest12_JupiterWrite_updateDRWPlantPw(ByVal request As DMPUtilities.JupiterWriteTest12.updateDRWPlantPwRequest) As DMPUtilities.JupiterWriteTest12.updateDRWPlantPwResponse Implements DMPUtilities.JupiterWriteTest12.JupiterWrite.updateDRWPlantPw
            Return MyBase.Channel.updateDRWPlantPw(request)
        End Function
        
        ''' <summary>
        ''' Takes the same drwPlant type as insertDRWPlantPw and fills a field also named plant, yet
        ''' the reply is an elementError array rather than a newPlantIdRet.
        ''' </summary>
        Public Function updateDRWPlantPw(ByVal plant As DMPUtilities.JupiterWriteTest12.drwPlant) As DMPUtilities.JupiterWriteTest12.elementError()
            Dim inValue As DMPUtilities.JupiterWriteTest12.updateDRWPlantPwRequest = New DMPUtilities.JupiterWriteTest12.updateDRWPlantPwRequest()
            inValue.plant = plant
            Dim retVal As DMPUtilities.JupiterWriteTest12.updateDRWPlantPwResponse = CType(Me, DMPUtilities.JupiterWriteTest12.JupiterWrite).updateDRWPlantPw(inValue)
            Return retVal.[return]
        End Function
        
        ''' <summary>
        ''' Contract member for updateDRWPlantCompanyTypePw. It forwards the request unchanged.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function JupiterWriteTest12_JupiterWrite_updateDRWPlantCompanyTypePw(ByVal request As DMPUtilities.JupiterWriteTest12.updateDRWPlantCompanyTypePwRequest) As DMPUtilities.JupiterWriteTest12.updateDRWPlantCompanyTypePwResponse Implements DMPUtilities.JupiterWriteTest12.JupiterWrite.updateDRWPlantCompanyTypePw
            Return MyBase.Channel.updateDRWPlantCompanyTypePw(request)
        End Function
        
        ''' <summary>
        ''' Mirrors the insert, with the same type, the same field name plantCompanyType and the
        ''' same elementError() result. Only the request and reply classes differ.
        ''' </summary>
        Public Function updateDRWPlantCompanyTypePw(ByVal plantCompanyType As DMPUtilities.JupiterWriteTest12.drwPlantCompanyType) As DMPUtilities.JupiterWriteTest12.elementError()
            Dim inValue As DMPUtilities.JupiterWriteTest12.updateDRWPlantCompanyTypePwRequest = New DMPUtilities.JupiterWriteTest12.updateDRWPlantCompanyTypePwRequest()
            inValue.plantCompanyType = plantCompanyType
            Dim retVal As DMPUtilities.JupiterWriteTest12.updateDRWPlantCompanyTypePwResponse = CType(Me, DMPUtilities.JupiterWriteTest12.JupiterWrite).updateDRWPlantCompanyTypePw(inValue)
            Return retVal.[return]
        End Function
        
        ''' <summary>
        ''' Contract member for updateDRWChemSamplePw. It forwards the request unchanged.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function JupiterWriteTest12_JupiterWrite_updateDRWChemSamplePw(ByVal request As DMPUtilities.JupiterWriteTest12.updateDRWChemSamplePwRequest) As DMPUtilities.JupiterWriteTest12.updateDRWChemSamplePwResponse Implements DMPUtilities.JupiterWriteTest12.JupiterWrite.updateDRWChemSamplePw
            Return MyBase.Channel.updateDRWChemSamplePw(request)
        End Function
        
        ''' <summary>
        ''' Uses the field name sample, as the insert does, but returns elementError() where the
        ''' insert returns a newDrwChemSampleRet.
        ''' </summary>
        Public Function updateDRWChemSamplePw(ByVal sample As DMPUtilities.JupiterWriteTest12.drwChemSample) As DMPUtilities.JupiterWriteTest12.elementError()
            Dim inValue As DMPUtilities.JupiterWriteTest12.updateDRWChemSamplePwRequest = New DMPUtilities.JupiterWriteTest12.updateDRWChemSamplePwRequest()
            inValue.sample = sample
            Dim retVal As DMPUtilities.JupiterWriteTest12.updateDRWChemSamplePwResponse = CType(Me, DMPUtilities.JupiterWriteTest12.JupiterWrite).updateDRWChemSamplePw(inValue)
            Return retVal.[return]
        End Function
        
        ''' <summary>
        ''' Contract member for updateDRWChemAnalysisPw. It forwards the request unchanged.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function JupiterWriteTest12_JupiterWrite_updateDRWChemAnalysisPw(ByVal request As DMPUtilities.JupiterWriteTest12.updateDRWChemAnalysisPwRequest) As DMPUtilities.JupiterWriteTest12.updateDRWChemAnalysisPwResponse Implements DMPUtilities.JupiterWriteTest12.JupiterWrite.updateDRWChemAnalysisPw
            Return MyBase.Channel.updateDRWChemAnalysisPw(request)
        End Function
        
        ''' <summary>
        ''' Sends the drwChemAnalysis in the field named analysis, as the insert does. Both return
        ''' an elementError array.
        ''' </summary>
        Public Function updateDRWChemAnalysisPw(ByVal analysis As DMPUtilities.JupiterWriteTest12.drwChemAnalysis) As DMPUtilities.JupiterWriteTest12.elementError()
            Dim inValue As DMPUtilities.JupiterWriteTest12.updateDRWChemAnalysisPwRequest = New DMPUtilities.JupiterWriteTest12.updateDRWChemAnalysisPwRequest()
            inValue.analysis = analysis
            Dim retVal As DMPUtilities.JupiterWriteTest12.updateDRWChemAnalysisPwResponse = CType(Me, DMPUtilities.JupiterWriteTest12.JupiterWrite).updateDRWChemAnalysisPw(inValue)
            Return retVal.[return]
        End Function
        
        ''' <summary>
        ''' Contract member for updateWatLevelPw. It forwards the request unchanged.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function JupiterWriteTest12_JupiterWrite_updateWatLevelPw(ByVal request As DMPUtilities.JupiterWriteTest12.updateWatLevelPwRequest) As DMPUtilities.JupiterWriteTest12.updateWatLevelPwResponse Implements DMPUtilities.JupiterWriteTest12.JupiterWrite.updateWatLevelPw
            Return MyBase.Channel.updateWatLevelPw(request)
        End Function
        
        ''' <summary>
        ''' Sends a watlevel in the watLevel field, the same field name the insert uses, and returns
        ''' elementError().
        ''' </summary>
        Public Function updateWatLevelPw(ByVal watLevel As DMPUtilities.JupiterWriteTest12.watlevel) As DMPUtilities.JupiterWriteTest12.elementError()
            Dim inValue As DMPUtilities.JupiterWriteTest12.updateWatLevelPwRequest = New DMPUtilities.JupiterWriteTest12.updateWatLevelPwRequest()
            inValue.watLevel = watLevel
            Dim retVal As DMPUtilities.JupiterWriteTest12.updateWatLevelPwResponse = CType(Me, DMPUtilities.JupiterWriteTest12.JupiterWrite).updateWatLevelPw(inValue)
            Return retVal.[return]
        End Function
        
        ''' <summary>
        ''' Contract member for updateWatLevMpPw. It forwards the request unchanged.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function JupiterWriteTest12_JupiterWrite_updateWatLevMpPw(ByVal request As DMPUtilities.JupiterWriteTest12.updateWatLevMpPwRequest) As DMPUtilities.JupiterWriteTest12.updateWatLevMpPwResponse Implements DMPUtilities.JupiterWriteTest12.JupiterWrite.updateWatLevMpPw
            Return MyBase.Channel.updateWatLevMpPw(request)
        End Function
        
        ''' <summary>
        ''' Sends a watlevMp in the watLevMp field and returns the reply's elementError array
        ''' unchanged.
        ''' </summary>
        Public Function updateWatLevMpPw(ByVal watLevMp As DMPUtilities.JupiterWriteTest12.watlevMp) As DMPUtilities.JupiterWriteTest12.elementError()
            Dim inValue As DMPUtilities.JupiterWriteTest12.updateWatLevMpPwRequest = New DMPUtilities.JupiterWriteTest12.updateWatLevMpPwRequest()
            inValue.watLevMp = watLevMp
            Dim retVal As DMPUtilities.JupiterWriteTest12.updateWatLevMpPwResponse = CType(Me, DMPUtilities.JupiterWriteTest12.JupiterWrite).updateWatLevMpPw(inValue)
            Return retVal.[return]
        End Function
        
        ''' <summary>
        ''' Contract member for updateBoreCatchCondPw. It forwards the request unchanged.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function JupiterWriteTest12_JupiterWrite_updateBoreCatchCondPw(ByVal request As DMPUtilities.JupiterWriteTest12.updateBoreCatchCondPwRequest) As DMPUtilities.JupiterWriteTest12.updateBoreCatchCondPwResponse Implements DMPUtilities.JupiterWriteTest12.JupiterWrite.updateBoreCatchCondPw
            Return MyBase.Channel.updateBoreCatchCondPw(request)
        End Function
        
        ''' <summary>
        ''' Sends a whole boreCatchCond. Unlike the delete, which needs only boreholeNo and
        ''' permissionid, the update carries the complete object.
        ''' </summary>
        Public Function updateBoreCatchCondPw(ByVal boreCatchCond As DMPUtilities.JupiterWriteTest12.boreCatchCond) As DMPUtilities.JupiterWriteTest12.elementError()
            Dim inValue As DMPUtilities.JupiterWriteTest12.updateBoreCatchCondPwRequest = New DMPUtilities.JupiterWriteTest12.updateBoreCatchCondPwRequest()
            inValue.boreCatchCond = boreCatchCond
            Dim retVal As DMPUtilities.JupiterWriteTest12.updateBoreCatchCondPwResponse = CType(Me, DMPUtilities.JupiterWriteTest12.JupiterWrite).updateBoreCatchCondPw(inValue)
            Return retVal.[return]
        End Function
        
        ''' <summary>
        ''' Contract member for updateCatchPermPw. It forwards the request unchanged.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function JupiterWriteTest12_JupiterWrite_updateCatchPermPw(ByVal request As DMPUtilities.JupiterWriteTest12.updateCatchPermPwRequest) As DMPUtilities.JupiterWriteTest12.updateCatchPermPwResponse Implements DMPUtilities.JupiterWriteTest12.JupiterWrite.updateCatchPermPw
            Return MyBase.Channel.updateCatchPermPw(request)
        End Function
        
        ''' <summary>
        ''' Returns elementError() where insertCatchPermPw returns a newCatchPermRet, so code shared
        ''' between insert and update paths cannot treat the two results alike.
        ''' </summary>
        Public Function updateCatchPermPw(ByVal catchPerm As DMPUtilities.JupiterWriteTest12.catchPerm) As DMPUtilities.JupiterWriteTest12.elementError()
            Dim inValue As DMPUtilities.JupiterWriteTest12.updateCatchPermPwRequest = New DMPUtilities.JupiterWriteTest12.updateCatchPermPwRequest()
            inValue.catchPerm = catchPerm
            Dim retVal As DMPUtilities.JupiterWriteTest12.updateCatchPermPwResponse = CType(Me, DMPUtilities.JupiterWriteTest12.JupiterWrite).updateCatchPermPw(inValue)
            Return retVal.[return]
        End Function
        
        ''' <summary>
        ''' Contract member for updateDRWFirmPw. It forwards the request unchanged.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function JupiterWriteTest12_JupiterWrite_updateDRWFirmPw(ByVal request As DMPUtilities.JupiterWriteTest12.updateDRWFirmPwRequest) As DMPUtilities.JupiterWriteTest12.updateDRWFirmPwResponse Implements DMPUtilities.JupiterWriteTest12.JupiterWrite.updateDRWFirmPw
            Return MyBase.Channel.updateDRWFirmPw(request)
        End Function
        
        ''' <summary>
        ''' Sends a drwFirm in the field drwFirm and returns elementError(), in contrast to the
        ''' newDrwFirmRet from the insert.
        ''' </summary>
        Public Function updateDRWFirmPw(ByVal drwFirm As DMPUtilities.JupiterWriteTest12.drwFirm) As DMPUtilities.JupiterWriteTest12.elementError()
            Dim inValue As DMPUtilities.JupiterWriteTest12.updateDRWFirmPwRequest = New DMPUtilities.JupiterWriteTest12.updateDRWFirmPwRequest()
            inValue.drwFirm = drwFirm
            Dim retVal As DMPUtilities.JupiterWriteTest12.updateDRWFirmPwResponse = CType(Me, DMPUtilities.JupiterWriteTest12.JupiterWrite).updateDRWFirmPw(inValue)
            Return retVal.[return]
        End Function
        
        ''' <summary>
        ''' Contract member for updateDRWFirmRefPw. It forwards the request unchanged.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function JupiterWriteTest12_JupiterWrite_updateDRWFirmRefPw(ByVal request As DMPUtilities.JupiterWriteTest12.updateDRWFirmRefPwRequest) As DMPUtilities.JupiterWriteTest12.updateDRWFirmRefPwResponse Implements DMPUtilities.JupiterWriteTest12.JupiterWrite.updateDRWFirmRefPw
            Return MyBase.Channel.updateDRWFirmRefPw(request)
        End Function
        
        ''' <summary>
        ''' Sends a drwFirmRef and returns elementError(), matching the insert's result type.
        ''' </summary>
        Public Function updateDRWFirmRefPw(ByVal drwFirmRef As DMPUtilities.JupiterWriteTest12.drwFirmRef) As DMPUtilities.JupiterWriteTest12.elementError()
            Dim inValue As DMPUtilities.JupiterWriteTest12.updateDRWFirmRefPwRequest = New DMPUtilities.JupiterWriteTest12.updateDRWFirmRefPwRequest()
            inValue.drwFirmRef = drwFirmRef
            Dim retVal As DMPUtilities.JupiterWriteTest12.updateDRWFirmRefPwResponse = CType(Me, DMPUtilities.JupiterWriteTest12.JupiterWrite).updateDRWFirmRefPw(inValue)
            Return retVal.[return]
        End Function
        
        ''' <summary>
        ''' Contract member for updateDRWPlantLandRegPw. It forwards the request unchanged.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function JupiterWriteTest12_JupiterWrite_updateDRWPlantLandRegPw(ByVal request As DMPUtilities.JupiterWriteTest12.updateDRWPlantLandRegPwRequest) As DMPUtilities.JupiterWriteTest12.updateDRWPlantLandRegPwResponse Implements DMPUtilities.JupiterWriteTest12.JupiterWrite.updateDRWPlantLandRegPw
            Return MyBase.Channel.updateDRWPlantLandRegPw(request)
        End Function
        
        ''' <summary>
        ''' Returns elementError() where the insert returns a newDrwPlantLandRegRet. The field name
        ''' drwPlantLandReg is shared by both requests.
        ''' </summary>
        Public Function updateDRWPlantLandRegPw(ByVal drwPlantLandReg As DMPUtilities.JupiterWriteTest12.drwPlantLandReg) As DMPUtilities.JupiterWriteTest12.elementError()
            Dim inValue As DMPUtilities.JupiterWriteTest12.updateDRWPlantLandRegPwRequest = New DMPUtilities.JupiterWriteTest12.updateDRWPlantLandRegPwRequest()
            inValue.drwPlantLandReg = drwPlantLandReg
            Dim retVal As DMPUtilities.JupiterWriteTest12.updateDRWPlantLandRegPwResponse = CType(Me, DMPUtilities.JupiterWriteTest12.JupiterWrite).updateDRWPlantLandRegPw(inValue)
            Return retVal.[return]
        End Function
        
        ''' <summary>
        ''' Contract member for updateDRWPlantIntakePw. It forwards the request unchanged.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function JupiterWriteTest12_JupiterWrite_updateDRWPlantIntakePw(ByVal request As DMPUtilities.JupiterWriteTest12.updateDRWPlantIntakePwRequest) As DMPUtilities.JupiterWriteTest12.updateDRWPlantIntakePwResponse Implements DMPUtilities.JupiterWriteTest12.JupiterWrite.updateDRWPlantIntakePw
            Return MyBase.Channel.updateDRWPlantIntakePw(request)
        End Function
        
        ''' <summary>
        ''' Sends a drwPlantIntake and returns elementError(), in contrast to the
        ''' newDrwPlantIntakeRet from the insert.
        ''' </summary>
        Public Function updateDRWPlantIntakePw(ByVal drwPlantIntake As DMPUtilities.JupiterWriteTest12.drwPlantIntake) As DMPUtilities.JupiterWriteTest12.elementError()
            Dim inValue As DMPUtilities.JupiterWriteTest12.updateDRWPlantIntakePwRequest = New DMPUtilities.JupiterWriteTest12.updateDRWPlantIntakePwRequest()
            inValue.drwPlantIntake = drwPlantIntake
            Dim retVal As DMPUtilities.JupiterWriteTest12.updateDRWPlantIntakePwResponse = CType(Me, DMPUtilities.JupiterWriteTest12.JupiterWrite).updateDRWPlantIntakePw(inValue)
            Return retVal.[return]
        End Function
        
        ''' <summary>
        ''' Contract member for updateDRWSampleRemarkPw. It forwards the request unchanged.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function JupiterWriteTest12_JupiterWrite_updateDRWSampleRemarkPw(ByVal request As DMPUtilities.JupiterWriteTest12.updateDRWSampleRemarkPwRequest) As DMPUtilities.JupiterWriteTest12.updateDRWSampleRemarkPwResponse Implements DMPUtilities.JupiterWriteTest12.JupiterWrite.updateDRWSampleRemarkPw
            Return MyBase.Channel.updateDRWSampleRemarkPw(request)
        End Function
        
        ''' <summary>
        ''' Sends a drwSampleRemark and returns the reply's elementError array as received.
        ''' </summary>
        Public Function updateDRWSampleRemarkPw(ByVal drwSampleRemark As DMPUtilities.JupiterWriteTest12.drwSampleRemark) As DMPUtilities.JupiterWriteTest12.elementError()
            Dim inValue As DMPUtilities.JupiterWriteTest12.updateDRWSampleRemarkPwRequest = New DMPUtilities.JupiterWriteTest12.updateDRWSampleRemarkPwRequest()
            inValue.drwSampleRemark = drwSampleRemark
            Dim retVal As DMPUtilities.JupiterWriteTest12.updateDRWSampleRemarkPwResponse = CType(Me, DMPUtilities.JupiterWriteTest12.JupiterWrite).updateDRWSampleRemarkPw(inValue)
            Return retVal.[return]
        End Function
        
        ''' <summary>
        ''' Contract member for updateFieldWatCondPw. It forwards the request unchanged.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function JupiterWriteTest12_JupiterWrite_updateFieldWatCondPw(ByVal request As DMPUtilities.JupiterWriteTest12.updateFieldWatCondPwRequest) As DMPUtilities.JupiterWriteTest12.updateFieldWatCondPwResponse Implements DMPUtilities.JupiterWriteTest12.JupiterWrite.updateFieldWatCondPw
            Return MyBase.Channel.updateFieldWatCondPw(request)
        End Function
        
        ''' <summary>
        ''' Sends a fieldWatCond whole, while its delete needs only boreholeNo and permissionid.
        ''' </summary>
        Public Function updateFieldWatCondPw(ByVal fieldWatCond As DMPUtilities.JupiterWriteTest12.fieldWatCond) As DMPUtilities.JupiterWriteTest12.elementError()
            Dim inValue As DMPUtilities.JupiterWriteTest12.updateFieldWatCondPwRequest = New DMPUtilities.JupiterWriteTest12.updateFieldWatCondPwRequest()
            inValue.fieldWatCond = fieldWatCond
            Dim retVal As DMPUtilities.JupiterWriteTest12.updateFieldWatCondPwResponse = CType(Me, DMPUtilities.JupiterWriteTest12.JupiterWrite).updateFieldWatCondPw(inValue)
            Return retVal.[return]
        End Function
        
        ''' <summary>
        ''' Contract member for updateFieldWatSoilTypePw. It forwards the request unchanged.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function JupiterWriteTest12_JupiterWrite_updateFieldWatSoilTypePw(ByVal request As DMPUtilities.JupiterWriteTest12.updateFieldWatSoilTypePwRequest) As DMPUtilities.JupiterWriteTest12.updateFieldWatSoilTypePwResponse Implements DMPUtilities.JupiterWriteTest12.JupiterWrite.updateFieldWatSoilTypePw
            Return MyBase.Channel.updateFieldWatSoilTypePw(request)
        End Function
        
        ''' <summary>
        ''' Sends a fieldWatSoilType and returns elementError(). The same type goes to the insert
        ''' under the same field name.
        ''' </summary>
        Public Function updateFieldWatSoilTypePw(ByVal fieldWatSoilType As DMPUtilities.JupiterWriteTest12.fieldWatSoilType) As DMPUtilities.JupiterWriteTest12.elementError()
            Dim inValue As DMPUtilities.JupiterWriteTest12.updateFieldWatSoilTypePwRequest = New DMPUtilities.JupiterWriteTest12.updateFieldWatSoilTypePwRequest()
            inValue.fieldWatSoilType = fieldWatSoilType
            Dim retVal As DMPUtilities.JupiterWriteTest12.updateFieldWatSoilTypePwResponse = CType(Me, DMPUtilities.JupiterWriteTest12.JupiterWrite).updateFieldWatSoilTypePw(inValue)
            Return retVal.[return]
        End Function
        
        ''' <summary>
        ''' Contract member for updateGRWChemAnalysisPw. It forwards the request unchanged.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function JupiterWriteTest12_JupiterWrite_updateGRWChemAnalysisPw(ByVal request As DMPUtilities.JupiterWriteTest12.updateGRWChemAnalysisPwRequest) As DMPUtilities.JupiterWriteTest12.updateGRWChemAnalysisPwResponse Implements DMPUtilities.JupiterWriteTest12.JupiterWrite.updateGRWChemAnalysisPw
            Return MyBase.Channel.updateGRWChemAnalysisPw(request)
        End Function
        
        ''' <summary>
        ''' Uses the field grwChemAnalysis, not analysis as the drw update does, so request-building
        ''' code cannot be shared across the two families by field name.
        ''' </summary>
        Public Function updateGRWChemAnalysisPw(ByVal grwChemAnalysis As DMPUtilities.JupiterWriteTest12.grwChemAnalysis) As DMPUtilities.JupiterWriteTest12.elementError()
            Dim inValue As DMPUtilities.JupiterWriteTest12.updateGRWChemAnalysisPwRequest = New DMPUtilities.JupiterWriteTest12.updateGRWChemAnalysisPwRequest()
            inValue.grwChemAnalysis = grwChemAnalysis
            Dim retVal As DMPUtilities.JupiterWriteTest12.updateGRWChemAnalysisPwResponse = CType(Me, DMPUtilities.JupiterWriteTest12.JupiterWrite).updateGRWChemAnalysisPw(inValue)
            Return retVal.[return]
        End Function
        
        ''' <summary>
        ''' Contract member for updateGRWChemSamplePw. It forwards the request unchanged.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function JupiterWriteTest12_JupiterWrite_updateGRWChemSamplePw(ByVal request As DMPUtilities.JupiterWriteTest12.updateGRWChemSamplePwRequest) As DMPUtilities.JupiterWriteTest12.updateGRWChemSamplePwResponse Implements DMPUtilities.JupiterWriteTest12.JupiterWrite.updateGRWChemSamplePw
            Return MyBase.Channel.updateGRWChemSamplePw(request)
        End Function
        
        ''' <summary>
        ''' Returns elementError() where the insert returns a newGrwChemSampleRet.
        ''' </summary>
        Public Function updateGRWChemSamplePw(ByVal grwChemSample As DMPUtilities.JupiterWriteTest12.grwChemSample) As DMPUtilities.JupiterWriteTest12.elementError()
            Dim inValue As DMPUtilities.JupiterWriteTest12.updateGRWChemSamplePwRequest = New DMPUtilities.JupiterWriteTest12.updateGRWChemSamplePwRequest()
            inValue.grwChemSample = grwChemSample
            Dim retVal As DMPUtilities.JupiterWriteTest12.updateGRWChemSamplePwResponse = CType(Me, DMPUtilities.JupiterWriteTest12.JupiterWrite).updateGRWChemSamplePw(inValue)
            Return retVal.[return]
        End Function
        
        ''' <summary>
        ''' Contract member for updateGRWSampleRemarkPw. It forwards the request unchanged.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function JupiterWriteTest12_JupiterWrite_updateGRWSampleRemarkPw(ByVal request As DMPUtilities.JupiterWriteTest12.updateGRWSampleRemarkPwRequest) As DMPUtilities.JupiterWriteTest12.updateGRWSampleRemarkPwResponse Implements DMPUtilities.JupiterWriteTest12.JupiterWrite.updateGRWSampleRemarkPw
            Return MyBase.Channel.updateGRWSampleRemarkPw(request)
        End Function
        
        ''' <summary>
        ''' Sends a grwSampleRemark and returns the reply's elementError array unchanged.
        ''' </summary>
        Public Function updateGRWSampleRemarkPw(ByVal grwSampleRemark As DMPUtilities.JupiterWriteTest12.grwSampleRemark) As DMPUtilities.JupiterWriteTest12.elementError()
            Dim inValue As DMPUtilities.JupiterWriteTest12.updateGRWSampleRemarkPwRequest = New DMPUtilities.JupiterWriteTest12.updateGRWSampleRemarkPwRequest()
            inValue.grwSampleRemark = grwSampleRemark
            Dim retVal As DMPUtilities.JupiterWriteTest12.updateGRWSampleRemarkPwResponse = CType(Me, DMPUtilities.JupiterWriteTest12.JupiterWrite).updateGRWSampleRemarkPw(inValue)
            Return retVal.[return]
        End Function
        
        ''' <summary>
        ''' Contract member for updateIntakeCatchmentPw. It forwards the request unchanged.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function JupiterWriteTest12_JupiterWrite_updateIntakeCatchmentPw(ByVal request As DMPUtilities.JupiterWriteTest12.updateIntakeCatchmentPwRequest) As DMPUtilities.JupiterWriteTest12.updateIntakeCatchmentPwResponse Implements DMPUtilities.JupiterWriteTest12.JupiterWrite.updateIntakeCatchmentPw
            Return MyBase.Channel.updateIntakeCatchmentPw(request)
        End Function
        
        ''' <summary>
        ''' Sends an intakeCatchment whole. The delete instead needs startdate and intakeplantid.
        ''' </summary>
        Public Function updateIntakeCatchmentPw(ByVal intakeCatchment As DMPUtilities.JupiterWriteTest12.intakeCatchment) As DMPUtilities.JupiterWriteTest12.elementError()
            Dim inValue As DMPUtilities.JupiterWriteTest12.updateIntakeCatchmentPwRequest = New DMPUtilities.JupiterWriteTest12.updateIntakeCatchmentPwRequest()
            inValue.intakeCatchment = intakeCatchment
            Dim retVal As DMPUtilities.JupiterWriteTest12.updateIntakeCatchmentPwResponse = CType(Me, DMPUtilities.JupiterWriteTest12.JupiterWrite).updateIntakeCatchmentPw(inValue)
            Return retVal.[return]
        End Function
        
        ''' <summary>
        ''' Contract member for updateMeasuringStationPw. It forwards the request unchanged.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function JupiterWriteTest12_JupiterWrite_updateMeasuringStationPw(ByVal request As DMPUtilities.JupiterWriteTest12.updateMeasuringStationPwRequest) As DMPUtilities.JupiterWriteTest12.updateMeasuringStationPwResponse Implements DMPUtilities.JupiterWriteTest12.JupiterWrite.updateMeasuringStationPw
            Return MyBase.Channel.updateMeasuringStationPw(request)
        End Function
        
        ''' <summary>
        ''' Returns elementError() where insertMeasuringStationPw returns a newMeasuringStationRet.
        ''' </summary>
        Public Function updateMeasuringStationPw(ByVal measuringStation As DMPUtilities.JupiterWriteTest12.measuringStation) As DMPUtilities.JupiterWriteTest12.elementError()
            Dim inValue As DMPUtilities.JupiterWriteTest12.updateMeasuringStationPwRequest = New DMPUtilities.JupiterWriteTest12.updateMeasuringStationPwRequest()
            inValue.measuringStation = measuringStation
            Dim retVal As DMPUtilities.JupiterWriteTest12.updateMeasuringStationPwResponse = CType(Me, DMPUtilities.JupiterWriteTest12.JupiterWrite).updateMeasuringStationPw(inValue)
            Return retVal.[return]
        End Function
        
        ''' <summary>
        ''' Contract member for updateSupplAnalysesParamPw. It forwards the request unchanged.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function JupiterWriteTest12_JupiterWrite_updateSupplAnalysesParamPw(ByVal request As DMPUtilities.JupiterWriteTest12.updateSupplAnalysesParamPwRequest) As DMPUtilities.JupiterWriteTest12.updateSupplAnalysesParamPwResponse Implements DMPUtilities.JupiterWriteTest12.JupiterWrite.updateSupplAnalysesParamPw
            Return MyBase.Channel.updateSupplAnalysesParamPw(request)
        End Function
        
        ''' <summary>
        ''' Like the insert, fills the field supplantAnalyseParam with a supplAnalyseParam. The
        ''' operation name again reads SupplAnalyses.
        ''' </summary>
        Public Function updateSupplAnalysesParamPw(ByVal supplantAnalyseParam As DMPUtilities.JupiterWriteTest12.supplAnalyseParam) As DMPUtilities.JupiterWriteTest12.elementError()
            Dim inValue As DMPUtilities.JupiterWriteTest12.updateSupplAnalysesParamPwRequest = New DMPUtilities.JupiterWriteTest12.updateSupplAnalysesParamPwRequest()
            inValue.supplantAnalyseParam = supplantAnalyseParam
            Dim retVal As DMPUtilities.JupiterWriteTest12.updateSupplAnalysesParamPwResponse = CType(Me, DMPUtilities.JupiterWriteTest12.JupiterWrite).updateSupplAnalysesParamPw(inValue)
            Return retVal.[return]
        End Function
        
        ''' <summary>
        ''' Contract member for updateTreatmentPlantPw. It forwards the request unchanged.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function JupiterWriteTest12_JupiterWrite_updateTreatmentPlantPw(ByVal request As DMPUtilities.JupiterWriteTest12.updateTreatmentPlantPwRequest) As DMPUtilities.JupiterWriteTest12.updateTreatmentPlantPwResponse Implements DMPUtilities.JupiterWriteTest12.JupiterWrite.updateTreatmentPlantPw
            Return MyBase.Channel.updateTreatmentPlantPw(request)
        End Function
        
        ''' <summary>
        ''' Sends a treatmentPlant whole and returns elementError(). The delete instead needs
        ''' plantid and treatmentplantno.
        ''' </summary>
        Public Function updateTreatmentPlantPw(ByVal treatmentPlant As DMPUtilities.JupiterWriteTest12.treatmentPlant) As DMPUtilities.JupiterWriteTest12.elementError()
            Dim inValue As DMPUtilities.JupiterWriteTest12.updateTreatmentPlantPwRequest = New DMPUtilities.JupiterWriteTest12.updateTreatmentPlantPwRequest()
            inValue.treatmentPlant = treatmentPlant
            Dim retVal As DMPUtilities.JupiterWriteTest12.updateTreatmentPlantPwResponse = CType(Me, DMPUtilities.JupiterWriteTest12.JupiterWrite).updateTreatmentPlantPw(inValue)
            Return retVal.[return]
        End Function
        
        ''' <summary>
        ''' Contract member for updateWRRCatchmentPw. It forwards the request unchanged.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function JupiterWriteTest12_JupiterWrite_updateWRRCatchmentPw(ByVal request As DMPUtilities.JupiterWriteTest12.updateWRRCatchmentPwRequest) As DMPUtilities.JupiterWriteTest12.updateWRRCatchmentPwResponse Implements DMPUtilities.JupiterWriteTest12.JupiterWrite.updateWRRCatchmentPw
            Return MyBase.Channel.updateWRRCatchmentPw(request)
        End Function
        
        ''' <summary>
        ''' Returns elementError() where the insert returns a newWrrCatchmentRet.
        ''' </summary>
        Public Function updateWRRCatchmentPw(ByVal wrrCatchment As DMPUtilities.JupiterWriteTest12.wrrCatchment) As DMPUtilities.JupiterWriteTest12.elementError()
            Dim inValue As DMPUtilities.JupiterWriteTest12.updateWRRCatchmentPwRequest = New DMPUtilities.JupiterWriteTest12.updateWRRCatchmentPwRequest()
            inValue.wrrCatchment = wrrCatchment
            Dim retVal As DMPUtilities.JupiterWriteTest12.updateWRRCatchmentPwResponse = CType(Me, DMPUtilities.JupiterWriteTest12.JupiterWrite).updateWRRCatchmentPw(inValue)
            Return retVal.[return]
        End Function
        
        ''' <summary>
        ''' Contract member for updateWRRExportPw. It forwards the request unchanged.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function JupiterWriteTest12_JupiterWrite_updateWRRExportPw(ByVal request As DMPUtilities.JupiterWriteTest12.updateWRRExportPwRequest) As DMPUtilities.JupiterWriteTest12.updateWRRExportPwResponse Implements DMPUtilities.JupiterWriteTest12.JupiterWrite.updateWRRExportPw
            Return MyBase.Channel.updateWRRExportPw(request)
        End Function
        
        ''' <summary>
        ''' Sends a wrrExport and returns the reply's elementError array as received.
        ''' </summary>
        Public Function updateWRRExportPw(ByVal wrrExport As DMPUtilities.JupiterWriteTest12.wrrExport) As DMPUtilities.JupiterWriteTest12.elementError()
            Dim inValue As DMPUtilities.JupiterWriteTest12.updateWRRExportPwRequest = New DMPUtilities.JupiterWriteTest12.updateWRRExportPwRequest()
            inValue.wrrExport = wrrExport
            Dim retVal As DMPUtilities.JupiterWriteTest12.updateWRRExportPwResponse = CType(Me, DMPUtilities.JupiterWriteTest12.JupiterWrite).updateWRRExportPw(inValue)
            Return retVal.[return]
        End Function
        
        ''' <summary>
        ''' Contract member for updateWRRFeeBillPw. It forwards the request unchanged.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function JupiterWriteTest12_JupiterWrite_updateWRRFeeBillPw(ByVal request As DMPUtilities.JupiterWriteTest12.updateWRRFeeBillPwRequest) As DMPUtilities.JupiterWriteTest12.updateWRRFeeBillPwResponse Implements DMPUtilities.JupiterWriteTest12.JupiterWrite.updateWRRFeeBillPw
            Return MyBase.Channel.updateWRRFeeBillPw(request)
        End Function
        
        ''' <summary>
        ''' Sends a wrrFeeBill whole. The delete instead takes year as a Date together with plantid.
        ''' </summary>
        Public Function updateWRRFeeBillPw(ByVal wrrFeeBill As DMPUtilities.JupiterWriteTest12.wrrFeeBill) As DMPUtilities.JupiterWriteTest12.elementError()
            Dim inValue As DMPUtilities.JupiterWriteTest12.updateWRRFeeBillPwRequest = New DMPUtilities.JupiterWriteTest12.updateWRRFeeBillPwRequest()
            inValue.wrrFeeBill = wrrFeeBill
            Dim retVal As DMPUtilities.JupiterWriteTest12.updateWRRFeeBillPwResponse = CType(Me, DMPUtilities.JupiterWriteTest12.JupiterWrite).updateWRRFeeBillPw(inValue)
            Return retVal.[return]
        End Function
        
        ''' <summary>
        ''' Contract member for updateWRRSupplyPw. It forwards the request unchanged.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function JupiterWriteTest12_JupiterWrite_updateWRRSupplyPw(ByVal request As DMPUtilities.JupiterWriteTest12.updateWRRSupplyPwRequest) As DMPUtilities.JupiterWriteTest12.updateWRRSupplyPwResponse Implements DMPUtilities.JupiterWriteTest12.JupiterWrite.updateWRRSupplyPw
            Return MyBase.Channel.updateWRRSupplyPw(request)
        End Function
        
        ''' <summary>
        ''' Sends a wrrSupply and returns elementError(). The delete takes plantid, startdate and
        ''' supplytype.
        ''' </summary>
        Public Function updateWRRSupplyPw(ByVal wrrSupply As DMPUtilities.JupiterWriteTest12.wrrSupply) As DMPUtilities.JupiterWriteTest12.elementError()
            Dim inValue As DMPUtilities.JupiterWriteTest12.updateWRRSupplyPwRequest = New DMPUtilities.JupiterWriteTest12.updateWRRSupplyPwRequest()
            inValue.wrrSupply = wrrSupply
            Dim retVal As DMPUtilities.JupiterWriteTest12.updateWRRSupplyPwResponse = CType(Me, DMPUtilities.JupiterWriteTest12.JupiterWrite).updateWRRSupplyPw(inValue)
            Return retVal.[return]
        End Function
        
        ''' <summary>
        ''' Contract member for updateWRRWatCourDrainPw. It forwards the request unchanged.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function JupiterWriteTest12_JupiterWrite_updateWRRWatCourDrainPw(ByVal request As DMPUtilities.JupiterWriteTest12.updateWRRWatCourDrainPwRequest) As DMPUtilities.JupiterWriteTest12.updateWRRWatCourDrainPwResponse Implements DMPUtilities.JupiterWriteTest12.JupiterWrite.updateWRRWatCourDrainPw
            Return MyBase.Channel.updateWRRWatCourDrainPw(request)
        End Function
        
        ''' <summary>
        ''' Returns elementError() where the insert returns a newWrrWatCourDrainRet.
        ''' </summary>
        Public Function updateWRRWatCourDrainPw(ByVal wrrWatCourDrain As DMPUtilities.JupiterWriteTest12.wrrWatCourDrain) As DMPUtilities.JupiterWriteTest12.elementError()
            Dim inValue As DMPUtilities.JupiterWriteTest12.updateWRRWatCourDrainPwRequest = New DMPUtilities.JupiterWriteTest12.updateWRRWatCourDrainPwRequest()
            inValue.wrrWatCourDrain = wrrWatCourDrain
            Dim retVal As DMPUtilities.JupiterWriteTest12.updateWRRWatCourDrainPwResponse = CType(Me, DMPUtilities.JupiterWriteTest12.JupiterWrite).updateWRRWatCourDrainPw(inValue)
            Return retVal.[return]
        End Function
        
        ''' <summary>
        ''' Contract member for updateWRRWatCourInfluPw. It forwards the request unchanged.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function JupiterWriteTest12_JupiterWrite_updateWRRWatCourInfluPw(ByVal request As DMPUtilities.JupiterWriteTest12.updateWRRWatCourInfluPwRequest) As DMPUtilities.JupiterWriteTest12.updateWRRWatCourInfluPwResponse Implements DMPUtilities.JupiterWriteTest12.JupiterWrite.updateWRRWatCourInfluPw
            Return MyBase.Channel.updateWRRWatCourInfluPw(request)
        End Function
        
        ''' <summary>
        ''' Sends a wrrWatCourInflu and returns the reply's elementError array unchanged.
        ''' </summary>
        Public Function updateWRRWatCourInfluPw(ByVal wrrWatCourInflu As DMPUtilities.JupiterWriteTest12.wrrWatCourInflu) As DMPUtilities.JupiterWriteTest12.elementError()
            Dim inValue As DMPUtilities.JupiterWriteTest12.updateWRRWatCourInfluPwRequest = New DMPUtilities.JupiterWriteTest12.updateWRRWatCourInfluPwRequest()
            inValue.wrrWatCourInflu = wrrWatCourInflu
            Dim retVal As DMPUtilities.JupiterWriteTest12.updateWRRWatCourInfluPwResponse = CType(Me, DMPUtilities.JupiterWriteTest12.JupiterWrite).updateWRRWatCourInfluPw(inValue)
            Return retVal.[return]
        End Function
        
        ''' <summary>
        ''' Contract member for deleteAdministratorPw. Deletes here take key values rather than
        ''' whole objects, and each returns an elementError array.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function JupiterWriteTest12_JupiterWrite_deleteAdministratorPw(ByVal request As DMPUtilities.JupiterWriteTest12.deleteAdministratorPwRequest) As DMPUtilities.JupiterWriteTest12.deleteAdministratorPwResponse Implements DMPUtilities.JupiterWriteTest12.JupiterWrite.deleteAdministratorPw
            Return MyBase.Channel.deleteAdministratorPw(request)
        End Function
        
        ''' <summary>
        ''' Removes by the Integer administratorid. For example, deleteAdministratorPw(3) sends
        ''' administratorid = 3. Because Integer cannot be Nothing, an unset id goes out as 0 rather
        ''' than being left out.
        ''' </summary>
        Public Function deleteAdministratorPw(ByVal administratorid As Integer) As DMPUtilities.JupiterWriteTest12.elementError()
            Dim inValue As DMPUtilities.JupiterWriteTest12.deleteAdministratorPwRequest = New DMPUtilities.JupiterWriteTest12.deleteAdministratorPwRequest()
            inValue.administratorid = administratorid
            Dim retVal As DMPUtilities.JupiterWriteTest12.deleteAdministratorPwResponse = CType(Me, DMPUtilities.JupiterWriteTest12.JupiterWrite).deleteAdministratorPw(inValue)
            Return retVal.[return]
        End Function
        
        ''' <summary>
        ''' Contract member that keeps the bare name deleteBoreCatchCondPw. The two-argument
        ''' overload below is told apart by its parameter list.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function deleteBoreCatchCondPw(ByVal request As DMPUtilities.JupiterWriteTest12.deleteBoreCatchCondPwRequest) As DMPUtilities.JupiterWriteTest12.deleteBoreCatchCondPwResponse Implements DMPUtilities.JupiterWriteTest12.JupiterWrite.deleteBoreCatchCondPw
            Return MyBase.Channel.deleteBoreCatchCondPw(request)
        End Function
        
        ''' <summary>
        ''' Sends boreholeNo and permissionid. boreholeNo is a String and may be Nothing, and it is
        ''' forwarded without trimming or checks. For example, ("B1", 9) sets boreholeNo = "B1" and
        ''' permissionid = 9.
        ''' </summary>
        Public Function deleteBoreCatchCondPw(ByVal boreholeNo As String, ByVal permissionid As Integer) As DMPUtilities.JupiterWriteTest12.elementError()
            Dim inValue As DMPUtilities.JupiterWriteTest12.deleteBoreCatchCondPwRequest = New DMPUtilities.JupiterWriteTest12.deleteBoreCatchCondPwRequest()
            ' Both key fields are filled before the call. Leaving out either line would send that
            ' field at its default instead of the caller's value.
            inValue.boreholeNo = boreholeNo
            inValue.permissionid = permissionid
            Dim retVal As DMPUtilities.JupiterWriteTest12.deleteBoreCatchCondPwResponse = CType(Me, DMPUtilities.JupiterWriteTest12.JupiterWrite).deleteBoreCatchCondPw(inValue)
            Return retVal.[return]
        End Function
        
        ''' <summary>
        ''' Contract member for deleteCatchPermPw. It forwards the request unchanged.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function JupiterWriteTest12_JupiterWrite_deleteCatchPermPw(ByVal request As DMPUtilities.JupiterWriteTest12.deleteCatchPermPwRequest) As DMPUtilities.JupiterWriteTest12.deleteCatchPermPwResponse Implements DMPUtilities.JupiterWriteTest12.JupiterWrite.deleteCatchPermPw
            Return MyBase.Channel.deleteCatchPermPw(request)
        End Function
        
        ''' <summary>
        ''' Removes by permissionid alone. Records that other deletes address with the same
        ''' permissionid are only touched if the service does so, and nothing on this side does.
        ''' </summary>
        Public Function deleteCatchPermPw(ByVal permissionid As Integer) As DMPUtilities.JupiterWriteTest12.elementError()
            Dim inValue As DMPUtilities.JupiterWriteTest12.deleteCatchPermPwRequest = New DMPUtilities.JupiterWriteTest12.deleteCatchPermPwRequest()
            inValue.permissionid = permissionid
            Dim retVal As DMPUtilities.JupiterWriteTest12.deleteCatchPermPwResponse = CType(Me, DMPUtilities.JupiterWriteTest12.JupiterWrite).deleteCatchPermPw(inValue)
            Return retVal.[return]
        End Function
        
        ''' <summary>
        ''' Contract member that keeps the bare name deleteDRWChemAnalysisPw. The three-Integer
        ''' overload below differs by parameter list.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function deleteDRWChemAnalysisPw(ByVal request As DMPUtilities.JupiterWriteTest12.deleteDRWChemAnalysisPwRequest) As DMPUtilities.JupiterWriteTest12.deleteDRWChemAnalysisPwResponse Implements DMPUtilities.JupiterWriteTest12.JupiterWrite.deleteDRWChemAnalysisPw
            Return MyBase.Channel.deleteDRWChemAnalysisPw(request)
        End Function
        
        ''' <summary>
        ''' Takes three Integers in the order sampleid, compoundno, analysisno. For example, (7,
        ''' 310, 2) sets sampleid = 7, compoundno = 310 and analysisno = 2. Any swap compiles
        ''' silently, so callers should pass them by name.
        ''' </summary>
        Public Function deleteDRWChemAnalysisPw(ByVal sampleid As Integer, ByVal compoundno As Integer, ByVal analysisno As Integer) As DMPUtilities.JupiterWriteTest12.elementError()
            Dim inValue As DMPUtilities.JupiterWriteTest12.deleteDRWChemAnalysisPwRequest = New DMPUtilities.JupiterWriteTest12.deleteDRWChemAnalysisPwRequest()
            ' Fields are filled in the same order as the parameters, one for one. That keeps the
            ' mapping easy to check against the signature.
            inValue.sampleid = sampleid
            inValue.compoundno = compoundno
            inValue.analysisno = analysisno
            Dim retVal As DMPUtilities.JupiterWriteTest12.deleteDRWChemAnalysisPwResponse = CType(Me, DMPUtilities.JupiterWriteTest12.JupiterWrite).deleteDRWChemAnalysisPw(inValue)
            Return retVal.[return]
        End Function
        
        ''' <summary>
        ''' Contract member for deleteDRWChemSamplePw. It forwards the request unchanged.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function JupiterWriteTest12_JupiterWrite_deleteDRWChemSamplePw(ByVal request As DMPUtilities.JupiterWriteTest12.deleteDRWChemSamplePwRequest) As DMPUtilities.JupiterWriteTest12.deleteDRWChemSamplePwResponse Implements DMPUtilities.JupiterWriteTest12.JupiterWrite.deleteDRWChemSamplePw
            Return MyBase.Channel.deleteDRWChemSamplePw(request)
        End Function
        
        ''' <summary>
        ''' Removes by sampleid. Analyses and remarks under the same sampleid have their own delete
        ''' operations, and this method sends only the sample key.
        ''' </summary>
        Public Function deleteDRWChemSamplePw(ByVal sampleid As Integer) As DMPUtilities.JupiterWriteTest12.elementError()
            Dim inValue As DMPUtilities.JupiterWriteTest12.deleteDRWChemSamplePwRequest = New DMPUtilities.JupiterWriteTest12.deleteDRWChemSamplePwRequest()
            inValue.sampleid = sampleid
            Dim retVal As DMPUtilities.JupiterWriteTest12.deleteDRWChemSamplePwResponse = CType(Me, DMPUtilities.JupiterWriteTest12.JupiterWrite).deleteDRWChemSamplePw(inValue)
            Return retVal.[return]
        End Function
        
        ''' <summary>
        ''' Contract member for deleteDRWFirmPw. It forwards the request unchanged.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function JupiterWriteTest12_JupiterWrite_deleteDRWFirmPw(ByVal request As DMPUtilities.JupiterWriteTest12.deleteDRWFirmPwRequest) As DMPUtilities.JupiterWriteTest12.deleteDRWFirmPwResponse Implements DMPUtilities.JupiterWriteTest12.JupiterWrite.deleteDRWFirmPw
            Return MyBase.Channel.deleteDRWFirmPw(request)
        End Function
        
        ''' <summary>
        ''' Removes a firm by the Integer firmid, the same key getSingleDRWFirmPw reads by. The
        ''' request field here is spelled firmid.
        ''' </summary>
        Public Function deleteDRWFirmPw(ByVal firmid As Integer) As DMPUtilities.JupiterWriteTest12.elementError()
            Dim inValue As DMPUtilities.JupiterWriteTest12.deleteDRWFirmPwRequest = New DMPUtilities.JupiterWriteTest12.deleteDRWFirmPwRequest()
            inValue.firmid = firmid
            Dim retVal As DMPUtilities.JupiterWriteTest12.deleteDRWFirmPwResponse = CType(Me, DMPUtilities.JupiterWriteTest12.JupiterWrite).deleteDRWFirmPw(inValue)
            Return retVal.[return]
        End Function
        
        ''' <summary>
        ''' Contract member that keeps the bare name deleteDRWFirmRefPw. The three-argument overload
        ''' below differs by parameter list.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function deleteDRWFirmRefPw(ByVal request As DMPUtilities.JupiterWriteTest12.deleteDRWFirmRefPwRequest) As DMPUtilities.JupiterWriteTest12.deleteDRWFirmRefPwResponse Implements DMPUtilities.JupiterWriteTest12.JupiterWrite.deleteDRWFirmRefPw
            Return MyBase.Channel.deleteDRWFirmRefPw(request)
        End Function
        
        ''' <summary>
        ''' Takes plantid, contacttypeid and firmid, all Integer. For example, (12, 4, 42) sets
        ''' plantid = 12, contacttypeid = 4 and firmid = 42. All three go out, whichever parts the
        ''' service uses.
        ''' </summary>
        Public Function deleteDRWFirmRefPw(ByVal plantid As Integer, ByVal contacttypeid As Integer, ByVal firmid As Integer) As DMPUtilities.JupiterWriteTest12.elementError()
            Dim inValue As DMPUtilities.JupiterWriteTest12.deleteDRWFirmRefPwRequest = New DMPUtilities.JupiterWriteTest12.deleteDRWFirmRefPwRequest()
            inValue.plantid = plantid
            inValue.contacttypeid = contacttypeid
            inValue.firmid = firmid
            Dim retVal As DMPUtilities.JupiterWriteTest12.deleteDRWFirmRefPwResponse = CType(Me, DMPUtilities.JupiterWriteTest12.JupiterWrite).deleteDRWFirmRefPw(inValue)
            Return retVal.[return]
        End Function
        
        ''' <summary>
        ''' Contract member for deleteDRWPlantPw. It forwards the request unchanged.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function JupiterWriteTest12_JupiterWrite_deleteDRWPlantPw(ByVal request As DMPUtilities.JupiterWriteTest12.deleteDRWPlantPwRequest) As DMPUtilities.JupiterWriteTest12.deleteDRWPlantPwResponse Implements DMPUtilities.JupiterWriteTest12.JupiterWrite.deleteDRWPlantPw
            Return MyBase.Channel.deleteDRWPlantPw(request)
        End Function
        
        ''' <summary>
        ''' Removes a plant by plantid. Several other deletes also take a plantid: company type,
        ''' treatment plant, fee bill and supply.
        ''' </summary>
        Public Function deleteDRWPlantPw(ByVal plantid As Integer) As DMPUtilities.JupiterWriteTest12.elementError()
            Dim inValue As DMPUtilities.JupiterWriteTest12.deleteDRWPlantPwRequest = New DMPUtilities.JupiterWriteTest12.deleteDRWPlantPwRequest()
            inValue.plantid = plantid
            Dim retVal As DMPUtilities.JupiterWriteTest12.deleteDRWPlantPwResponse = CType(Me, DMPUtilities.JupiterWriteTest12.JupiterWrite).deleteDRWPlantPw(inValue)
            Return retVal.[return]
        End Function
        
        ''' <summary>
        ''' Contract member that keeps the bare name deleteDRWPlantCompanyTypePw. The overload below
        ''' differs by parameter list.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function deleteDRWPlantCompanyTypePw(ByVal request As DMPUtilities.JupiterWriteTest12.deleteDRWPlantCompanyTypePwRequest) As DMPUtilities.JupiterWriteTest12.deleteDRWPlantCompanyTypePwResponse Implements DMPUtilities.JupiterWriteTest12.JupiterWrite.deleteDRWPlantCompanyTypePw
            Return MyBase.Channel.deleteDRWPlantCompanyTypePw(request)
        End Function
        
        ''' <summary>
        ''' Takes plantid and the String companytype. companytype may be Nothing and is forwarded
        ''' unchanged, with no trimming or case change.
        ''' </summary>
        Public Function deleteDRWPlantCompanyTypePw(ByVal plantid As Integer, ByVal companytype As String) As DMPUtilities.JupiterWriteTest12.elementError()
            Dim inValue As DMPUtilities.JupiterWriteTest12.deleteDRWPlantCompanyTypePwRequest = New DMPUtilities.JupiterWriteTest12.deleteDRWPlantCompanyTypePwRequest()
            inValue.plantid = plantid
            inValue.companytype = companytype
            Dim retVal As DMPUtilities.JupiterWriteTest12.deleteDRWPlantCompanyTypePwResponse = CType(Me, DMPUtilities.JupiterWriteTest12.JupiterWrite).deleteDRWPlantCompanyTypePw(inValue)
            Return retVal.[return]
        End Function
        
        ''' <summary>
        ''' Contract member for deleteDRWPlantIntakePw. It forwards the request unchanged.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function JupiterWriteTest12_JupiterWrite_deleteDRWPlantIntakePw(ByVal request As DMPUtilities.JupiterWriteTest12.deleteDRWPlantIntakePwRequest) As DMPUtilities.JupiterWriteTest12.deleteDRWPlantIntakePwResponse Implements DMPUtilities.JupiterWriteTest12.JupiterWrite.deleteDRWPlantIntakePw
            Return MyBase.Channel.deleteDRWPlantIntakePw(request)
        End Function
        
        ''' <summary>
        ''' Removes by intakeplantid, the same key deleteIntakeCatchmentPw pairs with a startdate.
        ''' </summary>
        Public Function deleteDRWPlantIntakePw(ByVal intakeplantid As Integer) As DMPUtilities.JupiterWriteTest12.elementError()
            Dim inValue As DMPUtilities.JupiterWriteTest12.deleteDRWPlantIntakePwRequest = New DMPUtilities.JupiterWriteTest12.deleteDRWPlantIntakePwRequest()
            inValue.intakeplantid = intakeplantid
            Dim retVal As DMPUtilities.JupiterWriteTest12.deleteDRWPlantIntakePwResponse = CType(Me, DMPUtilities.JupiterWriteTest12.JupiterWrite).deleteDRWPlantIntakePw(inValue)
            Return retVal.[return]
        End Function
        
        ''' <summary>
        ''' Contract member for deleteDRWPlantLandRegPw. It forwards the request unchanged.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function JupiterWriteTest12_JupiterWrite_deleteDRWPlantLandRegPw(ByVal request As DMPUtilities.JupiterWriteTest12.deleteDRWPlantLandRegPwRequest) As DMPUtilities.JupiterWriteTest12.deleteDRWPlantLandRegPwResponse Implements DMPUtilities.JupiterWriteTest12.JupiterWrite.deleteDRWPlantLandRegPw
            Return MyBase.Channel.deleteDRWPlantLandRegPw(request)
        End Function
        
        ''' <summary>
        ''' Removes by landregid alone. The drwPlantLandReg object is not needed for the delete.
        ''' </summary>
        Public Function deleteDRWPlantLandRegPw(ByVal landregid As Integer) As DMPUtilities.JupiterWriteTest12.elementError()
            Dim inValue As DMPUtilities.JupiterWriteTest12.deleteDRWPlantLandRegPwRequest = New DMPUtilities.JupiterWriteTest12.deleteDRWPlantLandRegPwRequest()
            inValue.landregid = landregid
            Dim retVal As DMPUtilities.JupiterWriteTest12.deleteDRWPlantLandRegPwResponse = CType(Me, DMPUtilities.JupiterWriteTest12.JupiterWrite).deleteDRWPlantLandRegPw(inValue)
            Return retVal.[return]
        End Function
        
        ''' <summary>
        ''' Contract member that keeps the bare name deleteDRWSampleRemarkPw. The two-Integer
        ''' overload differs by parameter list.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function deleteDRWSampleRemarkPw(ByVal request As DMPUtilities.JupiterWriteTest12.deleteDRWSampleRemarkPwRequest) As DMPUtilities.JupiterWriteTest12.deleteDRWSampleRemarkPwResponse Implements DMPUtilities.JupiterWriteTest12.JupiterWrite.deleteDRWSampleRemarkPw
            Return MyBase.Channel.deleteDRWSampleRemarkPw(request)
        End Function
        
        ''' <summary>
        ''' Takes sampleid then remarkid. For example, (7, 1) sets sampleid = 7 and remarkid = 1.
        ''' Swapping them still compiles because both are Integer.
        ''' </summary>
        Public Function deleteDRWSampleRemarkPw(ByVal sampleid As Integer, ByVal remarkid As Integer) As DMPUtilities.JupiterWriteTest12.elementError()
            Dim inValue As DMPUtilities.JupiterWriteTest12.deleteDRWSampleRemarkPwRequest = New DMPUtilities.JupiterWriteTest12.deleteDRWSampleRemarkPwRequest()
            inValue.sampleid = sampleid
            inValue.remarkid = remarkid
            Dim retVal As DMPUtilities.JupiterWriteTest12.deleteDRWSampleRemarkPwResponse = CType(Me, DMPUtilities.JupiterWriteTest12.JupiterWrite).deleteDRWSampleRemarkPw(inValue)
            Return retVal.[return]
        End Function
        
        ''' <summary>
        ''' Contract member that keeps the bare name deleteFieldWatCondPw. The overload below
        ''' differs by parameter list.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function deleteFieldWatCondPw(ByVal request As DMPUtilities.JupiterWriteTest12.deleteFieldWatCondPwRequest) As DMPUtilities.JupiterWriteTest12.deleteFieldWatCondPwResponse Implements DMPUtilities.JupiterWriteTest12.JupiterWrite.deleteFieldWatCondPw
            Return MyBase.Channel.deleteFieldWatCondPw(request)
        End Function
        
        ''' <summary>
        ''' Same parameters as deleteBoreCatchCondPw, boreholeNo then permissionid, but sent to a
        ''' different operation. Choosing the method is what decides which kind of record the pair
        ''' refers to.
        ''' </summary>
        Public Function deleteFieldWatCondPw(ByVal boreholeNo As String, ByVal permissionid As Integer) As DMPUtilities.JupiterWriteTest12.elementError()
            Dim inValue As DMPUtilities.JupiterWriteTest12.deleteFieldWatCondPwRequest = New DMPUtilities.JupiterWriteTest12.deleteFieldWatCondPwRequest()
            inValue.boreholeNo = boreholeNo
            inValue.permissionid = permissionid
            Dim retVal As DMPUtilities.JupiterWriteTest12.deleteFieldWatCondPwResponse = CType(Me, DMPUtilities.JupiterWriteTest12.JupiterWrite).deleteFieldWatCondPw(inValue)
            Return retVal.[return]
        End Function
        
        ''' <summary>
        ''' Contract member that keeps the bare name deleteFieldWatSoilTypePw. The overload below
        ''' differs by parameter list.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function deleteFieldWatSoilTypePw(ByVal request As DMPUtilities.JupiterWriteTest12.deleteFieldWatSoilTypePwRequest) As DMPUtilities.JupiterWriteTest12.deleteFieldWatSoilTypePwResponse Implements DMPUtilities.JupiterWriteTest12.JupiterWrite.deleteFieldWatSoilTypePw
            Return MyBase.Channel.deleteFieldWatSoilTypePw(request)
        End Function
        
        ''' <summary>
        ''' Takes subsoiltype, boreholeNo and permissionid. The first two are both String, so a
        ''' swapped call compiles. For example, ("S", "B1", 9) sets subsoiltype = "S", boreholeNo =
        ''' "B1" and permissionid = 9.
        ''' </summary>
        Public Function deleteFieldWatSoilTypePw(ByVal subsoiltype As String, ByVal boreholeNo As String, ByVal permissionid As Integer) As DMPUtilities.JupiterWriteTest12.elementError()
            Dim inValue As DMPUtilities.JupiterWriteTest12.deleteFieldWatSoilTypePwRequest = New DMPUtilities.JupiterWriteTest12.deleteFieldWatSoilTypePwRequest()
            ' Each parameter goes into the request field of the same name. Changing one of these
            ' lines is the only way a value could land in the wrong field.
            inValue.subsoiltype = subsoiltype
            inValue.boreholeNo = boreholeNo
            inValue.permissionid = permissionid
            Dim retVal As DMPUtilities.JupiterWriteTest12.deleteFieldWatSoilTypePwResponse = CType(Me, DMPUtilities.JupiterWriteTest12.JupiterWrite).deleteFieldWatSoilTypePw(inValue)
            Return retVal.[return]
        End Function
        
        ''' <summary>
        ''' Contract member that keeps the bare name deleteGRWChemAnalysisPw. The overload below
        ''' differs by parameter list.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function deleteGRWChemAnalysisPw(ByVal request As DMPUtilities.JupiterWriteTest12.deleteGRWChemAnalysisPwRequest) As DMPUtilities.JupiterWriteTest12.deleteGRWChemAnalysisPwResponse Implements DMPUtilities.JupiterWriteTest12.JupiterWrite.deleteGRWChemAnalysisPw
            Return MyBase.Channel.deleteGRWChemAnalysisPw(request)
        End Function
        
        ''' <summary>
        ''' Same three-Integer key as the drw version: sampleid, compoundno, analysisno. It is sent
        ''' to the grw operation instead.
        ''' </summary>
        Public Function deleteGRWChemAnalysisPw(ByVal sampleid As Integer, ByVal compoundno As Integer, ByVal analysisno As Integer) As DMPUtilities.JupiterWriteTest12.elementError()
            Dim inValue As DMPUtilities.JupiterWriteTest12.deleteGRWChemAnalysisPwRequest = New DMPUtilities.JupiterWriteTest12.deleteGRWChemAnalysisPwRequest()
            inValue.sampleid = sampleid
            inValue.compoundno = compoundno
            inValue.analysisno = analysisno
            Dim retVal As DMPUtilities.JupiterWriteTest12.deleteGRWChemAnalysisPwResponse = CType(Me, DMPUtilities.JupiterWriteTest12.JupiterWrite).deleteGRWChemAnalysisPw(inValue)
            Return retVal.[return]
        End Function
        
        ''' <summary>
        ''' Contract member for deleteGRWChemSamplePw. It forwards the request unchanged.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function JupiterWriteTest12_JupiterWrite_deleteGRWChemSamplePw(ByVal request As DMPUtilities.JupiterWriteTest12.deleteGRWChemSamplePwRequest) As DMPUtilities.JupiterWriteTest12.deleteGRWChemSamplePwResponse Implements DMPUtilities.JupiterWriteTest12.JupiterWrite.deleteGRWChemSamplePw
            Return MyBase.Channel.deleteGRWChemSamplePw(request)
        End Function
        
        ''' <summary>
        ''' Removes a grw sample by sampleid. Its analyses and remarks have their own deletes, which
        ''' take the same sampleid.
        ''' </summary>
        Public Function deleteGRWChemSamplePw(ByVal sampleid As Integer) As DMPUtilities.JupiterWriteTest12.elementError()
            Dim inValue As DMPUtilities.JupiterWriteTest12.deleteGRWChemSamplePwRequest = New DMPUtilities.JupiterWriteTest12.deleteGRWChemSamplePwRequest()
            inValue.sampleid = sampleid
            Dim retVal As DMPUtilities.JupiterWriteTest12.deleteGRWChemSamplePwResponse = CType(Me, DMPUtilities.JupiterWriteTest12.JupiterWrite).deleteGRWChemSamplePw(inValue)
            Return retVal.[return]
        End Function
        
        ''' <summary>
        ''' Contract member that keeps the bare name deleteGRWSampleRemarkPw. The overload below
        ''' differs by parameter list.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function deleteGRWSampleRemarkPw(ByVal request As DMPUtilities.JupiterWriteTest12.deleteGRWSampleRemarkPwRequest) As DMPUtilities.JupiterWriteTest12.deleteGRWSampleRemarkPwResponse Implements DMPUtilities.JupiterWriteTest12.JupiterWrite.deleteGRWSampleRemarkPw
            Return MyBase.Channel.deleteGRWSampleRemarkPw(request)
        End Function
        
        ''' <summary>
        ''' Takes sampleid then remarkid, both Integer, and sends them to the grw remark operation.
        ''' </summary>
        Public Function deleteGRWSampleRemarkPw(ByVal sampleid As Integer, ByVal remarkid As Integer) As DMPUtilities.JupiterWriteTest12.elementError()
            Dim inValue As DMPUtilities.JupiterWriteTest12.deleteGRWSampleRemarkPwRequest = New DMPUtilities.JupiterWriteTest12.deleteGRWSampleRemarkPwRequest()
            inValue.sampleid = sampleid
            inValue.remarkid = remarkid
            Dim retVal As DMPUtilities.JupiterWriteTest12.deleteGRWSampleRemarkPwResponse = CType(Me, DMPUtilities.JupiterWriteTest12.JupiterWrite).deleteGRWSampleRemarkPw(inValue)
            Return retVal.[return]
        End Function
        
        ''' <summary>
        ''' Contract member that keeps the bare name deleteIntakeCatchmentPw. The overload below
        ''' differs by parameter list.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function deleteIntakeCatchmentPw(ByVal request As DMPUtilities.JupiterWriteTest12.deleteIntakeCatchmentPwRequest) As DMPUtilities.JupiterWriteTest12.deleteIntakeCatchmentPwResponse Implements DMPUtilities.JupiterWriteTest12.JupiterWrite.deleteIntakeCatchmentPw
            Return MyBase.Channel.deleteIntakeCatchmentPw(request)
        End Function
        
        ''' <summary>
        ''' Takes startdate first, then intakeplantid. Date is a value type, so passing Nothing
        ''' compiles and sends Date.MinValue. Any time-of-day part of startdate is sent along with
        ''' it.
        ''' </summary>
        Public Function deleteIntakeCatchmentPw(ByVal startdate As Date, ByVal intakeplantid As Integer) As DMPUtilities.JupiterWriteTest12.elementError()
            Dim inValue As DMPUtilities.JupiterWriteTest12.deleteIntakeCatchmentPwRequest = New DMPUtilities.JupiterWriteTest12.deleteIntakeCatchmentPwRequest()
            inValue.startdate = startdate
            inValue.intakeplantid = intakeplantid
            Dim retVal As DMPUtilities.JupiterWriteTest12.deleteIntakeCatchmentPwResponse = CType(Me, DMPUtilities.JupiterWriteTest12.JupiterWrite).deleteIntakeCatchmentPw(inValue)
            Return retVal.[return]
        End Function
        
        ''' <summary>
        ''' Contract member for deleteMeasuringStationPw. It forwards the request unchanged.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function JupiterWriteTest12_JupiterWrite_deleteMeasuringStationPw(ByVal request As DMPUtilities.JupiterWriteTest12.deleteMeasuringStationPwRequest) As DMPUtilities.JupiterWriteTest12.deleteMeasuringStationPwResponse Implements DMPUtilities.JupiterWriteTest12.JupiterWrite.deleteMeasuringStationPw
            Return MyBase.Channel.deleteMeasuringStationPw(request)
        End Function
        
        ''' <summary>
        ''' Removes a measuring station by measuringstationid, an Integer sent unchanged.
        ''' </summary>
        Public Function deleteMeasuringStationPw(ByVal measuringstationid As Integer) As DMPUtilities.JupiterWriteTest12.elementError()
            Dim inValue As DMPUtilities.JupiterWriteTest12.deleteMeasuringStationPwRequest = New DMPUtilities.JupiterWriteTest12.deleteMeasuringStationPwRequest()
            inValue.measuringstationid = measuringstationid
            Dim retVal As DMPUtilities.JupiterWriteTest12.deleteMeasuringStationPwResponse = CType(Me, DMPUtilities.JupiterWriteTest12.JupiterWrite).deleteMeasuringStationPw(inValue)
            Return retVal.[return]
        End Function
        
        ''' <summary>
        ''' Contract member that keeps the bare name deleteSupplAnalyseParamPw. Here the name is
        ''' spelled Analyse, where the insert and update use Analyses.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function deleteSupplAnalyseParamPw(ByVal request As DMPUtilities.JupiterWriteTest12.deleteSupplAnalyseParamPwRequest) As DMPUtilities.JupiterWriteTest12.deleteSupplAnalyseParamPwResponse Implements DMPUtilities.JupiterWriteTest12.JupiterWrite.deleteSupplAnalyseParamPw
            Return MyBase.Channel.deleteSupplAnalyseParamPw(request)
        End Function
        
        ''' <summary>
        ''' Takes boreholeNo, permissionid and parameter, the last an Integer. For example, ("B1",
        ''' 9, 5) sets those three request fields to "B1", 9 and 5.
        ''' </summary>
        Public Function deleteSupplAnalyseParamPw(ByVal boreholeNo As String, ByVal permissionid As Integer, ByVal parameter As Integer) As DMPUtilities.JupiterWriteTest12.elementError()
            Dim inValue As DMPUtilities.JupiterWriteTest12.deleteSupplAnalyseParamPwRequest = New DMPUtilities.JupiterWriteTest12.deleteSupplAnalyseParamPwRequest()
            inValue.boreholeNo = boreholeNo
            inValue.permissionid = permissionid
            inValue.parameter = parameter
            Dim retVal As DMPUtilities.JupiterWriteTest12.deleteSupplAnalyseParamPwResponse = CType(Me, DMPUtilities.JupiterWriteTest12.JupiterWrite).deleteSupplAnalyseParamPw(inValue)
            Return retVal.[return]
        End Function
        
        ''' <summary>
        ''' Contract member that keeps the bare name deleteTreatmentPlantPw. The overload below
        ''' differs by parameter list.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function deleteTreatmentPlantPw(ByVal request As DMPUtilities.JupiterWriteTest12.deleteTreatmentPlantPwRequest) As DMPUtilities.JupiterWriteTest12.deleteTreatmentPlantPwResponse Implements DMPUtilities.JupiterWriteTest12.JupiterWrite.deleteTreatmentPlantPw
            Return MyBase.Channel.deleteTreatmentPlantPw(request)
        End Function
        
        ''' <summary>
        ''' Takes plantid then treatmentplantno, both Integer. For example, (12, 2) sets plantid =
        ''' 12 and treatmentplantno = 2.
        ''' </summary>
        Public Function deleteTreatmentPlantPw(ByVal plantid As Integer, ByVal treatmentplantno As Integer) As DMPUtilities.JupiterWriteTest12.elementError()
            Dim inValue As DMPUtilities.JupiterWriteTest12.deleteTreatmentPlantPwRequest = New DMPUtilities.JupiterWriteTest12.deleteTreatmentPlantPwRequest()
            inValue.plantid = plantid
            inValue.treatmentplantno = treatmentplantno
            Dim retVal As DMPUtilities.JupiterWriteTest12.deleteTreatmentPlantPwResponse = CType(Me, DMPUtilities.JupiterWriteTest12.JupiterWrite).deleteTreatmentPlantPw(inValue)
            Return retVal.[return]
        End Function
        
        ''' <summary>
        ''' Contract member that keeps the bare name deleteWatlevelPw. The overload below differs by
        ''' parameter list.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function deleteWatlevelPw(ByVal request As DMPUtilities.JupiterWriteTest12.deleteWatlevelPwRequest) As DMPUtilities.JupiterWriteTest12.deleteWatlevelPwResponse Implements DMPUtilities.JupiterWriteTest12.JupiterWrite.deleteWatlevelPw
            Return MyBase.Channel.deleteWatlevelPw(request)
        End Function
        
        ''' <summary>
        ''' Takes boreholeNo and watlevelNo. Unlike insertWatLevelPw, it sends no watlevel object,
        ''' only these two key values.
        ''' </summary>
        Public Function deleteWatlevelPw(ByVal boreholeNo As String, ByVal watlevelNo As Integer) As DMPUtilities.JupiterWriteTest12.elementError()
            Dim inValue As DMPUtilities.JupiterWriteTest12.deleteWatlevelPwRequest = New DMPUtilities.JupiterWriteTest12.deleteWatlevelPwRequest()
            inValue.boreholeNo = boreholeNo
            inValue.watlevelNo = watlevelNo
            Dim retVal As DMPUtilities.JupiterWriteTest12.deleteWatlevelPwResponse = CType(Me, DMPUtilities.JupiterWriteTest12.JupiterWrite).deleteWatlevelPw(inValue)
            Return retVal.[return]
        End Function
        
        ''' <summary>
        ''' Contract member that keeps the bare name deleteWatlevMpPw. The overload below differs by
        ''' parameter list.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function deleteWatlevMpPw(ByVal request As DMPUtilities.JupiterWriteTest12.deleteWatlevMpPwRequest) As DMPUtilities.JupiterWriteTest12.deleteWatlevMpPwResponse Implements DMPUtilities.JupiterWriteTest12.JupiterWrite.deleteWatlevMpPw
            Return MyBase.Channel.deleteWatlevMpPw(request)
        End Function
        
        ''' <summary>
        ''' Takes boreholeNo and watlevmpNo, a String and an Integer. The order is fixed by type, so
        ''' a swapped call will not compile.
        ''' </summary>
        Public Function deleteWatlevMpPw(ByVal boreholeNo As String, ByVal watlevmpNo As Integer) As DMPUtilities.JupiterWriteTest12.elementError()
            Dim inValue As DMPUtilities.JupiterWriteTest12.deleteWatlevMpPwRequest = New DMPUtilities.JupiterWriteTest12.deleteWatlevMpPwRequest()
            inValue.boreholeNo = boreholeNo
            inValue.watlevmpNo = watlevmpNo
            Dim retVal As DMPUtilities.JupiterWriteTest12.deleteWatlevMpPwResponse = CType(Me, DMPUtilities.JupiterWriteTest12.JupiterWrite).deleteWatlevMpPw(inValue)
            Return retVal.[return]
        End Function
        
        ''' <summary>
        ''' Contract member for deleteWRRCatchmentPw. It forwards the request unchanged.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function JupiterWriteTest12_JupiterWrite_deleteWRRCatchmentPw(ByVal request As DMPUtilities.JupiterWriteTest12.deleteWRRCatchmentPwRequest) As DMPUtilities.JupiterWriteTest12.deleteWRRCatchmentPwResponse Implements DMPUtilities.JupiterWriteTest12.JupiterWrite.deleteWRRCatchmentPw
            Return MyBase.Channel.deleteWRRCatchmentPw(request)
        End Function
        
        ''' <summary>
        ''' Removes by plantcatchmentid, a single Integer key.
        ''' </summary>
        Public Function deleteWRRCatchmentPw(ByVal plantcatchmentid As Integer) As DMPUtilities.JupiterWriteTest12.elementError()
            Dim inValue As DMPUtilities.JupiterWriteTest12.deleteWRRCatchmentPwRequest = New DMPUtilities.JupiterWriteTest12.deleteWRRCatchmentPwRequest()
            inValue.plantcatchmentid = plantcatchmentid
            Dim retVal As DMPUtilities.JupiterWriteTest12.deleteWRRCatchmentPwResponse = CType(Me, DMPUtilities.JupiterWriteTest12.JupiterWrite).deleteWRRCatchmentPw(inValue)
            Return retVal.[return]
        End Function
        
        ''' <summary>
        ''' Contract member for deleteWRRExportPw. It forwards the request unchanged.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function JupiterWriteTest12_JupiterWrite_deleteWRRExportPw(ByVal request As DMPUtilities.JupiterWriteTest12.deleteWRRExportPwRequest) As DMPUtilities.JupiterWriteTest12.deleteWRRExportPwResponse Implements DMPUtilities.JupiterWriteTest12.JupiterWrite.deleteWRRExportPw
            Return MyBase.Channel.deleteWRRExportPw(request)
        End Function
        
        ''' <summary>
        ''' Removes by expid, a single Integer key sent unchanged.
        ''' </summary>
        Public Function deleteWRRExportPw(ByVal expid As Integer) As DMPUtilities.JupiterWriteTest12.elementError()
            Dim inValue As DMPUtilities.JupiterWriteTest12.deleteWRRExportPwRequest = New DMPUtilities.JupiterWriteTest12.deleteWRRExportPwRequest()
            inValue.expid = expid
            Dim retVal As DMPUtilities.JupiterWriteTest12.deleteWRRExportPwResponse = CType(Me, DMPUtilities.JupiterWriteTest12.JupiterWrite).deleteWRRExportPw(inValue)
            Return retVal.[return]
        End Function
        
        ''' <summary>
        ''' Contract member that keeps the bare name deleteWRRFeeBillPw. The overload below differs
        ''' by parameter list.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function deleteWRRFeeBillPw(ByVal request As DMPUtilities.JupiterWriteTest12.deleteWRRFeeBillPwRequest) As DMPUtilities.JupiterWriteTest12.deleteWRRFeeBillPwResponse Implements DMPUtilities.JupiterWriteTest12.JupiterWrite.deleteWRRFeeBillPw
            Return MyBase.Channel.deleteWRRFeeBillPw(request)
        End Function
        
        ''' <summary>
        ''' year is a Date, not an Integer. For example, passing #1/1/2020# with plantid 12 sets
        ''' year to that full Date and plantid to 12. Nothing for year becomes Date.MinValue.
        ''' </summary>
        Public Function deleteWRRFeeBillPw(ByVal year As Date, ByVal plantid As Integer) As DMPUtilities.JupiterWriteTest12.elementError()
            Dim inValue As DMPUtilities.JupiterWriteTest12.deleteWRRFeeBillPwRequest = New DMPUtilities.JupiterWriteTest12.deleteWRRFeeBillPwRequest()
            inValue.year = year
            inValue.plantid = plantid
            Dim retVal As DMPUtilities.JupiterWriteTest12.deleteWRRFeeBillPwResponse = CType(Me, DMPUtilities.JupiterWriteTest12.JupiterWrite).deleteWRRFeeBillPw(inValue)
            Return retVal.[return]
        End Function
        
        ''' <summary>
        ''' Contract member that keeps the bare name deleteWRRSupplyPw. The overload below differs
        ''' by parameter list.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function deleteWRRSupplyPw(ByVal request As DMPUtilities.JupiterWriteTest12.deleteWRRSupplyPwRequest) As DMPUtilities.JupiterWriteTest12.deleteWRRSupplyPwResponse Implements DMPUtilities.JupiterWriteTest12.JupiterWrite.deleteWRRSupplyPw
            Return MyBase.Channel.deleteWRRSupplyPw(request)
        End Function
        
        ''' <summary>
        ''' Takes plantid, startdate and supplytype. plantid and supplytype are both Integer, so
        ''' swapping those two compiles. startdate is sent with whatever time part it holds.
        ''' </summary>
        Public Function deleteWRRSupplyPw(ByVal plantid As Integer, ByVal startdate As Date, ByVal supplytype As Integer) As DMPUtilities.JupiterWriteTest12.elementError()
            Dim inValue As DMPUtilities.JupiterWriteTest12.deleteWRRSupplyPwRequest = New DMPUtilities.JupiterWriteTest12.deleteWRRSupplyPwRequest()
            inValue.plantid = plantid
            inValue.startdate = startdate
            inValue.supplytype = supplytype
            Dim retVal As DMPUtilities.JupiterWriteTest12.deleteWRRSupplyPwResponse = CType(Me, DMPUtilities.JupiterWriteTest12.JupiterWrite).deleteWRRSupplyPw(inValue)
            Return retVal.[return]
        End Function
        
        ''' <summary>
        ''' Contract member for deleteWRRWatCourDrainPw. It forwards the request unchanged.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function JupiterWriteTest12_JupiterWrite_deleteWRRWatCourDrainPw(ByVal request As DMPUtilities.JupiterWriteTest12.deleteWRRWatCourDrainPwRequest) As DMPUtilities.JupiterWriteTest12.deleteWRRWatCourDrainPwResponse Implements DMPUtilities.JupiterWriteTest12.JupiterWrite.deleteWRRWatCourDrainPw
            Return MyBase.Channel.deleteWRRWatCourDrainPw(request)
        End Function
        
        ''' <summary>
        ''' Removes by drainageareaid, a single Integer key.
        ''' </summary>
        Public Function deleteWRRWatCourDrainPw(ByVal drainageareaid As Integer) As DMPUtilities.JupiterWriteTest12.elementError()
            Dim inValue As DMPUtilities.JupiterWriteTest12.deleteWRRWatCourDrainPwRequest = New DMPUtilities.JupiterWriteTest12.deleteWRRWatCourDrainPwRequest()
            inValue.drainageareaid = drainageareaid
            Dim retVal As DMPUtilities.JupiterWriteTest12.deleteWRRWatCourDrainPwResponse = CType(Me, DMPUtilities.JupiterWriteTest12.JupiterWrite).deleteWRRWatCourDrainPw(inValue)
            Return retVal.[return]
        End Function
        
        ''' <summary>
        ''' Contract member for deleteWRRWatCourInfluPw. It forwards the request unchanged.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function JupiterWriteTest12_JupiterWrite_deleteWRRWatCourInfluPw(ByVal request As DMPUtilities.JupiterWriteTest12.deleteWRRWatCourInfluPwRequest) As DMPUtilities.JupiterWriteTest12.deleteWRRWatCourInfluPwResponse Implements DMPUtilities.JupiterWriteTest12.JupiterWrite.deleteWRRWatCourInfluPw
            Return MyBase.Channel.deleteWRRWatCourInfluPw(request)
        End Function
        
        ''' <summary>
        ''' Removes by watercourseinfluenceid, a single Integer key sent unchanged.
        ''' </summary>
        Public Function deleteWRRWatCourInfluPw(ByVal watercourseinfluenceid As Integer) As DMPUtilities.JupiterWriteTest12.elementError()
            Dim inValue As DMPUtilities.JupiterWriteTest12.deleteWRRWatCourInfluPwRequest = New DMPUtilities.JupiterWriteTest12.deleteWRRWatCourInfluPwRequest()
            inValue.watercourseinfluenceid = watercourseinfluenceid
            Dim retVal As DMPUtilities.JupiterWriteTest12.deleteWRRWatCourInfluPwResponse = CType(Me, DMPUtilities.JupiterWriteTest12.JupiterWrite).deleteWRRWatCourInfluPw(inValue)
            Return retVal.[return]
        End Function
        
        ''' <summary>
        ''' Contract member that keeps the bare name getDRWFirmInMunicipalityByContactTypePw. The
        ''' two-Integer overload differs by parameter list.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function getDRWFirmInMunicipalityByContactTypePw(ByVal request As DMPUtilities.JupiterWriteTest12.getDRWFirmInMunicipalityByContactTypePwRequest) As DMPUtilities.JupiterWriteTest12.getDRWFirmInMunicipalityByContactTypePwResponse Implements DMPUtilities.JupiterWriteTest12.JupiterWrite.getDRWFirmInMunicipalityByContactTypePw
            Return MyBase.Channel.getDRWFirmInMunicipalityByContactTypePw(request)
        End Function
        
        ''' <summary>
        ''' Sends municipalityno2007 and contactTypeId and returns a drwFirm array. For example,
        ''' (101, 4) sets those two fields to 101 and 4. Both are Integer, so their order is not
        ''' checked by the compiler.
        ''' </summary>
        Public Function getDRWFirmInMunicipalityByContactTypePw(ByVal municipalityno2007 As Integer, ByVal contactTypeId As Integer) As DMPUtilities.JupiterWriteTest12.drwFirm()
            Dim inValue As DMPUtilities.JupiterWriteTest12.getDRWFirmInMunicipalityByContactTypePwRequest = New DMPUtilities.JupiterWriteTest12.getDRWFirmInMunicipalityByContactTypePwRequest()
            inValue.municipalityno2007 = municipalityno2007
            inValue.contactTypeId = contactTypeId
            Dim retVal As DMPUtilities.JupiterWriteTest12.getDRWFirmInMunicipalityByContactTypePwResponse = CType(Me, DMPUtilities.JupiterWriteTest12.JupiterWrite).getDRWFirmInMunicipalityByContactTypePw(inValue)
            Return retVal.[return]
        End Function
        
        ''' <summary>
        ''' Contract member that keeps the bare name getDRWFirmPw. The parameterless overload below
        ''' differs by parameter list.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function getDRWFirmPw(ByVal request As DMPUtilities.JupiterWriteTest12.getDRWFirmPwRequest) As DMPUtilities.JupiterWriteTest12.getDRWFirmPwResponse Implements DMPUtilities.JupiterWriteTest12.JupiterWrite.getDRWFirmPw
            Return MyBase.Channel.getDRWFirmPw(request)
        End Function
        
        ''' <summary>
        ''' Sends an empty getDRWFirmPwRequest and returns the drwFirm array from the reply. No
        ''' argument narrows the request on this side.
        ''' </summary>
        Public Function getDRWFirmPw() As DMPUtilities.JupiterWriteTest12.drwFirm()
            Dim inValue As DMPUtilities.JupiterWriteTest12.getDRWFirmPwRequest = New DMPUtilities.JupiterWriteTest12.getDRWFirmPwRequest()
            Dim retVal As DMPUtilities.JupiterWriteTest12.getDRWFirmPwResponse = CType(Me, DMPUtilities.JupiterWriteTest12.JupiterWrite).getDRWFirmPw(inValue)
            Return retVal.[return]
        End Function
        
        ''' <summary>
        ''' Contract member for selectPw. Its reply class is selectPwResponse1.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function JupiterWriteTest12_JupiterWrite_selectPw(ByVal request As DMPUtilities.JupiterWriteTest12.selectPwRequest) As DMPUtilities.JupiterWriteTest12.selectPwResponse1 Implements DMPUtilities.JupiterWriteTest12.JupiterWrite.selectPw
            Return MyBase.Channel.selectPw(request)
        End Function
        
        ''' <summary>
        ''' Places sql in the request exactly as given, with nothing added, checked or escaped on
        ''' this side, and returns the selectResult from the reply. Whatever text the caller builds
        ''' is the text the service receives.
        ''' </summary>
        Public Function selectPw(ByVal sql As String) As DMPUtilities.JupiterWriteTest12.selectResult
            Dim inValue As DMPUtilities.JupiterWriteTest12.selectPwRequest = New DMPUtilities.JupiterWriteTest12.selectPwRequest()
            ' The string is stored by reference in the request, so it goes out exactly as the
            ' caller passed it.
            inValue.sql = sql
            Dim retVal As DMPUtilities.JupiterWriteTest12.selectPwResponse1 = CType(Me, DMPUtilities.JupiterWriteTest12.JupiterWrite).selectPw(inValue)
            Return retVal.[return]
        End Function
    End Class
    
End Namespace
