' Wraps a remote service contract in a client where each operation can be called in two ways: with
' plain values, or with a prebuilt request message. Each public value-based method creates the
' matching request object and copies its arguments into that object's fields. It then calls the
' same operation through the JupiterWrite interface on this instance and returns only the value
' held in the response's return member. That interface call lands in a paired implementing
' function, which passes the request to the single channel that the ClientBase base class keeps
' for the instance. The operations read firm lists and user privileges, insert, update and delete
' many record kinds, and pass a text query through selectPw. Nothing here checks arguments,
' retries or catches exceptions, so Nothing values and channel exceptions travel unchanged between
' caller and channel.
Namespace JupiterWrite12
''' <summary>
''' The attributes make the debugger step over these members. The class both derives from ClientBase
''' of JupiterWrite and implements JupiterWrite itself, which is what lets the value-based methods
''' cast Me to the interface and reach the implementing functions. Endpoint, binding and channel
''' state all live in the base class. If a call ends in a communication exception, ClientBase moves
''' the instance to CommunicationState.Faulted, and later calls on that same instance fail as well.
''' </summary>
<System.Diagnostics.DebuggerStepThrough(), _
 System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")> _
Public Class JupiterWriteClient
    Inherits System.ServiceModel.ClientBase(Of JupiterWrite)
    Implements JupiterWrite

    ''' <summary>
    ''' Reads the client endpoint for the JupiterWrite contract from the application configuration.
    ''' ClientBase throws when the configuration does not single out exactly one endpoint for that
    ''' contract.
    ''' </summary>
    Public Sub New()
        MyBase.New()
    End Sub

    ''' <summary>
    ''' Picks a client endpoint by its configuration name, so several endpoints for this contract
    ''' can sit in one configuration file and the name decides which binding and address apply.
    ''' </summary>
    Public Sub New(ByVal endpointConfigurationName As String)
        MyBase.New(endpointConfigurationName)
    End Sub

    ''' <summary>
    ''' Keeps the binding and behaviours of the named endpoint but replaces its address with this
    ''' string. The string is turned into an EndpointAddress, so it must be an absolute URI or
    ''' construction throws before any call is made.
    ''' </summary>
    Public Sub New(ByVal endpointConfigurationName As String, ByVal remoteAddress As String)
        MyBase.New(endpointConfigurationName, remoteAddress)
    End Sub

    ''' <summary>
    ''' Same as the string overload, but takes a ready EndpointAddress, which can also carry
    ''' identity and address headers along with the URI.
    ''' </summary>
    Public Sub New(ByVal endpointConfigurationName As String, ByVal remoteAddress As System.ServiceModel.EndpointAddress)
        MyBase.New(endpointConfigurationName, remoteAddress)
    End Sub

    ''' <summary>
    ''' Builds the client wholly in code with no configuration entry read, so the binding object
    ''' alone sets transport, security and message size limits.
    ''' </summary>
    Public Sub New(ByVal binding As System.ServiceModel.Channels.Binding, ByVal remoteAddress As System.ServiceModel.EndpointAddress)
        MyBase.New(binding, remoteAddress)
    End Sub

    ''' <summary>
    ''' Message-level form of the operation: takes the whole request wrapper and hands it to the
    ''' base-class channel unchanged. It keeps the plain operation name, so it sits beside the
    ''' value-based method below as an overload, and the argument type decides which one a call
    ''' binds to. The EditorBrowsable setting hides it from IntelliSense in editors set to hide
    ''' advanced members.
    ''' </summary>
    <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)> _
    Function getDRWFirmInMunicipalityByContactTypePw(ByVal request As getDRWFirmInMunicipalityByContactTypePwRequest) As getDRWFirmInMunicipalityByContactTypePwResponse Implements JupiterWrite.getDRWFirmInMunicipalityByContactTypePw
        ' ClientBase creates MyBase.Channel on first use and opens the client if it is not already
        ' open, so the first call on a new instance also pays for connection setup.
        Return MyBase.Channel.getDRWFirmInMunicipalityByContactTypePw(request)
    End Function

    ''' <summary>
    ''' Value-based form: getDRWFirmInMunicipalityByContactTypePw(101, 3) becomes a request with
    ''' municipalityno2007 = 101 and contactTypeId = 3. Both parameters are Integer, so swapping
    ''' them still compiles and silently sends the other pair.
    ''' </summary>
    Public Function getDRWFirmInMunicipalityByContactTypePw(ByVal municipalityno2007 As Integer, ByVal contactTypeId As Integer) As drwFirm()
        Dim inValue As getDRWFirmInMunicipalityByContactTypePwRequest = New getDRWFirmInMunicipalityByContactTypePwRequest()
        inValue.municipalityno2007 = municipalityno2007
        inValue.contactTypeId = contactTypeId
        ' Casting Me to JupiterWrite goes through the interface map to the message-level function
        ' above rather than straight to the channel, so a change made in that function also
        ' applies to this path.
        Dim retVal As getDRWFirmInMunicipalityByContactTypePwResponse = CType(Me, JupiterWrite).getDRWFirmInMunicipalityByContactTypePw(inValue)
        ' Return is a Visual Basic keyword, hence the brackets. Only this member of the response
        ' reaches the caller, and it is not checked: if it holds Nothing, the caller gets Nothing
        ' instead of an empty array.
        Return retVal.[return]
    End Function

    ''' <summary>
    ''' Keeps the plain name too; the value-based overload below has no parameters, so the two
    ''' signatures never clash.
    ''' </summary>
    <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)> _
    Function userPriviledges(ByVal request As userPriviledgesRequest) As userPriviledgesResponse1 Implements JupiterWrite.userPriviledges
        Return MyBase.Channel.userPriviledges(request)
    End Function

    ''' <summary>
    ''' Sends a request with no fields set and returns the userPriviledgesRet from the
    ''' userPriviledgesResponse1 reply exactly as received.
    ''' </summary>
    Public Function userPriviledges() As userPriviledgesRet
        Dim inValue As userPriviledgesRequest = New userPriviledgesRequest()
        Dim retVal As userPriviledgesResponse1 = CType(Me, JupiterWrite).userPriviledges(inValue)
        Return retVal.[return]
    End Function

    ''' <summary>
    ''' This implementation has a prefixed name, so under the name insertAdministratorPw it is
    ''' reachable only through a JupiterWrite reference; directly it must be called by the prefixed
    ''' name. The public insertAdministratorPw below is the only class member with the plain name.
    ''' </summary>
    <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)> _
    Function JupiterWrite12_JupiterWrite_insertAdministratorPw(ByVal request As insertAdministratorPwRequest) As insertAdministratorPwResponse Implements JupiterWrite.insertAdministratorPw
        Return MyBase.Channel.insertAdministratorPw(request)
    End Function

    ''' <summary>
    ''' Sends one administrator object in the request field admin. The elementError array in the
    ''' reply is returned as is; this method raises nothing for entries in it, so the caller has to
    ''' look at the array to learn how the insert went.
    ''' </summary>
    Public Function insertAdministratorPw(ByVal admin As administrator) As elementError()
        Dim inValue As insertAdministratorPwRequest = New insertAdministratorPwRequest()
        inValue.admin = admin
        Dim retVal As insertAdministratorPwResponse = CType(Me, JupiterWrite).insertAdministratorPw(inValue)
        Return retVal.[return]
    End Function

    ''' <summary>
    ''' Forwards the firm-id request; the reply type getSingleDRWFirmPwResponse1 is used under that
    ''' name throughout.
    ''' </summary>
    <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)> _
    Function JupiterWrite12_JupiterWrite_getSingleDRWFirmPw(ByVal request As getSingleDRWFirmPwRequest) As getSingleDRWFirmPwResponse1 Implements JupiterWrite.getSingleDRWFirmPw
        Return MyBase.Channel.getSingleDRWFirmPw(request)
    End Function

    ''' <summary>
    ''' Fetches one firm: getSingleDRWFirmPw(42) sets firmId = 42 and returns a single drwFirm, not
    ''' an array like the municipality lookups. The reply member is passed on unchecked, so the
    ''' result for an id with no match is whatever the reply carried.
    ''' </summary>
    Public Function getSingleDRWFirmPw(ByVal firmId As Integer) As drwFirm
        Dim inValue As getSingleDRWFirmPwRequest = New getSingleDRWFirmPwRequest()
        inValue.firmId = firmId
        Dim retVal As getSingleDRWFirmPwResponse1 = CType(Me, JupiterWrite).getSingleDRWFirmPw(inValue)
        Return retVal.[return]
    End Function

    ''' <summary>
    ''' Forwards the one-field municipality request; unlike the contact-type variant, this
    ''' implementation carries a prefixed name.
    ''' </summary>
    <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)> _
    Function JupiterWrite12_JupiterWrite_getDRWFirmInMunicipalityPw(ByVal request As getDRWFirmInMunicipalityPwRequest) As getDRWFirmInMunicipalityPwResponse Implements JupiterWrite.getDRWFirmInMunicipalityPw
        Return MyBase.Channel.getDRWFirmInMunicipalityPw(request)
    End Function

    ''' <summary>
    ''' Same request shape as getDRWFirmInMunicipalityByContactTypePw without the contactTypeId
    ''' field: getDRWFirmInMunicipalityPw(101) sends only municipalityno2007 = 101.
    ''' </summary>
    Public Function getDRWFirmInMunicipalityPw(ByVal municipalityno2007 As Integer) As drwFirm()
        Dim inValue As getDRWFirmInMunicipalityPwRequest = New getDRWFirmInMunicipalityPwRequest()
        inValue.municipalityno2007 = municipalityno2007
        Dim retVal As getDRWFirmInMunicipalityPwResponse = CType(Me, JupiterWrite).getDRWFirmInMunicipalityPw(inValue)
        Return retVal.[return]
    End Function

    ''' <summary>
    ''' Passes the plant insert request to the channel; the reply type insertDRWPlantPwResponse1
    ''' carries a newPlantIdRet rather than an error array.
    ''' </summary>
    <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)> _
    Function JupiterWrite12_JupiterWrite_insertDRWPlantPw(ByVal request As insertDRWPlantPwRequest) As insertDRWPlantPwResponse1 Implements JupiterWrite.insertDRWPlantPw
        Return MyBase.Channel.insertDRWPlantPw(request)
    End Function

    ''' <summary>
    ''' Returns the newPlantIdRet untouched, unlike most write calls here, which return elementError
    ''' arrays. updateDRWPlantPw takes the same drwPlant type, while deleteDRWPlantPw takes only a
    ''' plantid integer.
    ''' </summary>
    Public Function insertDRWPlantPw(ByVal plant As drwPlant) As newPlantIdRet
        Dim inValue As insertDRWPlantPwRequest = New insertDRWPlantPwRequest()
        ' The request field is named plant here and in updateDRWPlantPwRequest, so the same
        ' drwPlant instance can be sent through either call.
        inValue.plant = plant
        Dim retVal As insertDRWPlantPwResponse1 = CType(Me, JupiterWrite).insertDRWPlantPw(inValue)
        Return retVal.[return]
    End Function

    ''' <summary>
    ''' Forwards the company-type insert request unchanged to the channel.
    ''' </summary>
    <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)> _
    Function JupiterWrite12_JupiterWrite_insertDRWPlantCompanyTypePw(ByVal request As insertDRWPlantCompanyTypePwRequest) As insertDRWPlantCompanyTypePwResponse Implements JupiterWrite.insertDRWPlantCompanyTypePw
        Return MyBase.Channel.insertDRWPlantCompanyTypePw(request)
    End Function

    ''' <summary>
    ''' Inserts one drwPlantCompanyType and returns the reply's elementError array. The matching
    ''' delete does not take this object; it takes a plantid and a companytype string.
    ''' </summary>
    Public Function insertDRWPlantCompanyTypePw(ByVal plantCompanyType As drwPlantCompanyType) As elementError()
        Dim inValue As insertDRWPlantCompanyTypePwRequest = New insertDRWPlantCompanyTypePwRequest()
        inValue.plantCompanyType = plantCompanyType
        Dim retVal As insertDRWPlantCompanyTypePwResponse = CType(Me, JupiterWrite).insertDRWPlantCompanyTypePw(inValue)
        Return retVal.[return]
    End Function

    ''' <summary>
    ''' Forwards the chemistry sample insert; its reply type has the suffix 1 and carries a
    ''' newDrwChemSampleRet.
    ''' </summary>
    <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)> _
    Function JupiterWrite12_JupiterWrite_insertDRWChemSamplePw(ByVal request As insertDRWChemSamplePwRequest) As insertDRWChemSamplePwResponse1 Implements JupiterWrite.insertDRWChemSamplePw
        Return MyBase.Channel.insertDRWChemSamplePw(request)
    End Function

    ''' <summary>
    ''' Returns a newDrwChemSampleRet. deleteDRWChemSamplePw takes a sampleid integer, and
    ''' deleteDRWChemAnalysisPw takes that same sampleid along with compoundno and analysisno.
    ''' </summary>
    Public Function insertDRWChemSamplePw(ByVal sample As drwChemSample) As newDrwChemSampleRet
        Dim inValue As insertDRWChemSamplePwRequest = New insertDRWChemSamplePwRequest()
        ' The field is called sample, the same name updateDRWChemSamplePwRequest uses, while the
        ' GRW sample requests name their field grwChemSample.
        inValue.sample = sample
        Dim retVal As insertDRWChemSamplePwResponse1 = CType(Me, JupiterWrite).insertDRWChemSamplePw(inValue)
        Return retVal.[return]
    End Function

    ''' <summary>
    ''' Forwards the analysis insert request to the channel.
    ''' </summary>
    <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)> _
    Function JupiterWrite12_JupiterWrite_insertDRWChemAnalysisPw(ByVal request As insertDRWChemAnalysisPwRequest) As insertDRWChemAnalysisPwResponse Implements JupiterWrite.insertDRWChemAnalysisPw
        Return MyBase.Channel.insertDRWChemAnalysisPw(request)
    End Function

    ''' <summary>
    ''' Sends the drwChemAnalysis in a field named analysis and returns the elementError array, not
    ''' a new-record object as the sample insert does.
    ''' </summary>
    Public Function insertDRWChemAnalysisPw(ByVal analysis As drwChemAnalysis) As elementError()
        Dim inValue As insertDRWChemAnalysisPwRequest = New insertDRWChemAnalysisPwRequest()
        inValue.analysis = analysis
        Dim retVal As insertDRWChemAnalysisPwResponse = CType(Me, JupiterWrite).insertDRWChemAnalysisPw(inValue)
        Return retVal.[return]
    End Function

    ''' <summary>
    ''' Forwards the insertWatLevelPwRequest over the channel.
    ''' </summary>
    <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)> _
    Function JupiterWrite12_JupiterWrite_insertWatLevelPw(ByVal request As insertWatLevelPwRequest) As insertWatLevelPwResponse Implements JupiterWrite.insertWatLevelPw
        Return MyBase.Channel.insertWatLevelPw(request)
    End Function

    ''' <summary>
    ''' The parameter watLevel and its type watlevel differ only in case. In the As clause the name
    ''' binds to the type, and in the body it binds to the argument, so the assignment below stores
    ''' the argument.
    ''' </summary>
    Public Function insertWatLevelPw(ByVal watLevel As watlevel) As elementError()
        Dim inValue As insertWatLevelPwRequest = New insertWatLevelPwRequest()
        inValue.watLevel = watLevel
        Dim retVal As insertWatLevelPwResponse = CType(Me, JupiterWrite).insertWatLevelPw(inValue)
        Return retVal.[return]
    End Function

    ''' <summary>
    ''' Forwards the insertWatLevMpPwRequest over the channel.
    ''' </summary>
    <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)> _
    Function JupiterWrite12_JupiterWrite_insertWatLevMpPw(ByVal request As insertWatLevMpPwRequest) As insertWatLevMpPwResponse Implements JupiterWrite.insertWatLevMpPw
        Return MyBase.Channel.insertWatLevMpPw(request)
    End Function

    ''' <summary>
    ''' Sends one watlevMp in the watLevMp field; as with insertWatLevelPw, problems come back only
    ''' through the returned array or a thrown exception.
    ''' </summary>
    Public Function insertWatLevMpPw(ByVal watLevMp As watlevMp) As elementError()
        Dim inValue As insertWatLevMpPwRequest = New insertWatLevMpPwRequest()
        inValue.watLevMp = watLevMp
        Dim retVal As insertWatLevMpPwResponse = CType(Me, JupiterWrite).insertWatLevMpPw(inValue)
        Return retVal.[return]
    End Function

    ''' <summary>
    ''' Forwards the insertBoreCatchCondPwRequest over the channel.
    ''' </summary>
    <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)> _
    Function JupiterWrite12_JupiterWrite_insertBoreCatchCondPw(ByVal request As insertBoreCatchCondPwRequest) As insertBoreCatchCondPwResponse Implements JupiterWrite.insertBoreCatchCondPw
        Return MyBase.Channel.insertBoreCatchCondPw(request)
    End Function

    ''' <summary>
    ''' Inserts a boreCatchCond. The delete for this kind takes a boreholeNo string plus a
    ''' permissionid, the same pair deleteFieldWatCondPw uses, instead of a single id.
    ''' </summary>
    Public Function insertBoreCatchCondPw(ByVal boreCatchCond As boreCatchCond) As elementError()
        Dim inValue As insertBoreCatchCondPwRequest = New insertBoreCatchCondPwRequest()
        inValue.boreCatchCond = boreCatchCond
        Dim retVal As insertBoreCatchCondPwResponse = CType(Me, JupiterWrite).insertBoreCatchCondPw(inValue)
        Return retVal.[return]
    End Function

    ''' <summary>
    ''' Forwards the permission insert; its reply type insertCatchPermPwResponse1 carries a
    ''' newCatchPermRet.
    ''' </summary>
    <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)> _
    Function JupiterWrite12_JupiterWrite_insertCatchPermPw(ByVal request As insertCatchPermPwRequest) As insertCatchPermPwResponse1 Implements JupiterWrite.insertCatchPermPw
        Return MyBase.Channel.insertCatchPermPw(request)
    End Function

    ''' <summary>
    ''' Returns a newCatchPermRet. deleteCatchPermPw takes a single permissionid, the same parameter
    ''' name that several borehole-based deletes pair with a boreholeNo.
    ''' </summary>
    Public Function insertCatchPermPw(ByVal catchPerm As catchPerm) As newCatchPermRet
        Dim inValue As insertCatchPermPwRequest = New insertCatchPermPwRequest()
        inValue.catchPerm = catchPerm
        Dim retVal As insertCatchPermPwResponse1 = CType(Me, JupiterWrite).insertCatchPermPw(inValue)
        Return retVal.[return]
    End Function

    ''' <summary>
    ''' Forwards the firm insert; the reply carries a newDrwFirmRet instead of an error array.
    ''' </summary>
    <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)> _
    Function JupiterWrite12_JupiterWrite_insertDRWFirmPw(ByVal request As insertDRWFirmPwRequest) As insertDRWFirmPwResponse1 Implements JupiterWrite.insertDRWFirmPw
        Return MyBase.Channel.insertDRWFirmPw(request)
    End Function

    ''' <summary>
    ''' The drwFirm parameter shares its name with its type, and the As clause resolves to the type.
    ''' A drwFirm read back with getSingleDRWFirmPw is the same type that this insert and
    ''' updateDRWFirmPw accept.
    ''' </summary>
    Public Function insertDRWFirmPw(ByVal drwFirm As drwFirm) As newDrwFirmRet
        Dim inValue As insertDRWFirmPwRequest = New insertDRWFirmPwRequest()
        inValue.drwFirm = drwFirm
        Dim retVal As insertDRWFirmPwResponse1 = CType(Me, JupiterWrite).insertDRWFirmPw(inValue)
        Return retVal.[return]
    End Function

    ''' <summary>
    ''' Forwards the firm-reference insert request to the channel.
    ''' </summary>
    <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)> _
    Function JupiterWrite12_JupiterWrite_insertDRWFirmRefPw(ByVal request As insertDRWFirmRefPwRequest) As insertDRWFirmRefPwResponse Implements JupiterWrite.insertDRWFirmRefPw
        Return MyBase.Channel.insertDRWFirmRefPw(request)
    End Function

    ''' <summary>
    ''' Inserts a drwFirmRef and returns elementError entries. deleteDRWFirmRefPw addresses such
    ''' records with three Integers (plantid, contacttypeid, firmid), so passing them out of order
    ''' still compiles.
    ''' </summary>
    Public Function insertDRWFirmRefPw(ByVal drwFirmRef As drwFirmRef) As elementError()
        Dim inValue As insertDRWFirmRefPwRequest = New insertDRWFirmRefPwRequest()
        inValue.drwFirmRef = drwFirmRef
        Dim retVal As insertDRWFirmRefPwResponse = CType(Me, JupiterWrite).insertDRWFirmRefPw(inValue)
        Return retVal.[return]
    End Function

    ''' <summary>
    ''' Forwards the land-register insert; the reply type with suffix 1 carries a
    ''' newDrwPlantLandRegRet.
    ''' </summary>
    <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)> _
    Function JupiterWrite12_JupiterWrite_insertDRWPlantLandRegPw(ByVal request As insertDRWPlantLandRegPwRequest) As insertDRWPlantLandRegPwResponse1 Implements JupiterWrite.insertDRWPlantLandRegPw
        Return MyBase.Channel.insertDRWPlantLandRegPw(request)
    End Function

    ''' <summary>
    ''' Returns the newDrwPlantLandRegRet untouched; the delete for this kind needs only a landregid
    ''' integer.
    ''' </summary>
    Public Function insertDRWPlantLandRegPw(ByVal drwPlantLandReg As drwPlantLandReg) As newDrwPlantLandRegRet
        Dim inValue As insertDRWPlantLandRegPwRequest = New insertDRWPlantLandRegPwRequest()
        inValue.drwPlantLandReg = drwPlantLandReg
        Dim retVal As insertDRWPlantLandRegPwResponse1 = CType(Me, JupiterWrite).insertDRWPlantLandRegPw(inValue)
        Return retVal.[return]
    End Function

    ''' <summary>
    ''' Forwards the intake insert; the reply carries a newDrwPlantIntakeRet.
    ''' </summary>
    <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)> _
    Function JupiterWrite12_JupiterWrite_insertDRWPlantIntakePw(ByVal request As insertDRWPlantIntakePwRequest) As insertDRWPlantIntakePwResponse1 Implements JupiterWrite.insertDRWPlantIntakePw
        Return MyBase.Channel.insertDRWPlantIntakePw(request)
    End Function

    ''' <summary>
    ''' Returns a newDrwPlantIntakeRet. The matching delete takes intakeplantid, the same name
    ''' deleteIntakeCatchmentPw pairs with a startdate.
    ''' </summary>
    Public Function insertDRWPlantIntakePw(ByVal drwPlantIntake As drwPlantIntake) As newDrwPlantIntakeRet
        Dim inValue As insertDRWPlantIntakePwRequest = New insertDRWPlantIntakePwRequest()
        inValue.drwPlantIntake = drwPlantIntake
        Dim retVal As insertDRWPlantIntakePwResponse1 = CType(Me, JupiterWrite).insertDRWPlantIntakePw(inValue)
        Return retVal.[return]
    End Function

    ''' <summary>
    ''' Forwards the DRW sample remark insert unchanged.
    ''' </summary>
    <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)> _
    Function JupiterWrite12_JupiterWrite_insertDRWSampleRemarkPw(ByVal request As insertDRWSampleRemarkPwRequest) As insertDRWSampleRemarkPwResponse Implements JupiterWrite.insertDRWSampleRemarkPw
        Return MyBase.Channel.insertDRWSampleRemarkPw(request)
    End Function

    ''' <summary>
    ''' Sends one drwSampleRemark and returns the elementError array. The delete side addresses
    ''' remarks with a sampleid and a remarkid, both Integer.
    ''' </summary>
    Public Function insertDRWSampleRemarkPw(ByVal drwSampleRemark As drwSampleRemark) As elementError()
        Dim inValue As insertDRWSampleRemarkPwRequest = New insertDRWSampleRemarkPwRequest()
        inValue.drwSampleRemark = drwSampleRemark
        Dim retVal As insertDRWSampleRemarkPwResponse = CType(Me, JupiterWrite).insertDRWSampleRemarkPw(inValue)
        Return retVal.[return]
    End Function

    ''' <summary>
    ''' Forwards the fieldWatCond insert request unchanged.
    ''' </summary>
    <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)> _
    Function JupiterWrite12_JupiterWrite_insertFieldWatCondPw(ByVal request As insertFieldWatCondPwRequest) As insertFieldWatCondPwResponse Implements JupiterWrite.insertFieldWatCondPw
        Return MyBase.Channel.insertFieldWatCondPw(request)
    End Function

    ''' <summary>
    ''' Inserts a fieldWatCond. Its delete uses the boreholeNo and permissionid pair also used for
    ''' boreCatchCond records.
    ''' </summary>
    Public Function insertFieldWatCondPw(ByVal fieldWatCond As fieldWatCond) As elementError()
        Dim inValue As insertFieldWatCondPwRequest = New insertFieldWatCondPwRequest()
        inValue.fieldWatCond = fieldWatCond
        Dim retVal As insertFieldWatCondPwResponse = CType(Me, JupiterWrite).insertFieldWatCondPw(inValue)
        Return retVal.[return]
    End Function

    ''' <summary>
    ''' Forwards the soil type insert request unchanged.
    ''' </summary>
    <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)> _
    Function JupiterWrite12_JupiterWrite_insertFieldWatSoilTypePw(ByVal request As insertFieldWatSoilTypePwRequest) As insertFieldWatSoilTypePwResponse Implements JupiterWrite.insertFieldWatSoilTypePw
        Return MyBase.Channel.insertFieldWatSoilTypePw(request)
    End Function

    ''' <summary>
    ''' Inserts a fieldWatSoilType. Its delete takes subsoiltype, boreholeNo and permissionid, and
    ''' the first two are both String, so swapping them compiles without warning.
    ''' </summary>
    Public Function insertFieldWatSoilTypePw(ByVal fieldWatSoilType As fieldWatSoilType) As elementError()
        Dim inValue As insertFieldWatSoilTypePwRequest = New insertFieldWatSoilTypePwRequest()
        inValue.fieldWatSoilType = fieldWatSoilType
        Dim retVal As insertFieldWatSoilTypePwResponse = CType(Me, JupiterWrite).insertFieldWatSoilTypePw(inValue)
        Return retVal.[return]
    End Function

    ''' <summary>
    ''' Forwards the GRW analysis insert request unchanged.
    ''' </summary>
    <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)> _
    Function JupiterWrite12_JupiterWrite_insertGRWChemAnalysisPw(ByVal request As insertGRWChemAnalysisPwRequest) As insertGRWChemAnalysisPwResponse Implements JupiterWrite.insertGRWChemAnalysisPw
        Return MyBase.Channel.insertGRWChemAnalysisPw(request)
    End Function

    ''' <summary>
    ''' GRW requests name their fields grwChemAnalysis and grwChemSample, while the DRW ones use
    ''' analysis and sample. Code copied from one family to the other needs the field name changed
    ''' as well as the types.
    ''' </summary>
    Public Function insertGRWChemAnalysisPw(ByVal grwChemAnalysis As grwChemAnalysis) As elementError()
        Dim inValue As insertGRWChemAnalysisPwRequest = New insertGRWChemAnalysisPwRequest()
        inValue.grwChemAnalysis = grwChemAnalysis
        Dim retVal As insertGRWChemAnalysisPwResponse = CType(Me, JupiterWrite).insertGRWChemAnalysisPw(inValue)
        Return retVal.[return]
    End Function

    ''' <summary>
    ''' Forwards the GRW sample insert; its reply carries a newGrwChemSampleRet.
    ''' </summary>
    <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)> _
    Function JupiterWrite12_JupiterWrite_insertGRWChemSamplePw(ByVal request As insertGRWChemSamplePwRequest) As insertGRWChemSamplePwResponse1 Implements JupiterWrite.insertGRWChemSamplePw
        Return MyBase.Channel.insertGRWChemSamplePw(request)
    End Function

    ''' <summary>
    ''' Returns a newGrwChemSampleRet; deleteGRWChemSamplePw takes a sampleid integer, just like the
    ''' DRW sample delete.
    ''' </summary>
    Public Function insertGRWChemSamplePw(ByVal grwChemSample As grwChemSample) As newGrwChemSampleRet
        Dim inValue As insertGRWChemSamplePwRequest = New insertGRWChemSamplePwRequest()
        inValue.grwChemSample = grwChemSample
        Dim retVal As insertGRWChemSamplePwResponse1 = CType(Me, JupiterWrite).insertGRWChemSamplePw(inValue)
        Return retVal.[return]
    End Function

    ''' <summary>
    ''' Forwards the GRW remark insert request unchanged.
    ''' </summary>
    <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)> _
    Function JupiterWrite12_JupiterWrite_insertGRWSampleRemarkPw(ByVal request As insertGRWSampleRemarkPwRequest) As insertGRWSampleRemarkPwResponse Implements JupiterWrite.insertGRWSampleRemarkPw
        Return MyBase.Channel.insertGRWSampleRemarkPw(request)
    End Function

    ''' <summary>
    ''' Sends one grwSampleRemark; the GRW remark delete takes the same sampleid and remarkid pair
    ''' as the DRW one.
    ''' </summary>
    Public Function insertGRWSampleRemarkPw(ByVal grwSampleRemark As grwSampleRemark) As elementError()
        Dim inValue As insertGRWSampleRemarkPwRequest = New insertGRWSampleRemarkPwRequest()
        inValue.grwSampleRemark = grwSampleRemark
        Dim retVal As insertGRWSampleRemarkPwResponse = CType(Me, JupiterWrite).insertGRWSampleRemarkPw(inValue)
        Return retVal.[return]
    End Function

    ''' <summary>
    ''' Forwards the intake catchment insert request unchanged.
    ''' </summary>
    <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)> _
    Function JupiterWrite12_JupiterWrite_insertIntakeCatchmentPw(ByVal request As insertIntakeCatchmentPwRequest) As insertIntakeCatchmentPwResponse Implements JupiterWrite.insertIntakeCatchmentPw
        Return MyBase.Channel.insertIntakeCatchmentPw(request)
    End Function

    ''' <summary>
    ''' Inserts an intakeCatchment and returns elementError entries. The delete addresses these
    ''' records with a startdate Date plus an intakeplantid.
    ''' </summary>
    Public Function insertIntakeCatchmentPw(ByVal intakeCatchment As intakeCatchment) As elementError()
        Dim inValue As insertIntakeCatchmentPwRequest = New insertIntakeCatchmentPwRequest()
        inValue.intakeCatchment = intakeCatchment
        Dim retVal As insertIntakeCatchmentPwResponse = CType(Me, JupiterWrite).insertIntakeCatchmentPw(inValue)
        Return retVal.[return]
    End Function

    ''' <summary>
    ''' Forwards the measuring station insert; the reply carries a newMeasuringStationRet.
    ''' </summary>
    <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)> _
    Function JupiterWrite12_JupiterWrite_insertMeasuringStationPw(ByVal request As insertMeasuringStationPwRequest) As insertMeasuringStationPwResponse1 Implements JupiterWrite.insertMeasuringStationPw
        Return MyBase.Channel.insertMeasuringStationPw(request)
    End Function

    ''' <summary>
    ''' Returns a newMeasuringStationRet; deleteMeasuringStationPw takes only a measuringstationid
    ''' integer.
    ''' </summary>
    Public Function insertMeasuringStationPw(ByVal measuringStation As measuringStation) As newMeasuringStationRet
        Dim inValue As insertMeasuringStationPwRequest = New insertMeasuringStationPwRequest()
        inValue.measuringStation = measuringStation
        Dim retVal As insertMeasuringStationPwResponse1 = CType(Me, JupiterWrite).insertMeasuringStationPw(inValue)
        Return retVal.[return]
    End Function

    ''' <summary>
    ''' Forwards the insertSupplAnalysesParamPwRequest unchanged.
    ''' </summary>
    <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)> _
    Function JupiterWrite12_JupiterWrite_insertSupplAnalysesParamPw(ByVal request As insertSupplAnalysesParamPwRequest) As insertSupplAnalysesParamPwResponse Implements JupiterWrite.insertSupplAnalysesParamPw
        Return MyBase.Channel.insertSupplAnalysesParamPw(request)
    End Function

    ''' <summary>
    ''' The parameter and field are named supplantAnalyseParam, while the type is supplAnalyseParam.
    ''' The delete is spelled deleteSupplAnalyseParamPw, without the s, so a text search for one
    ''' spelling misses the other.
    ''' </summary>
    Public Function insertSupplAnalysesParamPw(ByVal supplantAnalyseParam As supplAnalyseParam) As elementError()
        Dim inValue As insertSupplAnalysesParamPwRequest = New insertSupplAnalysesParamPwRequest()
        inValue.supplantAnalyseParam = supplantAnalyseParam
        Dim retVal As insertSupplAnalysesParamPwResponse = CType(Me, JupiterWrite).insertSupplAnalysesParamPw(inValue)
        Return retVal.[return]
    End Function

    ''' <summary>
    ''' Forwards the treatment plant insert request unchanged.
    ''' </summary>
    <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)> _
    Function JupiterWrite12_JupiterWrite_insertTreatmentPlantPw(ByVal request As insertTreatmentPlantPwRequest) As insertTreatmentPlantPwResponse Implements JupiterWrite.insertTreatmentPlantPw
        Return MyBase.Channel.insertTreatmentPlantPw(request)
    End Function

    ''' <summary>
    ''' Inserts a treatmentPlant. The delete takes a plantid and a treatmentplantno, both Integer,
    ''' in that order.
    ''' </summary>
    Public Function insertTreatmentPlantPw(ByVal treatmentPlant As treatmentPlant) As elementError()
        Dim inValue As insertTreatmentPlantPwRequest = New insertTreatmentPlantPwRequest()
        inValue.treatmentPlant = treatmentPlant
        Dim retVal As insertTreatmentPlantPwResponse = CType(Me, JupiterWrite).insertTreatmentPlantPw(inValue)
        Return retVal.[return]
    End Function

    ''' <summary>
    ''' Forwards the WRR catchment insert; the reply carries a newWrrCatchmentRet.
    ''' </summary>
    <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)> _
    Function JupiterWrite12_JupiterWrite_insertWRRCatchmentPw(ByVal request As insertWRRCatchmentPwRequest) As insertWRRCatchmentPwResponse1 Implements JupiterWrite.insertWRRCatchmentPw
        Return MyBase.Channel.insertWRRCatchmentPw(request)
    End Function

    ''' <summary>
    ''' Returns a newWrrCatchmentRet; deleteWRRCatchmentPw takes a plantcatchmentid integer.
    ''' </summary>
    Public Function insertWRRCatchmentPw(ByVal wrrCatchment As wrrCatchment) As newWrrCatchmentRet
        Dim inValue As insertWRRCatchmentPwRequest = New insertWRRCatchmentPwRequest()
        inValue.wrrCatchment = wrrCatchment
        Dim retVal As insertWRRCatchmentPwResponse1 = CType(Me, JupiterWrite).insertWRRCatchmentPw(inValue)
        Return retVal.[return]
    End Function

    ''' <summary>
    ''' Forwards the WRR export insert request unchanged.
    ''' </summary>
    <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)> _
    Function JupiterWrite12_JupiterWrite_insertWRRExportPw(ByVal request As insertWRRExportPwRequest) As insertWRRExportPwResponse Implements JupiterWrite.insertWRRExportPw
        Return MyBase.Channel.insertWRRExportPw(request)
    End Function

    ''' <summary>
    ''' Inserts a wrrExport and returns the elementError array; the delete takes an expid integer.
    ''' </summary>
    Public Function insertWRRExportPw(ByVal wrrExport As wrrExport) As elementError()
        Dim inValue As insertWRRExportPwRequest = New insertWRRExportPwRequest()
        inValue.wrrExport = wrrExport
        Dim retVal As insertWRRExportPwResponse = CType(Me, JupiterWrite).insertWRRExportPw(inValue)
        Return retVal.[return]
    End Function

    ''' <summary>
    ''' Forwards the fee bill insert request unchanged.
    ''' </summary>
    <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)> _
    Function JupiterWrite12_JupiterWrite_insertWRRFeeBillPw(ByVal request As insertWRRFeeBillPwRequest) As insertWRRFeeBillPwResponse Implements JupiterWrite.insertWRRFeeBillPw
        Return MyBase.Channel.insertWRRFeeBillPw(request)
    End Function

    ''' <summary>
    ''' Inserts a wrrFeeBill. Its delete takes a year typed as Date together with a plantid, so the
    ''' caller supplies a full Date value.
    ''' </summary>
    Public Function insertWRRFeeBillPw(ByVal wrrFeeBill As wrrFeeBill) As elementError()
        Dim inValue As insertWRRFeeBillPwRequest = New insertWRRFeeBillPwRequest()
        inValue.wrrFeeBill = wrrFeeBill
        Dim retVal As insertWRRFeeBillPwResponse = CType(Me, JupiterWrite).insertWRRFeeBillPw(inValue)
        Return retVal.[return]
    End Function

    ''' <summary>
    ''' Forwards the WRR supply insert request unchanged.
    ''' </summary>
    <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)> _
    Function JupiterWrite12_JupiterWrite_insertWRRSupplyPw(ByVal request As insertWRRSupplyPwRequest) As insertWRRSupplyPwResponse Implements JupiterWrite.insertWRRSupplyPw
        Return MyBase.Channel.insertWRRSupplyPw(request)
    End Function

    ''' <summary>
    ''' Inserts a wrrSupply. The delete takes plantid, startdate and supplytype, mixing Integer and
    ''' Date parameters.
    ''' </summary>
    Public Function insertWRRSupplyPw(ByVal wrrSupply As wrrSupply) As elementError()
        Dim inValue As insertWRRSupplyPwRequest = New insertWRRSupplyPwRequest()
        inValue.wrrSupply = wrrSupply
        Dim retVal As insertWRRSupplyPwResponse = CType(Me, JupiterWrite).insertWRRSupplyPw(inValue)
        Return retVal.[return]
    End Function

    ''' <summary>
    ''' Forwards the watercourse drain insert; the reply carries a newWrrWatCourDrainRet.
    ''' </summary>
    <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)> _
    Function JupiterWrite12_JupiterWrite_insertWRRWatCourDrainPw(ByVal request As insertWRRWatCourDrainPwRequest) As insertWRRWatCourDrainPwResponse1 Implements JupiterWrite.insertWRRWatCourDrainPw
        Return MyBase.Channel.insertWRRWatCourDrainPw(request)
    End Function

    ''' <summary>
    ''' Returns a newWrrWatCourDrainRet; deleteWRRWatCourDrainPw takes a drainageareaid integer.
    ''' </summary>
    Public Function insertWRRWatCourDrainPw(ByVal wrrWatCourDrain As wrrWatCourDrain) As newWrrWatCourDrainRet
        Dim inValue As insertWRRWatCourDrainPwRequest = New insertWRRWatCourDrainPwRequest()
        inValue.wrrWatCourDrain = wrrWatCourDrain
        Dim retVal As insertWRRWatCourDrainPwResponse1 = CType(Me, JupiterWrite).insertWRRWatCourDrainPw(inValue)
        Return retVal.[return]
    End Function

    ''' <summary>
    ''' Forwards the watercourse influence insert request unchanged.
    ''' </summary>
    <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)> _
    Function JupiterWrite12_JupiterWrite_insertWRRWatCourInfluPw(ByVal request As insertWRRWatCourInfluPwRequest) As insertWRRWatCourInfluPwResponse Implements JupiterWrite.insertWRRWatCourInfluPw
        Return MyBase.Channel.insertWRRWatCourInfluPw(request)
    End Function

    ''' <summary>
    ''' Inserts a wrrWatCourInflu and returns elementError entries; the delete takes a
    ''' watercourseinfluenceid integer.
    ''' </summary>
    Public Function insertWRRWatCourInfluPw(ByVal wrrWatCourInflu As wrrWatCourInflu) As elementError()
        Dim inValue As insertWRRWatCourInfluPwRequest = New insertWRRWatCourInfluPwRequest()
        inValue.wrrWatCourInflu = wrrWatCourInflu
        Dim retVal As insertWRRWatCourInfluPwResponse = CType(Me, JupiterWrite).insertWRRWatCourInfluPw(inValue)
        Return retVal.[return]
    End Function

    ''' <summary>
    ''' Forwards the administrator update request unchanged.
    ''' </summary>
    <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)> _
    Function JupiterWrite12_JupiterWrite_updateAdministratorPw(ByVal request As updateAdministratorPwRequest) As updateAdministratorPwResponse Implements JupiterWrite.updateAdministratorPw
        Return MyBase.Channel.updateAdministratorPw(request)
    End Function

    ''' <summary>
    ''' Takes the same administrator type as insertAdministratorPw, but this request names its field
    ''' administrator where the insert request uses admin.
    ''' </summary>
    Public Function updateAdministratorPw(ByVal administrator As administrator) As elementError()
        Dim inValue As updateAdministratorPwRequest = New updateAdministratorPwRequest()
        inValue.administrator = administrator
        Dim retVal As updateAdministratorPwResponse = CType(Me, JupiterWrite).updateAdministratorPw(inValue)
        Return retVal.[return]
    End Function

    ''' <summary>
    ''' Forwards the plant update request unchanged.
    ''' </summary>
    <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)> _
    Function JupiterWrite12_JupiterWrite_updateDRWPlantPw(ByVal request As updateDRWPlantPwRequest) As updateDRWPlantPwResponse Implements JupiterWrite.updateDRWPlantPw
        Return MyBase.Channel.updateDRWPlantPw(request)
    End Function

    ''' <summary>
    ''' Returns an elementError array, whereas insertDRWPlantPw returned a newPlantIdRet for the
    ''' same drwPlant type.
    ''' </summary>
    Public Function updateDRWPlantPw(ByVal plant As drwPlant) As elementError()
        Dim inValue As updateDRWPlantPwRequest = New updateDRWPlantPwRequest()
        inValue.plant = plant
        Dim retVal As updateDRWPlantPwResponse = CType(Me, JupiterWrite).updateDRWPlantPw(inValue)
        Return retVal.[return]
    End Function

    ''' <summary>
    ''' Forwards the company-type update request unchanged.
    ''' </summary>
    <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)> _
    Function JupiterWrite12_JupiterWrite_updateDRWPlantCompanyTypePw(ByVal request As updateDRWPlantCompanyTypePwRequest) As updateDRWPlantCompanyTypePwResponse Implements JupiterWrite.updateDRWPlantCompanyTypePw
        Return MyBase.Channel.updateDRWPlantCompanyTypePw(request)
    End Function

    ''' <summary>
    ''' Sends a drwPlantCompanyType in the plantCompanyType field, the same field name the insert
    ''' request uses.
    ''' </summary>
    Public Function updateDRWPlantCompanyTypePw(ByVal plantCompanyType As drwPlantCompanyType) As elementError()
        Dim inValue As updateDRWPlantCompanyTypePwRequest = New updateDRWPlantCompanyTypePwRequest()
        inValue.plantCompanyType = plantCompanyType
        Dim retVal As updateDRWPlantCompanyTypePwResponse = CType(Me, JupiterWrite).updateDRWPlantCompanyTypePw(inValue)
        Return retVal.[return]
    End Function

    ''' <summary>
    ''' Forwards the DRW sample update request unchanged.
    ''' </summary>
    <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)> _
    Function JupiterWrite12_JupiterWrite_updateDRWChemSamplePw(ByVal request As updateDRWChemSamplePwRequest) As updateDRWChemSamplePwResponse Implements JupiterWrite.updateDRWChemSamplePw
        Return MyBase.Channel.updateDRWChemSamplePw(request)
    End Function

    ''' <summary>
    ''' Reuses the drwChemSample type and the sample field name of the insert, but returns
    ''' elementError entries instead of a newDrwChemSampleRet.
    ''' </summary>
    Public Function updateDRWChemSamplePw(ByVal sample As drwChemSample) As elementError()
        Dim inValue As updateDRWChemSamplePwRequest = New updateDRWChemSamplePwRequest()
        inValue.sample = sample
        Dim retVal As updateDRWChemSamplePwResponse = CType(Me, JupiterWrite).updateDRWChemSamplePw(inValue)
        Return retVal.[return]
    End Function

    ''' <summary>
    ''' Forwards the DRW analysis update request unchanged.
    ''' </summary>
    <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)> _
    Function JupiterWrite12_JupiterWrite_updateDRWChemAnalysisPw(ByVal request As updateDRWChemAnalysisPwRequest) As updateDRWChemAnalysisPwResponse Implements JupiterWrite.updateDRWChemAnalysisPw
        Return MyBase.Channel.updateDRWChemAnalysisPw(request)
    End Function

    ''' <summary>
    ''' Same field name analysis and the same return type as insertDRWChemAnalysisPw, so the two
    ''' calls differ only in the request type.
    ''' </summary>
    Public Function updateDRWChemAnalysisPw(ByVal analysis As drwChemAnalysis) As elementError()
        Dim inValue As updateDRWChemAnalysisPwRequest = New updateDRWChemAnalysisPwRequest()
        inValue.analysis = analysis
        Dim retVal As updateDRWChemAnalysisPwResponse = CType(Me, JupiterWrite).updateDRWChemAnalysisPw(inValue)
        Return retVal.[return]
    End Function

    ''' <summary>
    ''' Forwards the updateWatLevelPwRequest unchanged.
    ''' </summary>
    <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)> _
    Function JupiterWrite12_JupiterWrite_updateWatLevelPw(ByVal request As updateWatLevelPwRequest) As updateWatLevelPwResponse Implements JupiterWrite.updateWatLevelPw
        Return MyBase.Channel.updateWatLevelPw(request)
    End Function

    ''' <summary>
    ''' Updates with a watlevel object. The delete for this kind is spelled deleteWatlevelPw; Visual
    ''' Basic ignores the case difference in names, but a case-sensitive text search does not.
    ''' </summary>
    Public Function updateWatLevelPw(ByVal watLevel As watlevel) As elementError()
        Dim inValue As updateWatLevelPwRequest = New updateWatLevelPwRequest()
        inValue.watLevel = watLevel
        Dim retVal As updateWatLevelPwResponse = CType(Me, JupiterWrite).updateWatLevelPw(inValue)
        Return retVal.[return]
    End Function

    ''' <summary>
    ''' Forwards the updateWatLevMpPwRequest unchanged.
    ''' </summary>
    <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)> _
    Function JupiterWrite12_JupiterWrite_updateWatLevMpPw(ByVal request As updateWatLevMpPwRequest) As updateWatLevMpPwResponse Implements JupiterWrite.updateWatLevMpPw
        Return MyBase.Channel.updateWatLevMpPw(request)
    End Function

    ''' <summary>
    ''' Sends a watlevMp in the watLevMp field; its delete is spelled deleteWatlevMpPw and takes a
    ''' boreholeNo and a watlevmpNo.
    ''' </summary>
    Public Function updateWatLevMpPw(ByVal watLevMp As watlevMp) As elementError()
        Dim inValue As updateWatLevMpPwRequest = New updateWatLevMpPwRequest()
        inValue.watLevMp = watLevMp
        Dim retVal As updateWatLevMpPwResponse = CType(Me, JupiterWrite).updateWatLevMpPw(inValue)
        Return retVal.[return]
    End Function

    ''' <summary>
    ''' Forwards the updateBoreCatchCondPwRequest unchanged.
    ''' </summary>
    <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)> _
    Function JupiterWrite12_JupiterWrite_updateBoreCatchCondPw(ByVal request As updateBoreCatchCondPwRequest) As updateBoreCatchCondPwResponse Implements JupiterWrite.updateBoreCatchCondPw
        Return MyBase.Channel.updateBoreCatchCondPw(request)
    End Function

    ''' <summary>
    ''' Updates with a whole boreCatchCond object, while its delete needs only the boreholeNo and
    ''' permissionid values.
    ''' </summary>
    Public Function updateBoreCatchCondPw(ByVal boreCatchCond As boreCatchCond) As elementError()
        Dim inValue As updateBoreCatchCondPwRequest = New updateBoreCatchCondPwRequest()
        inValue.boreCatchCond = boreCatchCond
        Dim retVal As updateBoreCatchCondPwResponse = CType(Me, JupiterWrite).updateBoreCatchCondPw(inValue)
        Return retVal.[return]
    End Function

    ''' <summary>
    ''' Forwards the permission update request unchanged.
    ''' </summary>
    <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)> _
    Function JupiterWrite12_JupiterWrite_updateCatchPermPw(ByVal request As updateCatchPermPwRequest) As updateCatchPermPwResponse Implements JupiterWrite.updateCatchPermPw
        Return MyBase.Channel.updateCatchPermPw(request)
    End Function

    ''' <summary>
    ''' Returns elementError entries, unlike insertCatchPermPw, which returned a newCatchPermRet for
    ''' the same catchPerm type.
    ''' </summary>
    Public Function updateCatchPermPw(ByVal catchPerm As catchPerm) As elementError()
        Dim inValue As updateCatchPermPwRequest = New updateCatchPermPwRequest()
        inValue.catchPerm = catchPerm
        Dim retVal As updateCatchPermPwResponse = CType(Me, JupiterWrite).updateCatchPermPw(inValue)
        Return retVal.[return]
    End Function

    ''' <summary>
    ''' Forwards the firm update request unchanged.
    ''' </summary>
    <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)> _
    Function JupiterWrite12_JupiterWrite_updateDRWFirmPw(ByVal request As updateDRWFirmPwRequest) As updateDRWFirmPwResponse Implements JupiterWrite.updateDRWFirmPw
        Return MyBase.Channel.updateDRWFirmPw(request)
    End Function

    ''' <summary>
    ''' Takes a drwFirm, the type also returned by getSingleDRWFirmPw and getDRWFirmPw, so a fetched
    ''' firm can be changed and sent back here.
    ''' </summary>
    Public Function updateDRWFirmPw(ByVal drwFirm As drwFirm) As elementError()
        Dim inValue As updateDRWFirmPwRequest = New updateDRWFirmPwRequest()
        inValue.drwFirm = drwFirm
        Dim retVal As updateDRWFirmPwResponse = CType(Me, JupiterWrite).updateDRWFirmPw(inValue)
        Return retVal.[return]
    End Function

    ''' <summary>
    ''' Forwards the firm reference update request unchanged.
    ''' </summary>
    <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)> _
    Function JupiterWrite12_JupiterWrite_updateDRWFirmRefPw(ByVal request As updateDRWFirmRefPwRequest) As updateDRWFirmRefPwResponse Implements JupiterWrite.updateDRWFirmRefPw
        Return MyBase.Channel.updateDRWFirmRefPw(request)
    End Function

    ''' <summary>
    ''' Updates a drwFirmRef; the drwFirmRef field name matches the insert request.
    ''' </summary>
    Public Function updateDRWFirmRefPw(ByVal drwFirmRef As drwFirmRef) As elementError()
        Dim inValue As updateDRWFirmRefPwRequest = New updateDRWFirmRefPwRequest()
        inValue.drwFirmRef = drwFirmRef
        Dim retVal As updateDRWFirmRefPwResponse = CType(Me, JupiterWrite).updateDRWFirmRefPw(inValue)
        Return retVal.[return]
    End Function

    ''' <summary>
    ''' Forwards the land-register update request unchanged.
    ''' </summary>
    <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)> _
    Function JupiterWrite12_JupiterWrite_updateDRWPlantLandRegPw(ByVal request As updateDRWPlantLandRegPwRequest) As updateDRWPlantLandRegPwResponse Implements JupiterWrite.updateDRWPlantLandRegPw
        Return MyBase.Channel.updateDRWPlantLandRegPw(request)
    End Function

    ''' <summary>
    ''' Returns an elementError array, while the insert for drwPlantLandReg returned a
    ''' newDrwPlantLandRegRet.
    ''' </summary>
    Public Function updateDRWPlantLandRegPw(ByVal drwPlantLandReg As drwPlantLandReg) As elementError()
        Dim inValue As updateDRWPlantLandRegPwRequest = New updateDRWPlantLandRegPwRequest()
        inValue.drwPlantLandReg = drwPlantLandReg
        Dim retVal As updateDRWPlantLandRegPwResponse = CType(Me, JupiterWrite).updateDRWPlantLandRegPw(inValue)
        Return retVal.[return]
    End Function

    ''' <summary>
    ''' Forwards the intake update request unchanged.
    ''' </summary>
    <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)> _
    Function JupiterWrite12_JupiterWrite_updateDRWPlantIntakePw(ByVal request As updateDRWPlantIntakePwRequest) As updateDRWPlantIntakePwResponse Implements JupiterWrite.updateDRWPlantIntakePw
        Return MyBase.Channel.updateDRWPlantIntakePw(request)
    End Function

    ''' <summary>
    ''' Updates a drwPlantIntake; the field name drwPlantIntake matches the insert request.
    ''' </summary>
    Public Function updateDRWPlantIntakePw(ByVal drwPlantIntake As drwPlantIntake) As elementError()
        Dim inValue As updateDRWPlantIntakePwRequest = New updateDRWPlantIntakePwRequest()
        inValue.drwPlantIntake = drwPlantIntake
        Dim retVal As updateDRWPlantIntakePwResponse = CType(Me, JupiterWrite).updateDRWPlantIntakePw(inValue)
        Return retVal.[return]
    End Function

    ''' <summary>
    ''' Forwards the DRW remark update request unchanged.
    ''' </summary>
    <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)> _
    Function JupiterWrite12_JupiterWrite_updateDRWSampleRemarkPw(ByVal request As updateDRWSampleRemarkPwRequest) As updateDRWSampleRemarkPwResponse Implements JupiterWrite.updateDRWSampleRemarkPw
        Return MyBase.Channel.updateDRWSampleRemarkPw(request)
    End Function

    ''' <summary>
    ''' Sends a drwSampleRemark in the drwSampleRemark field and returns the reply array unchanged.
    ''' </summary>
    Public Function updateDRWSampleRemarkPw(ByVal drwSampleRemark As drwSampleRemark) As elementError()
        Dim inValue As updateDRWSampleRemarkPwRequest = New updateDRWSampleRemarkPwRequest()
        inValue.drwSampleRemark = drwSampleRemark
        Dim retVal As updateDRWSampleRemarkPwResponse = CType(Me, JupiterWrite).updateDRWSampleRemarkPw(inValue)
        Return retVal.[return]
    End Function

    ''' <summary>
    ''' Forwards the fieldWatCond update request unchanged.
    ''' </summary>
    <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)> _
    Function JupiterWrite12_JupiterWrite_updateFieldWatCondPw(ByVal request As updateFieldWatCondPwRequest) As updateFieldWatCondPwResponse Implements JupiterWrite.updateFieldWatCondPw
        Return MyBase.Channel.updateFieldWatCondPw(request)
    End Function

    ''' <summary>
    ''' Updates a fieldWatCond; the request field keeps the same fieldWatCond name as the insert.
    ''' </summary>
    Public Function updateFieldWatCondPw(ByVal fieldWatCond As fieldWatCond) As elementError()
        Dim inValue As updateFieldWatCondPwRequest = New updateFieldWatCondPwRequest()
        inValue.fieldWatCond = fieldWatCond
        Dim retVal As updateFieldWatCondPwResponse = CType(Me, JupiterWrite).updateFieldWatCondPw(inValue)
        Return retVal.[return]
    End Function

    ''' <summary>
    ''' Forwards the soil type update request unchanged.
    ''' </summary>
    <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)> _
    Function JupiterWrite12_JupiterWrite_updateFieldWatSoilTypePw(ByVal request As updateFieldWatSoilTypePwRequest) As updateFieldWatSoilTypePwResponse Implements JupiterWrite.updateFieldWatSoilTypePw
        Return MyBase.Channel.updateFieldWatSoilTypePw(request)
    End Function

    ''' <summary>
    ''' Updates a fieldWatSoilType, whose delete needs the subsoiltype, boreholeNo and permissionid
    ''' values.
    ''' </summary>
    Public Function updateFieldWatSoilTypePw(ByVal fieldWatSoilType As fieldWatSoilType) As elementError()
        Dim inValue As updateFieldWatSoilTypePwRequest = New updateFieldWatSoilTypePwRequest()
        inValue.fieldWatSoilType = fieldWatSoilType
        Dim retVal As updateFieldWatSoilTypePwResponse = CType(Me, JupiterWrite).updateFieldWatSoilTypePw(inValue)
        Return retVal.[return]
    End Function

    ''' <summary>
    ''' Forwards the GRW analysis update request unchanged.
    ''' </summary>
    <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)> _
    Function JupiterWrite12_JupiterWrite_updateGRWChemAnalysisPw(ByVal request As updateGRWChemAnalysisPwRequest) As updateGRWChemAnalysisPwResponse Implements JupiterWrite.updateGRWChemAnalysisPw
        Return MyBase.Channel.updateGRWChemAnalysisPw(request)
    End Function

    ''' <summary>
    ''' Sends the grwChemAnalysis in a field of the same name, unlike the DRW update, which uses
    ''' analysis.
    ''' </summary>
    Public Function updateGRWChemAnalysisPw(ByVal grwChemAnalysis As grwChemAnalysis) As elementError()
        Dim inValue As updateGRWChemAnalysisPwRequest = New updateGRWChemAnalysisPwRequest()
        inValue.grwChemAnalysis = grwChemAnalysis
        Dim retVal As updateGRWChemAnalysisPwResponse = CType(Me, JupiterWrite).updateGRWChemAnalysisPw(inValue)
        Return retVal.[return]
    End Function

    ''' <summary>
    ''' Forwards the GRW sample update request unchanged.
    ''' </summary>
    <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)> _
    Function JupiterWrite12_JupiterWrite_updateGRWChemSamplePw(ByVal request As updateGRWChemSamplePwRequest) As updateGRWChemSamplePwResponse Implements JupiterWrite.updateGRWChemSamplePw
        Return MyBase.Channel.updateGRWChemSamplePw(request)
    End Function

    ''' <summary>
    ''' Returns an elementError array, unlike insertGRWChemSamplePw, which returned a
    ''' newGrwChemSampleRet.
    ''' </summary>
    Public Function updateGRWChemSamplePw(ByVal grwChemSample As grwChemSample) As elementError()
        Dim inValue As updateGRWChemSamplePwRequest = New updateGRWChemSamplePwRequest()
        inValue.grwChemSample = grwChemSample
        Dim retVal As updateGRWChemSamplePwResponse = CType(Me, JupiterWrite).updateGRWChemSamplePw(inValue)
        Return retVal.[return]
    End Function

    ''' <summary>
    ''' Forwards the GRW remark update request unchanged.
    ''' </summary>
    <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)> _
    Function JupiterWrite12_JupiterWrite_updateGRWSampleRemarkPw(ByVal request As updateGRWSampleRemarkPwRequest) As updateGRWSampleRemarkPwResponse Implements JupiterWrite.updateGRWSampleRemarkPw
        Return MyBase.Channel.updateGRWSampleRemarkPw(request)
    End Function

    ''' <summary>
    ''' Updates a grwSampleRemark in the grwSampleRemark field and returns the array from the reply.
    ''' </summary>
    Public Function updateGRWSampleRemarkPw(ByVal grwSampleRemark As grwSampleRemark) As elementError()
        Dim inValue As updateGRWSampleRemarkPwRequest = New updateGRWSampleRemarkPwRequest()
        inValue.grwSampleRemark = grwSampleRemark
        Dim retVal As updateGRWSampleRemarkPwResponse = CType(Me, JupiterWrite).updateGRWSampleRemarkPw(inValue)
        Return retVal.[return]
    End Function

    ''' <summary>
    ''' Forwards the intake catchment update request unchanged.
    ''' </summary>
    <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)> _
    Function JupiterWrite12_JupiterWrite_updateIntakeCatchmentPw(ByVal request As updateIntakeCatchmentPwRequest) As updateIntakeCatchmentPwResponse Implements JupiterWrite.updateIntakeCatchmentPw
        Return MyBase.Channel.updateIntakeCatchmentPw(request)
    End Function

    ''' <summary>
    ''' Updates an intakeCatchment; the request field is intakeCatchment, as in the insert.
    ''' </summary>
    Public Function updateIntakeCatchmentPw(ByVal intakeCatchment As intakeCatchment) As elementError()
        Dim inValue As updateIntakeCatchmentPwRequest = New updateIntakeCatchmentPwRequest()
        inValue.intakeCatchment = intakeCatchment
        Dim retVal As updateIntakeCatchmentPwResponse = CType(Me, JupiterWrite).updateIntakeCatchmentPw(inValue)
        Return retVal.[return]
    End Function

    ''' <summary>
    ''' Forwards the measuring station update request unchanged.
    ''' </summary>
    <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)> _
    Function JupiterWrite12_JupiterWrite_updateMeasuringStationPw(ByVal request As updateMeasuringStationPwRequest) As updateMeasuringStationPwResponse Implements JupiterWrite.updateMeasuringStationPw
        Return MyBase.Channel.updateMeasuringStationPw(request)
    End Function

    ''' <summary>
    ''' Returns elementError entries, while the insert for measuringStation returned a
    ''' newMeasuringStationRet.
    ''' </summary>
    Public Function updateMeasuringStationPw(ByVal measuringStation As measuringStation) As elementError()
        Dim inValue As updateMeasuringStationPwRequest = New updateMeasuringStationPwRequest()
        inValue.measuringStation = measuringStation
        Dim retVal As updateMeasuringStationPwResponse = CType(Me, JupiterWrite).updateMeasuringStationPw(inValue)
        Return retVal.[return]
    End Function

    ''' <summary>
    ''' Forwards the updateSupplAnalysesParamPwRequest unchanged.
    ''' </summary>
    <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)> _
    Function JupiterWrite12_JupiterWrite_updateSupplAnalysesParamPw(ByVal request As updateSupplAnalysesParamPwRequest) As updateSupplAnalysesParamPwResponse Implements JupiterWrite.updateSupplAnalysesParamPw
        Return MyBase.Channel.updateSupplAnalysesParamPw(request)
    End Function

    ''' <summary>
    ''' Keeps the supplantAnalyseParam field name of the insert and the Analyses spelling in the
    ''' operation name, which the delete does not share.
    ''' </summary>
    Public Function updateSupplAnalysesParamPw(ByVal supplantAnalyseParam As supplAnalyseParam) As elementError()
        Dim inValue As updateSupplAnalysesParamPwRequest = New updateSupplAnalysesParamPwRequest()
        inValue.supplantAnalyseParam = supplantAnalyseParam
        Dim retVal As updateSupplAnalysesParamPwResponse = CType(Me, JupiterWrite).updateSupplAnalysesParamPw(inValue)
        Return retVal.[return]
    End Function

    ''' <summary>
    ''' Forwards the treatment plant update request unchanged.
    ''' </summary>
    <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)> _
    Function JupiterWrite12_JupiterWrite_updateTreatmentPlantPw(ByVal request As updateTreatmentPlantPwRequest) As updateTreatmentPlantPwResponse Implements JupiterWrite.updateTreatmentPlantPw
        Return MyBase.Channel.updateTreatmentPlantPw(request)
    End Function

    ''' <summary>
    ''' Updates a treatmentPlant; the treatmentPlant field name matches the insert request.
    ''' </summary>
    Public Function updateTreatmentPlantPw(ByVal treatmentPlant As treatmentPlant) As elementError()
        Dim inValue As updateTreatmentPlantPwRequest = New updateTreatmentPlantPwRequest()
        inValue.treatmentPlant = treatmentPlant
        Dim retVal As updateTreatmentPlantPwResponse = CType(Me, JupiterWrite).updateTreatmentPlantPw(inValue)
        Return retVal.[return]
    End Function

    ''' <summary>
    ''' Forwards the WRR catchment update request unchanged.
    ''' </summary>
    <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)> _
    Function JupiterWrite12_JupiterWrite_updateWRRCatchmentPw(ByVal request As updateWRRCatchmentPwRequest) As updateWRRCatchmentPwResponse Implements JupiterWrite.updateWRRCatchmentPw
        Return MyBase.Channel.updateWRRCatchmentPw(request)
    End Function

    ''' <summary>
    ''' Returns elementError entries, unlike insertWRRCatchmentPw, which returned a
    ''' newWrrCatchmentRet.
    ''' </summary>
    Public Function updateWRRCatchmentPw(ByVal wrrCatchment As wrrCatchment) As elementError()
        Dim inValue As updateWRRCatchmentPwRequest = New updateWRRCatchmentPwRequest()
        inValue.wrrCatchment = wrrCatchment
        Dim retVal As updateWRRCatchmentPwResponse = CType(Me, JupiterWrite).updateWRRCatchmentPw(inValue)
        Return retVal.[return]
    End Function

    ''' <summary>
    ''' Forwards the WRR export update request unchanged.
    ''' </summary>
    <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)> _
    Function JupiterWrite12_JupiterWrite_updateWRRExportPw(ByVal request As updateWRRExportPwRequest) As updateWRRExportPwResponse Implements JupiterWrite.updateWRRExportPw
        Return MyBase.Channel.updateWRRExportPw(request)
    End Function

    ''' <summary>
    ''' Updates a wrrExport in the field of the same name and returns the array from the reply.
    ''' </summary>
    Public Function updateWRRExportPw(ByVal wrrExport As wrrExport) As elementError()
        Dim inValue As updateWRRExportPwRequest = New updateWRRExportPwRequest()
        inValue.wrrExport = wrrExport
        Dim retVal As updateWRRExportPwResponse = CType(Me, JupiterWrite).updateWRRExportPw(inValue)
        Return retVal.[return]
    End Function

    ''' <summary>
    ''' Forwards the fee bill update request unchanged.
    ''' </summary>
    <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)> _
    Function JupiterWrite12_JupiterWrite_updateWRRFeeBillPw(ByVal request As updateWRRFeeBillPwRequest) As updateWRRFeeBillPwResponse Implements JupiterWrite.updateWRRFeeBillPw
        Return MyBase.Channel.updateWRRFeeBillPw(request)
    End Function

    ''' <summary>
    ''' Updates a wrrFeeBill, whose delete takes a Date year plus a plantid.
    ''' </summary>
    Public Function updateWRRFeeBillPw(ByVal wrrFeeBill As wrrFeeBill) As elementError()
        Dim inValue As updateWRRFeeBillPwRequest = New updateWRRFeeBillPwRequest()
        inValue.wrrFeeBill = wrrFeeBill
        Dim retVal As updateWRRFeeBillPwResponse = CType(Me, JupiterWrite).updateWRRFeeBillPw(inValue)
        Return retVal.[return]
    End Function

    ''' <summary>
    ''' Forwards the WRR supply update request unchanged.
    ''' </summary>
    <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)> _
    Function JupiterWrite12_JupiterWrite_updateWRRSupplyPw(ByVal request As updateWRRSupplyPwRequest) As updateWRRSupplyPwResponse Implements JupiterWrite.updateWRRSupplyPw
        Return MyBase.Channel.updateWRRSupplyPw(request)
    End Function

    ''' <summary>
    ''' Updates a wrrSupply; the wrrSupply field name matches the insert request.
    ''' </summary>
    Public Function updateWRRSupplyPw(ByVal wrrSupply As wrrSupply) As elementError()
        Dim inValue As updateWRRSupplyPwRequest = New updateWRRSupplyPwRequest()
        inValue.wrrSupply = wrrSupply
        Dim retVal As updateWRRSupplyPwResponse = CType(Me, JupiterWrite).updateWRRSupplyPw(inValue)
        Return retVal.[return]
    End Function

    ''' <summary>
    ''' Forwards the watercourse drain update request unchanged.
    ''' </summary>
    <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)> _
    Function JupiterWrite12_JupiterWrite_updateWRRWatCourDrainPw(ByVal request As updateWRRWatCourDrainPwRequest) As updateWRRWatCourDrainPwResponse Implements JupiterWrite.updateWRRWatCourDrainPw
        Return MyBase.Channel.updateWRRWatCourDrainPw(request)
    End Function

    ''' <summary>
    ''' Returns elementError entries, while the insert for wrrWatCourDrain returned a
    ''' newWrrWatCourDrainRet.
    ''' </summary>
    Public Function updateWRRWatCourDrainPw(ByVal wrrWatCourDrain As wrrWatCourDrain) As elementError()
        Dim inValue As updateWRRWatCourDrainPwRequest = New updateWRRWatCourDrainPwRequest()
        inValue.wrrWatCourDrain = wrrWatCourDrain
        Dim retVal As updateWRRWatCourDrainPwResponse = CType(Me, JupiterWrite).updateWRRWatCourDrainPw(inValue)
        Return retVal.[return]
    End Function

    ''' <summary>
    ''' Forwards the watercourse influence update request unchanged.
    ''' </summary>
    <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)> _
    Function JupiterWrite12_JupiterWrite_updateWRRWatCourInfluPw(ByVal request As updateWRRWatCourInfluPwRequest) As updateWRRWatCourInfluPwResponse Implements JupiterWrite.updateWRRWatCourInfluPw
        Return MyBase.Channel.updateWRRWatCourInfluPw(request)
    End Function

    ''' <summary>
    ''' Updates a wrrWatCourInflu and returns the reply's array; no update method here returns
    ''' anything other than elementError entries.
    ''' </summary>
    Public Function updateWRRWatCourInfluPw(ByVal wrrWatCourInflu As wrrWatCourInflu) As elementError()
        Dim inValue As updateWRRWatCourInfluPwRequest = New updateWRRWatCourInfluPwRequest()
        inValue.wrrWatCourInflu = wrrWatCourInflu
        Dim retVal As updateWRRWatCourInfluPwResponse = CType(Me, JupiterWrite).updateWRRWatCourInfluPw(inValue)
        Return retVal.[return]
    End Function

    ''' <summary>
    ''' Single-parameter delete, so the implementation carries the prefixed name and the plain name
    ''' belongs to the value-based method only.
    ''' </summary>
    <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)> _
    Function JupiterWrite12_JupiterWrite_deleteAdministratorPw(ByVal request As deleteAdministratorPwRequest) As deleteAdministratorPwResponse Implements JupiterWrite.deleteAdministratorPw
        Return MyBase.Channel.deleteAdministratorPw(request)
    End Function

    ''' <summary>
    ''' Deletes by id alone: deleteAdministratorPw(9) sends administratorid = 9, while the insert
    ''' and update calls take a whole administrator object.
    ''' </summary>
    Public Function deleteAdministratorPw(ByVal administratorid As Integer) As elementError()
        Dim inValue As deleteAdministratorPwRequest = New deleteAdministratorPwRequest()
        inValue.administratorid = administratorid
        Dim retVal As deleteAdministratorPwResponse = CType(Me, JupiterWrite).deleteAdministratorPw(inValue)
        Return retVal.[return]
    End Function

    ''' <summary>
    ''' Two-parameter delete, so this implementation keeps the plain name and overloads the
    ''' value-based method below.
    ''' </summary>
    <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)> _
    Function deleteBoreCatchCondPw(ByVal request As deleteBoreCatchCondPwRequest) As deleteBoreCatchCondPwResponse Implements JupiterWrite.deleteBoreCatchCondPw
        Return MyBase.Channel.deleteBoreCatchCondPw(request)
    End Function

    ''' <summary>
    ''' Sends boreholeNo and permissionid, for example ("B-1", 4). A Nothing boreholeNo is copied
    ''' into the request unchanged; no check happens on this side.
    ''' </summary>
    Public Function deleteBoreCatchCondPw(ByVal boreholeNo As String, ByVal permissionid As Integer) As elementError()
        Dim inValue As deleteBoreCatchCondPwRequest = New deleteBoreCatchCondPwRequest()
        inValue.boreholeNo = boreholeNo
        inValue.permissionid = permissionid
        Dim retVal As deleteBoreCatchCondPwResponse = CType(Me, JupiterWrite).deleteBoreCatchCondPw(inValue)
        Return retVal.[return]
    End Function

    ''' <summary>
    ''' Forwards the single-id permission delete unchanged.
    ''' </summary>
    <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)> _
    Function JupiterWrite12_JupiterWrite_deleteCatchPermPw(ByVal request As deleteCatchPermPwRequest) As deleteCatchPermPwResponse Implements JupiterWrite.deleteCatchPermPw
        Return MyBase.Channel.deleteCatchPermPw(request)
    End Function

    ''' <summary>
    ''' Sends only permissionid. A boreholeNo is needed only when deleting the borehole-based
    ''' records that also carry a permissionid.
    ''' </summary>
    Public Function deleteCatchPermPw(ByVal permissionid As Integer) As elementError()
        Dim inValue As deleteCatchPermPwRequest = New deleteCatchPermPwRequest()
        inValue.permissionid = permissionid
        Dim retVal As deleteCatchPermPwResponse = CType(Me, JupiterWrite).deleteCatchPermPw(inValue)
        Return retVal.[return]
    End Function

    ''' <summary>
    ''' Plain name, since the value-based overload takes three Integers.
    ''' </summary>
    <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)> _
    Function deleteDRWChemAnalysisPw(ByVal request As deleteDRWChemAnalysisPwRequest) As deleteDRWChemAnalysisPwResponse Implements JupiterWrite.deleteDRWChemAnalysisPw
        Return MyBase.Channel.deleteDRWChemAnalysisPw(request)
    End Function

    ''' <summary>
    ''' deleteDRWChemAnalysisPw(7, 12, 1) sets sampleid = 7, compoundno = 12 and analysisno = 1. All
    ''' three are Integer, so the order matters and the compiler cannot catch a swap.
    ''' </summary>
    Public Function deleteDRWChemAnalysisPw(ByVal sampleid As Integer, ByVal compoundno As Integer, ByVal analysisno As Integer) As elementError()
        Dim inValue As deleteDRWChemAnalysisPwRequest = New deleteDRWChemAnalysisPwRequest()
        inValue.sampleid = sampleid
        inValue.compoundno = compoundno
        inValue.analysisno = analysisno
        Dim retVal As deleteDRWChemAnalysisPwResponse = CType(Me, JupiterWrite).deleteDRWChemAnalysisPw(inValue)
        Return retVal.[return]
    End Function

    ''' <summary>
    ''' Forwards the single-id sample delete unchanged.
    ''' </summary>
    <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)> _
    Function JupiterWrite12_JupiterWrite_deleteDRWChemSamplePw(ByVal request As deleteDRWChemSamplePwRequest) As deleteDRWChemSamplePwResponse Implements JupiterWrite.deleteDRWChemSamplePw
        Return MyBase.Channel.deleteDRWChemSamplePw(request)
    End Function

    ''' <summary>
    ''' Sends only sampleid; analyses of a sample are deleted separately with
    ''' deleteDRWChemAnalysisPw, which takes this sampleid plus compoundno and analysisno.
    ''' </summary>
    Public Function deleteDRWChemSamplePw(ByVal sampleid As Integer) As elementError()
        Dim inValue As deleteDRWChemSamplePwRequest = New deleteDRWChemSamplePwRequest()
        inValue.sampleid = sampleid
        Dim retVal As deleteDRWChemSamplePwResponse = CType(Me, JupiterWrite).deleteDRWChemSamplePw(inValue)
        Return retVal.[return]
    End Function

    ''' <summary>
    ''' Forwards the single-id firm delete unchanged.
    ''' </summary>
    <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)> _
    Function JupiterWrite12_JupiterWrite_deleteDRWFirmPw(ByVal request As deleteDRWFirmPwRequest) As deleteDRWFirmPwResponse Implements JupiterWrite.deleteDRWFirmPw
        Return MyBase.Channel.deleteDRWFirmPw(request)
    End Function

    ''' <summary>
    ''' Deletes by firmid alone; firm references are deleted separately through deleteDRWFirmRefPw
    ''' using plantid, contacttypeid and firmid.
    ''' </summary>
    Public Function deleteDRWFirmPw(ByVal firmid As Integer) As elementError()
        Dim inValue As deleteDRWFirmPwRequest = New deleteDRWFirmPwRequest()
        inValue.firmid = firmid
        Dim retVal As deleteDRWFirmPwResponse = CType(Me, JupiterWrite).deleteDRWFirmPw(inValue)
        Return retVal.[return]
    End Function

    ''' <summary>
    ''' Plain name, since the value-based overload takes three parameters.
    ''' </summary>
    <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)> _
    Function deleteDRWFirmRefPw(ByVal request As deleteDRWFirmRefPwRequest) As deleteDRWFirmRefPwResponse Implements JupiterWrite.deleteDRWFirmRefPw
        Return MyBase.Channel.deleteDRWFirmRefPw(request)
    End Function

    ''' <summary>
    ''' deleteDRWFirmRefPw(3, 2, 42) sends plantid = 3, contacttypeid = 2 and firmid = 42. The three
    ''' Integers bind by position only.
    ''' </summary>
    Public Function deleteDRWFirmRefPw(ByVal plantid As Integer, ByVal contacttypeid As Integer, ByVal firmid As Integer) As elementError()
        Dim inValue As deleteDRWFirmRefPwRequest = New deleteDRWFirmRefPwRequest()
        inValue.plantid = plantid
        inValue.contacttypeid = contacttypeid
        inValue.firmid = firmid
        Dim retVal As deleteDRWFirmRefPwResponse = CType(Me, JupiterWrite).deleteDRWFirmRefPw(inValue)
        Return retVal.[return]
    End Function

    ''' <summary>
    ''' Forwards the single-id plant delete unchanged.
    ''' </summary>
    <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)> _
    Function JupiterWrite12_JupiterWrite_deleteDRWPlantPw(ByVal request As deleteDRWPlantPwRequest) As deleteDRWPlantPwResponse Implements JupiterWrite.deleteDRWPlantPw
        Return MyBase.Channel.deleteDRWPlantPw(request)
    End Function

    ''' <summary>
    ''' Sends plantid; plantid also appears in the company-type, firm-reference, treatment-plant,
    ''' fee-bill and supply deletes, each of which is a separate call.
    ''' </summary>
    Public Function deleteDRWPlantPw(ByVal plantid As Integer) As elementError()
        Dim inValue As deleteDRWPlantPwRequest = New deleteDRWPlantPwRequest()
        inValue.plantid = plantid
        Dim retVal As deleteDRWPlantPwResponse = CType(Me, JupiterWrite).deleteDRWPlantPw(inValue)
        Return retVal.[return]
    End Function

    ''' <summary>
    ''' Plain name, since the value-based overload takes an Integer and a String.
    ''' </summary>
    <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)> _
    Function deleteDRWPlantCompanyTypePw(ByVal request As deleteDRWPlantCompanyTypePwRequest) As deleteDRWPlantCompanyTypePwResponse Implements JupiterWrite.deleteDRWPlantCompanyTypePw
        Return MyBase.Channel.deleteDRWPlantCompanyTypePw(request)
    End Function

    ''' <summary>
    ''' Sends plantid and companytype; the String is copied as given, with no trimming or case
    ''' change here.
    ''' </summary>
    Public Function deleteDRWPlantCompanyTypePw(ByVal plantid As Integer, ByVal companytype As String) As elementError()
        Dim inValue As deleteDRWPlantCompanyTypePwRequest = New deleteDRWPlantCompanyTypePwRequest()
        inValue.plantid = plantid
        inValue.companytype = companytype
        Dim retVal As deleteDRWPlantCompanyTypePwResponse = CType(Me, JupiterWrite).deleteDRWPlantCompanyTypePw(inValue)
        Return retVal.[return]
    End Function

    ''' <summary>
    ''' Forwards the single-id intake delete unchanged.
    ''' </summary>
    <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)> _
    Function JupiterWrite12_JupiterWrite_deleteDRWPlantIntakePw(ByVal request As deleteDRWPlantIntakePwRequest) As deleteDRWPlantIntakePwResponse Implements JupiterWrite.deleteDRWPlantIntakePw
        Return MyBase.Channel.deleteDRWPlantIntakePw(request)
    End Function

    ''' <summary>
    ''' Sends intakeplantid only; deleteIntakeCatchmentPw pairs the same name with a startdate.
    ''' </summary>
    Public Function deleteDRWPlantIntakePw(ByVal intakeplantid As Integer) As elementError()
        Dim inValue As deleteDRWPlantIntakePwRequest = New deleteDRWPlantIntakePwRequest()
        inValue.intakeplantid = intakeplantid
        Dim retVal As deleteDRWPlantIntakePwResponse = CType(Me, JupiterWrite).deleteDRWPlantIntakePw(inValue)
        Return retVal.[return]
    End Function

    ''' <summary>
    ''' Forwards the single-id land-register delete unchanged.
    ''' </summary>
    <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)> _
    Function JupiterWrite12_JupiterWrite_deleteDRWPlantLandRegPw(ByVal request As deleteDRWPlantLandRegPwRequest) As deleteDRWPlantLandRegPwResponse Implements JupiterWrite.deleteDRWPlantLandRegPw
        Return MyBase.Channel.deleteDRWPlantLandRegPw(request)
    End Function

    ''' <summary>
    ''' Deletes by landregid alone.
    ''' </summary>
    Public Function deleteDRWPlantLandRegPw(ByVal landregid As Integer) As elementError()
        Dim inValue As deleteDRWPlantLandRegPwRequest = New deleteDRWPlantLandRegPwRequest()
        inValue.landregid = landregid
        Dim retVal As deleteDRWPlantLandRegPwResponse = CType(Me, JupiterWrite).deleteDRWPlantLandRegPw(inValue)
        Return retVal.[return]
    End Function

    ''' <summary>
    ''' Plain name, since the value-based overload takes two Integers.
    ''' </summary>
    <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)> _
    Function deleteDRWSampleRemarkPw(ByVal request As deleteDRWSampleRemarkPwRequest) As deleteDRWSampleRemarkPwResponse Implements JupiterWrite.deleteDRWSampleRemarkPw
        Return MyBase.Channel.deleteDRWSampleRemarkPw(request)
    End Function

    ''' <summary>
    ''' deleteDRWSampleRemarkPw(7, 2) sets sampleid = 7 and remarkid = 2; swapping them still
    ''' compiles.
    ''' </summary>
    Public Function deleteDRWSampleRemarkPw(ByVal sampleid As Integer, ByVal remarkid As Integer) As elementError()
        Dim inValue As deleteDRWSampleRemarkPwRequest = New deleteDRWSampleRemarkPwRequest()
        inValue.sampleid = sampleid
        inValue.remarkid = remarkid
        Dim retVal As deleteDRWSampleRemarkPwResponse = CType(Me, JupiterWrite).deleteDRWSampleRemarkPw(inValue)
        Return retVal.[return]
    End Function

    ''' <summary>
    ''' Plain name, since the value-based overload takes two parameters.
    ''' </summary>
    <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)> _
    Function deleteFieldWatCondPw(ByVal request As deleteFieldWatCondPwRequest) As deleteFieldWatCondPwResponse Implements JupiterWrite.deleteFieldWatCondPw
        Return MyBase.Channel.deleteFieldWatCondPw(request)
    End Function

    ''' <summary>
    ''' Uses the same boreholeNo and permissionid pair as deleteBoreCatchCondPw but a different
    ''' request type, so the two cannot be confused at compile time even though the values can.
    ''' </summary>
    Public Function deleteFieldWatCondPw(ByVal boreholeNo As String, ByVal permissionid As Integer) As elementError()
        Dim inValue As deleteFieldWatCondPwRequest = New deleteFieldWatCondPwRequest()
        inValue.boreholeNo = boreholeNo
        inValue.permissionid = permissionid
        Dim retVal As deleteFieldWatCondPwResponse = CType(Me, JupiterWrite).deleteFieldWatCondPw(inValue)
        Return retVal.[return]
    End Function

    ''' <summary>
    ''' Plain name, since the value-based overload takes three parameters.
    ''' </summary>
    <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)> _
    Function deleteFieldWatSoilTypePw(ByVal request As deleteFieldWatSoilTypePwRequest) As deleteFieldWatSoilTypePwResponse Implements JupiterWrite.deleteFieldWatSoilTypePw
        Return MyBase.Channel.deleteFieldWatSoilTypePw(request)
    End Function

    ''' <summary>
    ''' subsoiltype comes first and boreholeNo second, and both are String, so ("B-1", "X", 4)
    ''' compiles and sends the values in the wrong fields.
    ''' </summary>
    Public Function deleteFieldWatSoilTypePw(ByVal subsoiltype As String, ByVal boreholeNo As String, ByVal permissionid As Integer) As elementError()
        Dim inValue As deleteFieldWatSoilTypePwRequest = New deleteFieldWatSoilTypePwRequest()
        inValue.subsoiltype = subsoiltype
        inValue.boreholeNo = boreholeNo
        inValue.permissionid = permissionid
        Dim retVal As deleteFieldWatSoilTypePwResponse = CType(Me, JupiterWrite).deleteFieldWatSoilTypePw(inValue)
        Return retVal.[return]
    End Function

    ''' <summary>
    ''' Plain name; the value-based overload takes three Integers, as in the DRW version.
    ''' </summary>
    <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)> _
    Function deleteGRWChemAnalysisPw(ByVal request As deleteGRWChemAnalysisPwRequest) As deleteGRWChemAnalysisPwResponse Implements JupiterWrite.deleteGRWChemAnalysisPw
        Return MyBase.Channel.deleteGRWChemAnalysisPw(request)
    End Function

    ''' <summary>
    ''' Same three Integers as deleteDRWChemAnalysisPw, but a different request type; sampleid,
    ''' compoundno and analysisno are copied in that order.
    ''' </summary>
    Public Function deleteGRWChemAnalysisPw(ByVal sampleid As Integer, ByVal compoundno As Integer, ByVal analysisno As Integer) As elementError()
        Dim inValue As deleteGRWChemAnalysisPwRequest = New deleteGRWChemAnalysisPwRequest()
        inValue.sampleid = sampleid
        inValue.compoundno = compoundno
        inValue.analysisno = analysisno
        Dim retVal As deleteGRWChemAnalysisPwResponse = CType(Me, JupiterWrite).deleteGRWChemAnalysisPw(inValue)
        Return retVal.[return]
    End Function

    ''' <summary>
    ''' Forwards the single-id GRW sample delete unchanged.
    ''' </summary>
    <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)> _
    Function JupiterWrite12_JupiterWrite_deleteGRWChemSamplePw(ByVal request As deleteGRWChemSamplePwRequest) As deleteGRWChemSamplePwResponse Implements JupiterWrite.deleteGRWChemSamplePw
        Return MyBase.Channel.deleteGRWChemSamplePw(request)
    End Function

    ''' <summary>
    ''' Deletes by sampleid alone; it uses the same parameter name as the DRW sample delete.
    ''' </summary>
    Public Function deleteGRWChemSamplePw(ByVal sampleid As Integer) As elementError()
        Dim inValue As deleteGRWChemSamplePwRequest = New deleteGRWChemSamplePwRequest()
        inValue.sampleid = sampleid
        Dim retVal As deleteGRWChemSamplePwResponse = CType(Me, JupiterWrite).deleteGRWChemSamplePw(inValue)
        Return retVal.[return]
    End Function

    ''' <summary>
    ''' Plain name, since the value-based overload takes two Integers.
    ''' </summary>
    <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)> _
    Function deleteGRWSampleRemarkPw(ByVal request As deleteGRWSampleRemarkPwRequest) As deleteGRWSampleRemarkPwResponse Implements JupiterWrite.deleteGRWSampleRemarkPw
        Return MyBase.Channel.deleteGRWSampleRemarkPw(request)
    End Function

    ''' <summary>
    ''' Sends sampleid and remarkid, in the same order as deleteDRWSampleRemarkPw.
    ''' </summary>
    Public Function deleteGRWSampleRemarkPw(ByVal sampleid As Integer, ByVal remarkid As Integer) As elementError()
        Dim inValue As deleteGRWSampleRemarkPwRequest = New deleteGRWSampleRemarkPwRequest()
        inValue.sampleid = sampleid
        inValue.remarkid = remarkid
        Dim retVal As deleteGRWSampleRemarkPwResponse = CType(Me, JupiterWrite).deleteGRWSampleRemarkPw(inValue)
        Return retVal.[return]
    End Function

    ''' <summary>
    ''' Plain name, since the value-based overload takes a Date and an Integer.
    ''' </summary>
    <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)> _
    Function deleteIntakeCatchmentPw(ByVal request As deleteIntakeCatchmentPwRequest) As deleteIntakeCatchmentPwResponse Implements JupiterWrite.deleteIntakeCatchmentPw
        Return MyBase.Channel.deleteIntakeCatchmentPw(request)
    End Function

    ''' <summary>
    ''' Date is a value type, so a caller passing Nothing sends Date's default value
    ''' (DateTime.MinValue) rather than leaving startdate out.
    ''' </summary>
    Public Function deleteIntakeCatchmentPw(ByVal startdate As Date, ByVal intakeplantid As Integer) As elementError()
        Dim inValue As deleteIntakeCatchmentPwRequest = New deleteIntakeCatchmentPwRequest()
        inValue.startdate = startdate
        inValue.intakeplantid = intakeplantid
        Dim retVal As deleteIntakeCatchmentPwResponse = CType(Me, JupiterWrite).deleteIntakeCatchmentPw(inValue)
        Return retVal.[return]
    End Function

    ''' <summary>
    ''' Forwards the single-id station delete unchanged.
    ''' </summary>
    <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)> _
    Function JupiterWrite12_JupiterWrite_deleteMeasuringStationPw(ByVal request As deleteMeasuringStationPwRequest) As deleteMeasuringStationPwResponse Implements JupiterWrite.deleteMeasuringStationPw
        Return MyBase.Channel.deleteMeasuringStationPw(request)
    End Function

    ''' <summary>
    ''' Deletes by measuringstationid alone.
    ''' </summary>
    Public Function deleteMeasuringStationPw(ByVal measuringstationid As Integer) As elementError()
        Dim inValue As deleteMeasuringStationPwRequest = New deleteMeasuringStationPwRequest()
        inValue.measuringstationid = measuringstationid
        Dim retVal As deleteMeasuringStationPwResponse = CType(Me, JupiterWrite).deleteMeasuringStationPw(inValue)
        Return retVal.[return]
    End Function

    ''' <summary>
    ''' Plain name, since the value-based overload takes three parameters; the operation name lacks
    ''' the s that the insert and update names have.
    ''' </summary>
    <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)> _
    Function deleteSupplAnalyseParamPw(ByVal request As deleteSupplAnalyseParamPwRequest) As deleteSupplAnalyseParamPwResponse Implements JupiterWrite.deleteSupplAnalyseParamPw
        Return MyBase.Channel.deleteSupplAnalyseParamPw(request)
    End Function

    ''' <summary>
    ''' Sends boreholeNo, permissionid and parameter; for example ("B-1", 4, 15) copies the three
    ''' values into the fields of the same names.
    ''' </summary>
    Public Function deleteSupplAnalyseParamPw(ByVal boreholeNo As String, ByVal permissionid As Integer, ByVal parameter As Integer) As elementError()
        Dim inValue As deleteSupplAnalyseParamPwRequest = New deleteSupplAnalyseParamPwRequest()
        inValue.boreholeNo = boreholeNo
        inValue.permissionid = permissionid
        inValue.parameter = parameter
        Dim retVal As deleteSupplAnalyseParamPwResponse = CType(Me, JupiterWrite).deleteSupplAnalyseParamPw(inValue)
        Return retVal.[return]
    End Function

    ''' <summary>
    ''' Plain name, since the value-based overload takes two Integers.
    ''' </summary>
    <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)> _
    Function deleteTreatmentPlantPw(ByVal request As deleteTreatmentPlantPwRequest) As deleteTreatmentPlantPwResponse Implements JupiterWrite.deleteTreatmentPlantPw
        Return MyBase.Channel.deleteTreatmentPlantPw(request)
    End Function

    ''' <summary>
    ''' Sends plantid then treatmentplantno; both are Integer, so the order is enforced only by
    ''' position.
    ''' </summary>
    Public Function deleteTreatmentPlantPw(ByVal plantid As Integer, ByVal treatmentplantno As Integer) As elementError()
        Dim inValue As deleteTreatmentPlantPwRequest = New deleteTreatmentPlantPwRequest()
        inValue.plantid = plantid
        inValue.treatmentplantno = treatmentplantno
        Dim retVal As deleteTreatmentPlantPwResponse = CType(Me, JupiterWrite).deleteTreatmentPlantPw(inValue)
        Return retVal.[return]
    End Function

    ''' <summary>
    ''' Plain name, since the value-based overload takes a String and an Integer.
    ''' </summary>
    <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)> _
    Function deleteWatlevelPw(ByVal request As deleteWatlevelPwRequest) As deleteWatlevelPwResponse Implements JupiterWrite.deleteWatlevelPw
        Return MyBase.Channel.deleteWatlevelPw(request)
    End Function

    ''' <summary>
    ''' Sends boreholeNo and watlevelNo. The name differs from insertWatLevelPw and updateWatLevelPw
    ''' only in letter case.
    ''' </summary>
    Public Function deleteWatlevelPw(ByVal boreholeNo As String, ByVal watlevelNo As Integer) As elementError()
        Dim inValue As deleteWatlevelPwRequest = New deleteWatlevelPwRequest()
        inValue.boreholeNo = boreholeNo
        inValue.watlevelNo = watlevelNo
        Dim retVal As deleteWatlevelPwResponse = CType(Me, JupiterWrite).deleteWatlevelPw(inValue)
        Return retVal.[return]
    End Function

    ''' <summary>
    ''' Plain name, since the value-based overload takes a String and an Integer.
    ''' </summary>
    <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)> _
    Function deleteWatlevMpPw(ByVal request As deleteWatlevMpPwRequest) As deleteWatlevMpPwResponse Implements JupiterWrite.deleteWatlevMpPw
        Return MyBase.Channel.deleteWatlevMpPw(request)
    End Function

    ''' <summary>
    ''' Sends boreholeNo and watlevmpNo, in the same pattern as deleteWatlevelPw.
    ''' </summary>
    Public Function deleteWatlevMpPw(ByVal boreholeNo As String, ByVal watlevmpNo As Integer) As elementError()
        Dim inValue As deleteWatlevMpPwRequest = New deleteWatlevMpPwRequest()
        inValue.boreholeNo = boreholeNo
        inValue.watlevmpNo = watlevmpNo
        Dim retVal As deleteWatlevMpPwResponse = CType(Me, JupiterWrite).deleteWatlevMpPw(inValue)
        Return retVal.[return]
    End Function

    ''' <summary>
    ''' Forwards the single-id catchment delete unchanged.
    ''' </summary>
    <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)> _
    Function JupiterWrite12_JupiterWrite_deleteWRRCatchmentPw(ByVal request As deleteWRRCatchmentPwRequest) As deleteWRRCatchmentPwResponse Implements JupiterWrite.deleteWRRCatchmentPw
        Return MyBase.Channel.deleteWRRCatchmentPw(request)
    End Function

    ''' <summary>
    ''' Deletes by plantcatchmentid alone.
    ''' </summary>
    Public Function deleteWRRCatchmentPw(ByVal plantcatchmentid As Integer) As elementError()
        Dim inValue As deleteWRRCatchmentPwRequest = New deleteWRRCatchmentPwRequest()
        inValue.plantcatchmentid = plantcatchmentid
        Dim retVal As deleteWRRCatchmentPwResponse = CType(Me, JupiterWrite).deleteWRRCatchmentPw(inValue)
        Return retVal.[return]
    End Function

    ''' <summary>
    ''' Forwards the single-id export delete unchanged.
    ''' </summary>
    <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)> _
    Function JupiterWrite12_JupiterWrite_deleteWRRExportPw(ByVal request As deleteWRRExportPwRequest) As deleteWRRExportPwResponse Implements JupiterWrite.deleteWRRExportPw
        Return MyBase.Channel.deleteWRRExportPw(request)
    End Function

    ''' <summary>
    ''' Deletes by expid alone.
    ''' </summary>
    Public Function deleteWRRExportPw(ByVal expid As Integer) As elementError()
        Dim inValue As deleteWRRExportPwRequest = New deleteWRRExportPwRequest()
        inValue.expid = expid
        Dim retVal As deleteWRRExportPwResponse = CType(Me, JupiterWrite).deleteWRRExportPw(inValue)
        Return retVal.[return]
    End Function

    ''' <summary>
    ''' Plain name, since the value-based overload takes a Date and an Integer.
    ''' </summary>
    <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)> _
    Function deleteWRRFeeBillPw(ByVal request As deleteWRRFeeBillPwRequest) As deleteWRRFeeBillPwResponse Implements JupiterWrite.deleteWRRFeeBillPw
        Return MyBase.Channel.deleteWRRFeeBillPw(request)
    End Function

    ''' <summary>
    ''' The year parameter is typed Date, so the caller passes a full Date value. Nothing becomes
    ''' DateTime.MinValue, as for the other Date parameters.
    ''' </summary>
    Public Function deleteWRRFeeBillPw(ByVal year As Date, ByVal plantid As Integer) As elementError()
        Dim inValue As deleteWRRFeeBillPwRequest = New deleteWRRFeeBillPwRequest()
        inValue.year = year
        inValue.plantid = plantid
        Dim retVal As deleteWRRFeeBillPwResponse = CType(Me, JupiterWrite).deleteWRRFeeBillPw(inValue)
        Return retVal.[return]
    End Function

    ''' <summary>
    ''' Plain name, since the value-based overload takes three parameters.
    ''' </summary>
    <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)> _
    Function deleteWRRSupplyPw(ByVal request As deleteWRRSupplyPwRequest) As deleteWRRSupplyPwResponse Implements JupiterWrite.deleteWRRSupplyPw
        Return MyBase.Channel.deleteWRRSupplyPw(request)
    End Function

    ''' <summary>
    ''' deleteWRRSupplyPw(5, someDate, 2) sets plantid = 5, startdate = someDate and supplytype = 2.
    ''' The two Integers surround the Date, so a swap between them still compiles.
    ''' </summary>
    Public Function deleteWRRSupplyPw(ByVal plantid As Integer, ByVal startdate As Date, ByVal supplytype As Integer) As elementError()
        Dim inValue As deleteWRRSupplyPwRequest = New deleteWRRSupplyPwRequest()
        inValue.plantid = plantid
        inValue.startdate = startdate
        inValue.supplytype = supplytype
        Dim retVal As deleteWRRSupplyPwResponse = CType(Me, JupiterWrite).deleteWRRSupplyPw(inValue)
        Return retVal.[return]
    End Function

    ''' <summary>
    ''' Forwards the single-id drain delete unchanged.
    ''' </summary>
    <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)> _
    Function JupiterWrite12_JupiterWrite_deleteWRRWatCourDrainPw(ByVal request As deleteWRRWatCourDrainPwRequest) As deleteWRRWatCourDrainPwResponse Implements JupiterWrite.deleteWRRWatCourDrainPw
        Return MyBase.Channel.deleteWRRWatCourDrainPw(request)
    End Function

    ''' <summary>
    ''' Deletes by drainageareaid alone.
    ''' </summary>
    Public Function deleteWRRWatCourDrainPw(ByVal drainageareaid As Integer) As elementError()
        Dim inValue As deleteWRRWatCourDrainPwRequest = New deleteWRRWatCourDrainPwRequest()
        inValue.drainageareaid = drainageareaid
        Dim retVal As deleteWRRWatCourDrainPwResponse = CType(Me, JupiterWrite).deleteWRRWatCourDrainPw(inValue)
        Return retVal.[return]
    End Function

    ''' <summary>
    ''' Forwards the single-id influence delete unchanged.
    ''' </summary>
    <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)> _
    Function JupiterWrite12_JupiterWrite_deleteWRRWatCourInfluPw(ByVal request As deleteWRRWatCourInfluPwRequest) As deleteWRRWatCourInfluPwResponse Implements JupiterWrite.deleteWRRWatCourInfluPw
        Return MyBase.Channel.deleteWRRWatCourInfluPw(request)
    End Function

    ''' <summary>
    ''' Deletes by watercourseinfluenceid alone.
    ''' </summary>
    Public Function deleteWRRWatCourInfluPw(ByVal watercourseinfluenceid As Integer) As elementError()
        Dim inValue As deleteWRRWatCourInfluPwRequest = New deleteWRRWatCourInfluPwRequest()
        inValue.watercourseinfluenceid = watercourseinfluenceid
        Dim retVal As deleteWRRWatCourInfluPwResponse = CType(Me, JupiterWrite).deleteWRRWatCourInfluPw(inValue)
        Return retVal.[return]
    End Function

    ''' <summary>
    ''' Plain name, since the value-based overload takes no arguments.
    ''' </summary>
    <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)> _
    Function getDRWFirmPw(ByVal request As getDRWFirmPwRequest) As getDRWFirmPwResponse Implements JupiterWrite.getDRWFirmPw
        Return MyBase.Channel.getDRWFirmPw(request)
    End Function

    ''' <summary>
    ''' Sends an empty request and returns the drwFirm array from the reply. Unlike the two
    ''' municipality lookups, no field narrows the request.
    ''' </summary>
    Public Function getDRWFirmPw() As drwFirm()
        Dim inValue As getDRWFirmPwRequest = New getDRWFirmPwRequest()
        Dim retVal As getDRWFirmPwResponse = CType(Me, JupiterWrite).getDRWFirmPw(inValue)
        Return retVal.[return]
    End Function

    ''' <summary>
    ''' Forwards the query request unchanged; its reply type selectPwResponse1 carries a
    ''' selectResult.
    ''' </summary>
    <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)> _
    Function JupiterWrite12_JupiterWrite_selectPw(ByVal request As selectPwRequest) As selectPwResponse1 Implements JupiterWrite.selectPw
        Return MyBase.Channel.selectPw(request)
    End Function

    ''' <summary>
    ''' Copies the sql text into the request exactly as given, with no escaping or checks on this
    ''' side, and returns the selectResult from the reply unchanged.
    ''' </summary>
    Public Function selectPw(ByVal sql As String) As selectResult
        Dim inValue As selectPwRequest = New selectPwRequest()
        inValue.sql = sql
        Dim retVal As selectPwResponse1 = CType(Me, JupiterWrite).selectPw(inValue)
        Return retVal.[return]
    End Function

End Class
End Namespace
