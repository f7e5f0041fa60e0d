' Contract pieces of the JupiterRead service that the generated client beside this file calls and that
' its Reference files do not hold; written from the client's calls in svcutil's style.
Namespace JupiterRead12

    ''' <summary>
    ''' Declares the SOAP contract for the JupiterRead service that a WCF client channel uses,
    ''' together with a request class and a response class for every operation. A caller fills a
    ''' request object, either through its parameterized constructor or by setting fields after the
    ''' empty one, and passes it to the matching interface method. WCF's XmlSerializer then writes
    ''' the request's public fields as child elements inside a wrapper element named after the
    ''' operation. It reads the reply's return elements back into the response object's [return]
    ''' field. Requests carry zero, one or two inputs, and each response holds one return member: an
    ''' array for most operations and a single object for six of them. None of the classes holds
    ''' state beyond its own fields, so each call stands alone and this code requires no order of
    ''' calls.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ServiceModel.ServiceContractAttribute([Namespace]:="urn:oio:dk.geus.jupiter.jupiterReadV120", ConfigurationName:="JupiterRead12.JupiterRead")>  _
    Public Interface JupiterRead
        
        ''' <summary>
        ''' Every operation in this interface carries the same pair of attributes. Action "" sends
        ''' each request with an empty action, so nothing in the action separates one operation from
        ''' another; only the wrapper element named in the request class, here getStoreDoc, does.
        ''' ReplyAction "*" makes the client accept a reply whatever action it carries.
        ''' XmlSerializerFormat switches the body from the DataContractSerializer to XmlSerializer,
        ''' and SupportFaults lets fault details be read with XmlSerializer too. getStoreDoc sends
        ''' one Integer, fileID, and gets back an array of storeDoc.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function getStoreDoc(ByVal request As getStoreDocRequest) As getStoreDocResponse
        
        ''' <summary>
        ''' Takes a request with no body members, so the body is just an empty getLimitList wrapper;
        ''' the reply is read into an array of limitList.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function getLimitList(ByVal request As getLimitListRequest) As getLimitListResponse
        
        ''' <summary>
        ''' Sends plantID and receives wrrExport items. plantID is a plain Integer, so it is written
        ''' even when left at 0.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function getWRRExport(ByVal request As getWRRExportRequest) As getWRRExportResponse
        
        ''' <summary>
        ''' Sends boreholeNo, which may be Nothing and then travels as a nil element, and receives
        ''' lithstra items.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function getLithstra(ByVal request As getLithstraRequest) As getLithstraResponse
        
        ''' <summary>
        ''' Has the same input shape as getLithstra, a single nullable boreholeNo, but its
        ''' getBoreDocResponse reply is read into boreDoc items.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function getBoreDoc(ByVal request As getBoreDocRequest) As getBoreDocResponse
        
        ''' <summary>
        ''' Takes no inputs: the request is an empty getJupHeadr wrapper and the reply fills a
        ''' jupHeadr array.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function getJupHeadr(ByVal request As getJupHeadrRequest) As getJupHeadrResponse
        
        ''' <summary>
        ''' Another operation with no inputs; its getJupHieraResponse reply becomes a jupHiera
        ''' array.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function getJupHiera(ByVal request As getJupHieraRequest) As getJupHieraResponse
        
        ''' <summary>
        ''' Keyed by the Integer plantID like getWRRExport, but answered with plantDoc items.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function getPlantDoc(ByVal request As getPlantDocRequest) As getPlantDocResponse
        
        ''' <summary>
        ''' The request is empty and codeType items come back; getCode is the operation in this
        ''' contract that takes a codeTypeNo.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function getCodeType(ByVal request As getCodeTypeRequest) As getCodeTypeResponse
        
        ''' <summary>
        ''' Sends a nullable boreholeNo and reads outtake items out of the repeated return elements.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function getOuttake(ByVal request As getOuttakeRequest) As getOuttakeResponse
        
        ''' <summary>
        ''' Unlike most operations here, the reply holds one catchPerm rather than an array, hence
        ''' the response class getCatchPermResponse1. getCatchPerms further down returns catchPerm
        ''' as an array and is keyed by plantID rather than permissionID.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function getCatchPerm(ByVal request As getCatchPermRequest) As getCatchPermResponse1
        
        ''' <summary>
        ''' Takes firmID and returns a single drwFirm inside getDRWFirmResponse1. getDRWFirmRef, by
        ''' contrast, takes plantID and returns an array of drwFirmRef.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function getDRWFirm(ByVal request As getDRWFirmRequest) As getDRWFirmResponse1
        
        ''' <summary>
        ''' Sends plantID and receives wrrSupply items, with the same request shape as getWRRExport
        ''' under a different wrapper name.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function getWRRSupply(ByVal request As getWRRSupplyRequest) As getWRRSupplyResponse
        
        ''' <summary>
        ''' Sends boreholeNo; the reply array is typed bioStra, whose capital S belongs to the VB
        ''' type name only, since every item's element name is return.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function getBiostra(ByVal request As getBiostraRequest) As getBiostraResponse
        
        ''' <summary>
        ''' Takes no inputs and returns rckSymCo items.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function getRckSymCo(ByVal request As getRckSymCoRequest) As getRckSymCoResponse
        
        ''' <summary>
        ''' Takes only boreholeNo and returns watlevel items. getWatlevelIntake returns the same
        ''' watlevel type but adds an intake number to the request.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function getWatlevel(ByVal request As getWatlevelRequest) As getWatlevelResponse
        
        ''' <summary>
        ''' Sends an empty request and gets a jupTabDe array. getJupFieDe and getJupField take a
        ''' tableName instead.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function getJupTabDe(ByVal request As getJupTabDeRequest) As getJupTabDeResponse
        
        ''' <summary>
        ''' Sends boreholeNo and receives chroStra items.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function getChrostra(ByVal request As getChrostraRequest) As getChrostraResponse
        
        ''' <summary>
        ''' Sends boreholeNo and receives renaBorh items; getBorhRema below takes the same input and
        ''' returns a different type.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function getRenaBorh(ByVal request As getRenaBorhRequest) As getRenaBorhResponse
        
        ''' <summary>
        ''' Sends boreholeNo and receives borhRema items.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function getBorhRema(ByVal request As getBorhRemaRequest) As getBorhRemaResponse
        
        ''' <summary>
        ''' Sends boreholeNo and receives secSample items; getSECAnalysis and getSECSampleMix take
        ''' Integer ids instead.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function getSECSample(ByVal request As getSECSampleRequest) As getSECSampleResponse
        
        ''' <summary>
        ''' Sends boreholeNo and receives discharg items.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function getDischarg(ByVal request As getDischargRequest) As getDischargResponse
        
        ''' <summary>
        ''' Sends an empty request; jupTable items come back.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function getJupTable(ByVal request As getJupTableRequest) As getJupTableResponse
        
        ''' <summary>
        ''' One of the two-input operations: boreholeNo is written first and pumpingNo second, as
        ''' their Order values fix, and recovery items come back.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function getRecovery(ByVal request As getRecoveryRequest) As getRecoveryResponse
        
        ''' <summary>
        ''' The name is bracketed because Select is a VB keyword; the wrapper element is still plain
        ''' select. It sends one sql string and receives a single selectResult rather than an array.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function [select](ByVal request As selectRequest) As selectResponse1
        
        ''' <summary>
        ''' Sends boreholeNo and receives deposEnv items.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function getDeposEnv(ByVal request As getDeposEnvRequest) As getDeposEnvResponse
        
        ''' <summary>
        ''' Sends boreholeNo and receives screen items.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function getScreen(ByVal request As getScreenRequest) As getScreenResponse
        
        ''' <summary>
        ''' Sends boreholeNo and receives intake items; the intake-keyed operations further down
        ''' take an intake number in addition to boreholeNo.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function getIntake(ByVal request As getIntakeRequest) As getIntakeResponse
        
        ''' <summary>
        ''' Sends boreholeNo and receives borhDiam items.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function getBorhDiam(ByVal request As getBorhDiamRequest) As getBorhDiamResponse
        
        ''' <summary>
        ''' Sends boreholeNo and receives casing items.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function getCasing(ByVal request As getCasingRequest) As getCasingResponse
        
        ''' <summary>
        ''' Sends boreholeNo and receives drilMeth items.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function getDrilMeth(ByVal request As getDrilMethRequest) As getDrilMethResponse
        
        ''' <summary>
        ''' Sends boreholeNo and receives gravPack items.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function getGravPack(ByVal request As getGravPackRequest) As getGravPackResponse
        
        ''' <summary>
        ''' Sends boreholeNo and receives grout items; getAbandGrout takes the same input and
        ''' returns abandGrout instead.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function getGrout(ByVal request As getGroutRequest) As getGroutResponse
        
        ''' <summary>
        ''' Takes the Integer codeTypeNo and returns code items.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function getCode(ByVal request As getCodeRequest) As getCodeResponse
        
        ''' <summary>
        ''' Takes two inputs, boreholeNo then IntakeNo, and returns watlevel, the same item type as
        ''' getWatlevel, which takes boreholeNo alone.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function getWatlevelIntake(ByVal request As getWatlevelIntakeRequest) As getWatlevelIntakeResponse
        
        ''' <summary>
        ''' Takes boreholeNo then intakeNo and returns pumping items, the type getPumping also
        ''' returns from boreholeNo alone.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function getPumpingIntake(ByVal request As getPumpingIntakeRequest) As getPumpingIntakeResponse
        
        ''' <summary>
        ''' Sends an empty request; municipality2007 items come back.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function getMunicipality2007(ByVal request As getMunicipality2007Request) As getMunicipality2007Response
        
        ''' <summary>
        ''' Takes intakePlantID and returns intakeCatchment items.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function getIntakeCatchment(ByVal request As getIntakeCatchmentRequest) As getIntakeCatchmentResponse
        
        ''' <summary>
        ''' Takes boreholeNo then intakeNo and is answered with watlevMp items, as getWatlevMp is
        ''' from boreholeNo alone.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function getWatlevMpIntake(ByVal request As getWatlevMpIntakeRequest) As getWatlevMpIntakeResponse
        
        ''' <summary>
        ''' Sends the Integer plantID and receives measuringStation items.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function getMeasuringStation(ByVal request As getMeasuringStationRequest) As getMeasuringStationResponse
        
        ''' <summary>
        ''' Sends boreholeNo and receives fieldWatCond items.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function getFieldWatCond(ByVal request As getFieldWatCondRequest) As getFieldWatCondResponse
        
        ''' <summary>
        ''' Sends boreholeNo and receives fieldWatSoilType items.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function getFieldWatSoilType(ByVal request As getFieldWatSoilTypeRequest) As getFieldWatSoilTypeResponse
        
        ''' <summary>
        ''' Takes watLevelRoundNo and returns one watLevRound, not an array, through
        ''' getWatLevRoundResponse1.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function getWatLevRound(ByVal request As getWatLevRoundRequest) As getWatLevRoundResponse1
        
        ''' <summary>
        ''' Sends plantID and receives wrrCatchment items.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function getWRRCatchment(ByVal request As getWRRCatchmentRequest) As getWRRCatchmentResponse
        
        ''' <summary>
        ''' Sends plantID and receives wrrFeeBill items.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function getWRRFeeBill(ByVal request As getWRRFeeBillRequest) As getWRRFeeBillResponse
        
        ''' <summary>
        ''' The only operation here keyed by drainageAreaID; it returns wrrWatCourDrain items.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function getWRRWatCourDrain(ByVal request As getWRRWatCourDrainRequest) As getWRRWatCourDrainResponse
        
        ''' <summary>
        ''' Sends plantID and receives wrrWatCourInflu items, unlike getWRRWatCourDrain, which is
        ''' keyed by drainageAreaID.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function getWRRWatCourInflu(ByVal request As getWRRWatCourInfluRequest) As getWRRWatCourInfluResponse
        
        ''' <summary>
        ''' Sends boreholeNo and gets a single borehole object through getSingleBoreholeResponse1;
        ''' every other boreholeNo operation in this contract answers with an array.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function getSingleBorehole(ByVal request As getSingleBoreholeRequest) As getSingleBoreholeResponse1
        
        ''' <summary>
        ''' Sends sampleID and receives secAnalysis items.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function getSECAnalysis(ByVal request As getSECAnalysisRequest) As getSECAnalysisResponse
        
        ''' <summary>
        ''' Takes sourceSampleID, a member name used nowhere else here, and returns secSampleMix
        ''' items.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function getSECSampleMix(ByVal request As getSECSampleMixRequest) As getSECSampleMixResponse
        
        ''' <summary>
        ''' Takes boreholeNo then permissionID and returns supplAnalyseParam items; it is the only
        ''' request pairing a borehole string with a permission id.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function getSupplAnalyseParam(ByVal request As getSupplAnalyseParamRequest) As getSupplAnalyseParamResponse
        
        ''' <summary>
        ''' Sends plantID and receives treatmentPlant items.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function getTreatmentPlant(ByVal request As getTreatmentPlantRequest) As getTreatmentPlantResponse
        
        ''' <summary>
        ''' Sends boreholeNo and receives abandGrout items.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function getAbandGrout(ByVal request As getAbandGroutRequest) As getAbandGroutResponse
        
        ''' <summary>
        ''' Sends boreholeNo and receives abandParam items.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function getAbandParam(ByVal request As getAbandParamRequest) As getAbandParamResponse
        
        ''' <summary>
        ''' Sends countyNo and receives administrator items; getAdministratorMun returns the same
        ''' type from a municipalityNo.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function getAdministratorCou(ByVal request As getAdministratorCouRequest) As getAdministratorCouResponse
        
        ''' <summary>
        ''' Sends municipalityNo and receives administrator items.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function getAdministratorMun(ByVal request As getAdministratorMunRequest) As getAdministratorMunResponse
        
        ''' <summary>
        ''' Sends boreholeNo and receives grwChemSample items; the operation name is plural while
        ''' the item type is singular.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function getGRWChemSamples(ByVal request As getGRWChemSamplesRequest) As getGRWChemSamplesResponse
        
        ''' <summary>
        ''' Sends sampleID and receives grwChemAnalysis items.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function getGRWChemAnalysis(ByVal request As getGRWChemAnalysisRequest) As getGRWChemAnalysisResponse
        
        ''' <summary>
        ''' Sends sampleID and receives grwSampleRemark items.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function getGRWSampleRemark(ByVal request As getGRWSampleRemarkRequest) As getGRWSampleRemarkResponse
        
        ''' <summary>
        ''' Sends plantID and gets one drwPlant back through getSingleDRWPlantResponse1.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function getSingleDRWPlant(ByVal request As getSingleDRWPlantRequest) As getSingleDRWPlantResponse1
        
        ''' <summary>
        ''' Sends plantID and receives drwPlantCompanyType items.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function getDRWPlantCompanyType(ByVal request As getDRWPlantCompanyTypeRequest) As getDRWPlantCompanyTypeResponse
        
        ''' <summary>
        ''' Keyed by plantID, not sampleID, and answered with drwChemSample items;
        ''' getDRWChemAnalysis is the one that takes a sampleID.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function getDRWChemSample(ByVal request As getDRWChemSampleRequest) As getDRWChemSampleResponse
        
        ''' <summary>
        ''' Sends sampleID and receives drwChemAnalysis items.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function getDRWChemAnalysis(ByVal request As getDRWChemAnalysisRequest) As getDRWChemAnalysisResponse
        
        ''' <summary>
        ''' Sends plantID and receives drwPlantIntake items; getDRWPlantIntakeBor returns the same
        ''' type from a boreholeNo.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function getDRWPlantIntakePlant(ByVal request As getDRWPlantIntakePlantRequest) As getDRWPlantIntakePlantResponse
        
        ''' <summary>
        ''' Sends boreholeNo and receives drwPlantIntake items.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function getDRWPlantIntakeBor(ByVal request As getDRWPlantIntakeBorRequest) As getDRWPlantIntakeBorResponse
        
        ''' <summary>
        ''' Sends sampleID and receives drwSampleRemark items.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function getDRWSampleRemark(ByVal request As getDRWSampleRemarkRequest) As getDRWSampleRemarkResponse
        
        ''' <summary>
        ''' Sends plantID and receives drwPlantLandReg items.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function getDRWPlantLandReg(ByVal request As getDRWPlantLandRegRequest) As getDRWPlantLandRegResponse
        
        ''' <summary>
        ''' Sends plantID and receives a catchPerm array; compare getCatchPerm, which returns a
        ''' single catchPerm for a permissionID.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function getCatchPerms(ByVal request As getCatchPermsRequest) As getCatchPermsResponse
        
        ''' <summary>
        ''' Sends an empty request; compoundList items come back.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function getCompoundList(ByVal request As getCompoundListRequest) As getCompoundListResponse
        
        ''' <summary>
        ''' Sends plantID and receives drwFirmRef items.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function getDRWFirmRef(ByVal request As getDRWFirmRefRequest) As getDRWFirmRefResponse
        
        ''' <summary>
        ''' Sends boreholeNo and receives boreCatchCond items.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function getBoreCatchCond(ByVal request As getBoreCatchCondRequest) As getBoreCatchCondResponse
        
        ''' <summary>
        ''' Sends an empty request; mapSheet items come back.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function getMapSheet(ByVal request As getMapSheetRequest) As getMapSheetResponse
        
        ''' <summary>
        ''' Sends boreholeNo and receives pumping items.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function getPumping(ByVal request As getPumpingRequest) As getPumpingResponse
        
        ''' <summary>
        ''' Takes a tableName string and returns jupFieDe items.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function getJupFieDe(ByVal request As getJupFieDeRequest) As getJupFieDeResponse
        
        ''' <summary>
        ''' Sends boreholeNo and receives climStra items.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function getClimstra(ByVal request As getClimstraRequest) As getClimstraResponse
        
        ''' <summary>
        ''' Sends boreholeNo and receives lithSamp items.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function getLithsamp(ByVal request As getLithsampRequest) As getLithsampResponse
        
        ''' <summary>
        ''' Takes a tableName string and returns jupField items.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function getJupField(ByVal request As getJupFieldRequest) As getJupFieldResponse
        
        ''' <summary>
        ''' Sends an empty request; jupHeaDe items come back.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function getJupHeaDe(ByVal request As getJupHeaDeRequest) As getJupHeaDeResponse
        
        ''' <summary>
        ''' The last operation: it sends boreholeNo and receives watlevMp items.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function getWatlevMp(ByVal request As getWatlevMpRequest) As getWatlevMpResponse
    End Interface
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="getStoreDoc", WrapperNamespace:="urn:oio:dk.geus.jupiter.jupiterReadV120", IsWrapped:=true)>  _
    Partial Public Class getStoreDocRequest
        
        ''' <summary>
        ''' getStoreDocRequest is the body of a getStoreDoc call. IsWrapped puts every body member
        ''' inside one getStoreDoc element in the contract namespace, and WCF writes the class's
        ''' public fields as that element's children. fileID is an Integer without IsNullable, so a
        ''' value is always written, for example &lt;fileID&gt;7&lt;/fileID&gt;. Form Unqualified
        ''' writes that child without a namespace even though MessageBodyMember names one.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="urn:oio:dk.geus.jupiter.jupiterReadV120", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public fileID As Integer
        
        ''' <summary>
        ''' Leaves fileID at its default of 0, and 0 is what goes on the wire if nothing else sets
        ''' it.
        ''' </summary>
        Public Sub New()
            ' Only Object's constructor runs; none of these classes inherits from anything else,
            ' so there is no base state to set up.
            MyBase.New
        End Sub
        
        ''' <summary>
        ''' New getStoreDocRequest(7) yields a request whose single body element carries 7. Nothing
        ''' here checks the range, so any Integer, negative values included, is sent as given.
        ''' </summary>
        Public Sub New(ByVal fileID As Integer)
            MyBase.New
            ' Me is needed because the parameter has the same name as the field; a bare fileID =
            ' fileID would assign the parameter to itself and leave the field at 0.
            Me.fileID = fileID
        End Sub
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="getStoreDocResponse", WrapperNamespace:="urn:oio:dk.geus.jupiter.jupiterReadV120", IsWrapped:=true)>  _
    Partial Public Class getStoreDocResponse
        
        ''' <summary>
        ''' A reply such as
        ''' &lt;getStoreDocResponse&gt;&lt;return&gt;…&lt;/return&gt;&lt;return&gt;…&lt;/return&gt;&lt;/getStoreDocResponse&gt;
        ''' becomes a storeDoc array of length 2. XmlElementAttribute on an array field maps each
        ''' repeated return element to one entry, with no enclosing list element. The explicit
        ''' element name return matches the field, whose brackets only escape the VB keyword.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="urn:oio:dk.geus.jupiter.jupiterReadV120", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute("return", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, IsNullable:=true)>  _
        Public [return] As storeDoc()
        
        ''' <summary>
        ''' Leaves [return] as Nothing, so code reading a response built this way has no array to
        ''' index.
        ''' </summary>
        Public Sub New()
            MyBase.New
        End Sub
        
        ''' <summary>
        ''' Stores the caller's array reference; arrays are reference types, so the response and the
        ''' caller then share the same storeDoc() instance.
        ''' </summary>
        Public Sub New(ByVal [return] As storeDoc())
            MyBase.New
            Me.[return] = [return]
        End Sub
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="getLimitList", WrapperNamespace:="urn:oio:dk.geus.jupiter.jupiterReadV120", IsWrapped:=true)>  _
    Partial Public Class getLimitListRequest
        
        ''' <summary>
        ''' getLimitListRequest has no body members, so all it puts on the wire is an empty
        ''' getLimitList wrapper. This constructor is the only way to create one and has nothing to
        ''' set.
        ''' </summary>
        Public Sub New()
            MyBase.New
        End Sub
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="getLimitListResponse", WrapperNamespace:="urn:oio:dk.geus.jupiter.jupiterReadV120", IsWrapped:=true)>  _
    Partial Public Class getLimitListResponse
        
        ''' <summary>
        ''' Each return element in getLimitListResponse becomes one limitList entry, in the order
        ''' the reply lists them. IsNullable lets an entry arrive as xsi:nil and appear as Nothing
        ''' inside the array.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="urn:oio:dk.geus.jupiter.jupiterReadV120", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute("return", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, IsNullable:=true)>  _
        Public [return] As limitList()
        
        ''' <summary>
        ''' EditorBrowsable Advanced on the class keeps it out of IntelliSense lists when the editor
        ''' hides advanced members; the constructor itself stays public.
        ''' </summary>
        Public Sub New()
            MyBase.New
        End Sub
        
        ''' <summary>
        ''' Wraps an existing limitList array without copying it.
        ''' </summary>
        Public Sub New(ByVal [return] As limitList())
            MyBase.New
            Me.[return] = [return]
        End Sub
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="getWRRExport", WrapperNamespace:="urn:oio:dk.geus.jupiter.jupiterReadV120", IsWrapped:=true)>  _
    Partial Public Class getWRRExportRequest
        
        ''' <summary>
        ''' plantID is the only child of the getWRRExport wrapper. As a value type it cannot be
        ''' Nothing, so the message cannot leave it out, and an unset request sends 0.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="urn:oio:dk.geus.jupiter.jupiterReadV120", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public plantID As Integer
        
        ''' <summary>
        ''' GeneratedCode on the class marks it as tool-produced, and code-analysis tools commonly
        ''' skip such types.
        ''' </summary>
        Public Sub New()
            MyBase.New
        End Sub
        
        ''' <summary>
        ''' New getWRRExportRequest(42) sends &lt;plantID&gt;42&lt;/plantID&gt; inside getWRRExport.
        ''' </summary>
        Public Sub New(ByVal plantID As Integer)
            MyBase.New
            Me.plantID = plantID
        End Sub
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="getWRRExportResponse", WrapperNamespace:="urn:oio:dk.geus.jupiter.jupiterReadV120", IsWrapped:=true)>  _
    Partial Public Class getWRRExportResponse
        
        ''' <summary>
        ''' Holds wrrExport entries, one for each return element of getWRRExportResponse, kept in
        ''' reply order.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="urn:oio:dk.geus.jupiter.jupiterReadV120", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute("return", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, IsNullable:=true)>  _
        Public [return] As wrrExport()
        
        Public Sub New()
            MyBase.New
        End Sub
        
        ''' <summary>
        ''' The response then refers to the same wrrExport array the caller passed in.
        ''' </summary>
        Public Sub New(ByVal [return] As wrrExport())
            MyBase.New
            Me.[return] = [return]
        End Sub
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="getLithstra", WrapperNamespace:="urn:oio:dk.geus.jupiter.jupiterReadV120", IsWrapped:=true)>  _
    Partial Public Class getLithstraRequest
        
        ''' <summary>
        ''' boreholeNo is a String marked IsNullable, so a Nothing value is not dropped: it is
        ''' written as &lt;boreholeNo xsi:nil="true"/&gt;. The element is unqualified, so it carries
        ''' no namespace of its own inside the getLithstra wrapper.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="urn:oio:dk.geus.jupiter.jupiterReadV120", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, IsNullable:=true)>  _
        Public boreholeNo As String
        
        ''' <summary>
        ''' Leaves boreholeNo as Nothing, which under the rule above still produces a nil element
        ''' rather than no element.
        ''' </summary>
        Public Sub New()
            MyBase.New
        End Sub
        
        ''' <summary>
        ''' New getLithstraRequest("B1") sets the one input; the string goes out exactly as given,
        ''' with no trimming, case change or check here.
        ''' </summary>
        Public Sub New(ByVal boreholeNo As String)
            MyBase.New
            Me.boreholeNo = boreholeNo
        End Sub
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="getLithstraResponse", WrapperNamespace:="urn:oio:dk.geus.jupiter.jupiterReadV120", IsWrapped:=true)>  _
    Partial Public Class getLithstraResponse
        
        ''' <summary>
        ''' Each return element inside getLithstraResponse becomes one lithstra entry, so three
        ''' elements give an array of length 3.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="urn:oio:dk.geus.jupiter.jupiterReadV120", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute("return", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, IsNullable:=true)>  _
        Public [return] As lithstra()
        
        ''' <summary>
        ''' DebuggerStepThrough on the class makes the debugger step over this constructor rather
        ''' than into it.
        ''' </summary>
        Public Sub New()
            MyBase.New
        End Sub
        
        ''' <summary>
        ''' Builds a response around an existing lithstra array; the field and the argument then
        ''' refer to the same array.
        ''' </summary>
        Public Sub New(ByVal [return] As lithstra())
            MyBase.New
            Me.[return] = [return]
        End Sub
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="getBoreDoc", WrapperNamespace:="urn:oio:dk.geus.jupiter.jupiterReadV120", IsWrapped:=true)>  _
    Partial Public Class getBoreDocRequest
        
        ''' <summary>
        ''' Uses the same nullable, unqualified boreholeNo member as getLithstraRequest. Because
        ''' both operations use an empty Action, only the getBoreDoc wrapper name tells the two
        ''' requests apart.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="urn:oio:dk.geus.jupiter.jupiterReadV120", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, IsNullable:=true)>  _
        Public boreholeNo As String
        
        Public Sub New()
            MyBase.New
        End Sub
        
        ''' <summary>
        ''' A borehole string set here is sent inside getBoreDoc; Nothing becomes a nil element.
        ''' </summary>
        Public Sub New(ByVal boreholeNo As String)
            MyBase.New
            Me.boreholeNo = boreholeNo
        End Sub
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="getBoreDocResponse", WrapperNamespace:="urn:oio:dk.geus.jupiter.jupiterReadV120", IsWrapped:=true)>  _
    Partial Public Class getBoreDocResponse
        
        ''' <summary>
        ''' Holds boreDoc entries from the return elements of getBoreDocResponse. A nil return
        ''' element gives a Nothing entry at that position rather than shortening the array.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="urn:oio:dk.geus.jupiter.jupiterReadV120", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute("return", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, IsNullable:=true)>  _
        Public [return] As boreDoc()
        
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Sub New(ByVal [return] As boreDoc())
            MyBase.New
            Me.[return] = [return]
        End Sub
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="getJupHeadr", WrapperNamespace:="urn:oio:dk.geus.jupiter.jupiterReadV120", IsWrapped:=true)>  _
    Partial Public Class getJupHeadrRequest
        
        ''' <summary>
        ''' getJupHeadrRequest declares no members, so the body is just an empty getJupHeadr
        ''' element.
        ''' </summary>
        Public Sub New()
            MyBase.New
        End Sub
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="getJupHeadrResponse", WrapperNamespace:="urn:oio:dk.geus.jupiter.jupiterReadV120", IsWrapped:=true)>  _
    Partial Public Class getJupHeadrResponse
        
        ''' <summary>
        ''' Holds jupHeadr entries, one for each return element in getJupHeadrResponse.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="urn:oio:dk.geus.jupiter.jupiterReadV120", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute("return", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, IsNullable:=true)>  _
        Public [return] As jupHeadr()
        
        Public Sub New()
            MyBase.New
        End Sub
        
        ''' <summary>
        ''' Shares the passed jupHeadr array rather than copying it.
        ''' </summary>
        Public Sub New(ByVal [return] As jupHeadr())
            MyBase.New
            Me.[return] = [return]
        End Sub
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="getJupHiera", WrapperNamespace:="urn:oio:dk.geus.jupiter.jupiterReadV120", IsWrapped:=true)>  _
    Partial Public Class getJupHieraRequest
        
        ''' <summary>
        ''' No inputs, so getJupHiera is sent as an empty wrapper.
        ''' </summary>
        Public Sub New()
            MyBase.New
        End Sub
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="getJupHieraResponse", WrapperNamespace:="urn:oio:dk.geus.jupiter.jupiterReadV120", IsWrapped:=true)>  _
    Partial Public Class getJupHieraResponse
        
        ''' <summary>
        ''' Holds jupHiera entries in the order the reply lists its return elements; a nil element
        ''' becomes a Nothing entry.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="urn:oio:dk.geus.jupiter.jupiterReadV120", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute("return", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, IsNullable:=true)>  _
        Public [return] As jupHiera()
        
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Sub New(ByVal [return] As jupHiera())
            MyBase.New
            Me.[return] = [return]
        End Sub
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="getPlantDoc", WrapperNamespace:="urn:oio:dk.geus.jupiter.jupiterReadV120", IsWrapped:=true)>  _
    Partial Public Class getPlantDocRequest
        
        ''' <summary>
        ''' plantID sits under the getPlantDoc wrapper. Many requests in this contract carry a
        ''' member called plantID, and with the empty Action the wrapper name is the only part of
        ''' the body that separates them.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="urn:oio:dk.geus.jupiter.jupiterReadV120", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public plantID As Integer
        
        Public Sub New()
            MyBase.New
        End Sub
        
        ''' <summary>
        ''' New getPlantDocRequest(5) sends plantID 5.
        ''' </summary>
        Public Sub New(ByVal plantID As Integer)
            MyBase.New
            Me.plantID = plantID
        End Sub
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="getPlantDocResponse", WrapperNamespace:="urn:oio:dk.geus.jupiter.jupiterReadV120", IsWrapped:=true)>  _
    Partial Public Class getPlantDocResponse
        
        ''' <summary>
        ''' Holds plantDoc entries read from the return elements of getPlantDocResponse.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="urn:oio:dk.geus.jupiter.jupiterReadV120", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute("return", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, IsNullable:=true)>  _
        Public [return] As plantDoc()
        
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Sub New(ByVal [return] As plantDoc())
            MyBase.New
            Me.[return] = [return]
        End Sub
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="getCodeType", WrapperNamespace:="urn:oio:dk.geus.jupiter.jupiterReadV120", IsWrapped:=true)>  _
    Partial Public Class getCodeTypeRequest
        
        ''' <summary>
        ''' Empty request: getCodeType is sent with no children.
        ''' </summary>
        Public Sub New()
            MyBase.New
        End Sub
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="getCodeTypeResponse", WrapperNamespace:="urn:oio:dk.geus.jupiter.jupiterReadV120", IsWrapped:=true)>  _
    Partial Public Class getCodeTypeResponse
        
        ''' <summary>
        ''' Holds codeType entries from getCodeTypeResponse. The return elements are read as
        ''' unqualified, so elements placed in the contract namespace would not match this member.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="urn:oio:dk.geus.jupiter.jupiterReadV120", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute("return", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, IsNullable:=true)>  _
        Public [return] As codeType()
        
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Sub New(ByVal [return] As codeType())
            MyBase.New
            Me.[return] = [return]
        End Sub
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="getOuttake", WrapperNamespace:="urn:oio:dk.geus.jupiter.jupiterReadV120", IsWrapped:=true)>  _
    Partial Public Class getOuttakeRequest
        
        ''' <summary>
        ''' Nullable boreholeNo under getOuttake. As with the other borehole requests, the empty
        ''' constructor leaves it Nothing, which is sent as nil.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="urn:oio:dk.geus.jupiter.jupiterReadV120", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, IsNullable:=true)>  _
        Public boreholeNo As String
        
        Public Sub New()
            MyBase.New
        End Sub
        
        ''' <summary>
        ''' Sets the borehole string that getOuttake sends.
        ''' </summary>
        Public Sub New(ByVal boreholeNo As String)
            MyBase.New
            Me.boreholeNo = boreholeNo
        End Sub
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="getOuttakeResponse", WrapperNamespace:="urn:oio:dk.geus.jupiter.jupiterReadV120", IsWrapped:=true)>  _
    Partial Public Class getOuttakeResponse
        
        ''' <summary>
        ''' Holds outtake entries, one for each return element of getOuttakeResponse.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="urn:oio:dk.geus.jupiter.jupiterReadV120", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute("return", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, IsNullable:=true)>  _
        Public [return] As outtake()
        
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Sub New(ByVal [return] As outtake())
            MyBase.New
            Me.[return] = [return]
        End Sub
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="getCatchPerm", WrapperNamespace:="urn:oio:dk.geus.jupiter.jupiterReadV120", IsWrapped:=true)>  _
    Partial Public Class getCatchPermRequest
        
        ''' <summary>
        ''' permissionID is the only input of getCatchPerm. It is an Integer, so it goes out as 0
        ''' unless set.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="urn:oio:dk.geus.jupiter.jupiterReadV120", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public permissionID As Integer
        
        Public Sub New()
            MyBase.New
        End Sub
        
        ''' <summary>
        ''' New getCatchPermRequest(3) sends permissionID 3 inside getCatchPerm.
        ''' </summary>
        Public Sub New(ByVal permissionID As Integer)
            MyBase.New
            Me.permissionID = permissionID
        End Sub
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="getCatchPermResponse", WrapperNamespace:="urn:oio:dk.geus.jupiter.jupiterReadV120", IsWrapped:=true)>  _
    Partial Public Class getCatchPermResponse1
        
        ''' <summary>
        ''' Unlike most responses here, this holds one catchPerm instead of an array, and it has no
        ''' IsNullable: a Nothing value is omitted rather than written as nil, and a reply without a
        ''' return element leaves the field Nothing. The class name ends in 1, but WrapperName keeps
        ''' the expected element as getCatchPermResponse.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="urn:oio:dk.geus.jupiter.jupiterReadV120", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public [return] As catchPerm
        
        ''' <summary>
        ''' Starts with [return] as Nothing.
        ''' </summary>
        Public Sub New()
            MyBase.New
        End Sub
        
        ''' <summary>
        ''' Holds the single catchPerm reference as passed.
        ''' </summary>
        Public Sub New(ByVal [return] As catchPerm)
            MyBase.New
            Me.[return] = [return]
        End Sub
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="getDRWFirm", WrapperNamespace:="urn:oio:dk.geus.jupiter.jupiterReadV120", IsWrapped:=true)>  _
    Partial Public Class getDRWFirmRequest
        
        ''' <summary>
        ''' firmID is the sole input of getDRWFirm and appears in no other request of this contract.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="urn:oio:dk.geus.jupiter.jupiterReadV120", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public firmID As Integer
        
        Public Sub New()
            MyBase.New
        End Sub
        
        ''' <summary>
        ''' New getDRWFirmRequest(12) sends firmID 12.
        ''' </summary>
        Public Sub New(ByVal firmID As Integer)
            MyBase.New
            Me.firmID = firmID
        End Sub
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="getDRWFirmResponse", WrapperNamespace:="urn:oio:dk.geus.jupiter.jupiterReadV120", IsWrapped:=true)>  _
    Partial Public Class getDRWFirmResponse1
        
        ''' <summary>
        ''' A single drwFirm read from the return element of getDRWFirmResponse. The same omission
        ''' rule as in getCatchPermResponse1 applies, so no return element means Nothing.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="urn:oio:dk.geus.jupiter.jupiterReadV120", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public [return] As drwFirm
        
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Sub New(ByVal [return] As drwFirm)
            MyBase.New
            Me.[return] = [return]
        End Sub
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="getWRRSupply", WrapperNamespace:="urn:oio:dk.geus.jupiter.jupiterReadV120", IsWrapped:=true)>  _
    Partial Public Class getWRRSupplyRequest
        
        ''' <summary>
        ''' plantID under the getWRRSupply wrapper; if left unset it is sent as 0.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="urn:oio:dk.geus.jupiter.jupiterReadV120", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public plantID As Integer
        
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Sub New(ByVal plantID As Integer)
            MyBase.New
            Me.plantID = plantID
        End Sub
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="getWRRSupplyResponse", WrapperNamespace:="urn:oio:dk.geus.jupiter.jupiterReadV120", IsWrapped:=true)>  _
    Partial Public Class getWRRSupplyResponse
        
        ''' <summary>
        ''' Holds wrrSupply entries, one for each return element of getWRRSupplyResponse.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="urn:oio:dk.geus.jupiter.jupiterReadV120", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute("return", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, IsNullable:=true)>  _
        Public [return] As wrrSupply()
        
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Sub New(ByVal [return] As wrrSupply())
            MyBase.New
            Me.[return] = [return]
        End Sub
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="getBiostra", WrapperNamespace:="urn:oio:dk.geus.jupiter.jupiterReadV120", IsWrapped:=true)>  _
    Partial Public Class getBiostraRequest
        
        ''' <summary>
        ''' Nullable boreholeNo under getBiostra; Nothing is sent as a nil element.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="urn:oio:dk.geus.jupiter.jupiterReadV120", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, IsNullable:=true)>  _
        Public boreholeNo As String
        
        Public Sub New()
            MyBase.New
        End Sub
        
        ''' <summary>
        ''' Sets the one input of getBiostra.
        ''' </summary>
        Public Sub New(ByVal boreholeNo As String)
            MyBase.New
            Me.boreholeNo = boreholeNo
        End Sub
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="getBiostraResponse", WrapperNamespace:="urn:oio:dk.geus.jupiter.jupiterReadV120", IsWrapped:=true)>  _
    Partial Public Class getBiostraResponse
        
        ''' <summary>
        ''' Holds bioStra entries; whatever the VB type is called, each entry's element on the wire
        ''' is named return.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="urn:oio:dk.geus.jupiter.jupiterReadV120", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute("return", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, IsNullable:=true)>  _
        Public [return] As bioStra()
        
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Sub New(ByVal [return] As bioStra())
            MyBase.New
            Me.[return] = [return]
        End Sub
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="getRckSymCo", WrapperNamespace:="urn:oio:dk.geus.jupiter.jupiterReadV120", IsWrapped:=true)>  _
    Partial Public Class getRckSymCoRequest
        
        ''' <summary>
        ''' getRckSymCo carries no inputs, so its body is an empty wrapper.
        ''' </summary>
        Public Sub New()
            MyBase.New
        End Sub
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="getRckSymCoResponse", WrapperNamespace:="urn:oio:dk.geus.jupiter.jupiterReadV120", IsWrapped:=true)>  _
    Partial Public Class getRckSymCoResponse
        
        ''' <summary>
        ''' Holds rckSymCo entries from getRckSymCoResponse, in reply order.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="urn:oio:dk.geus.jupiter.jupiterReadV120", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute("return", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, IsNullable:=true)>  _
        Public [return] As rckSymCo()
        
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Sub New(ByVal [return] As rckSymCo())
            MyBase.New
            Me.[return] = [return]
        End Sub
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="getWatlevel", WrapperNamespace:="urn:oio:dk.geus.jupiter.jupiterReadV120", IsWrapped:=true)>  _
    Partial Public Class getWatlevelRequest
        
        ''' <summary>
        ''' Nullable boreholeNo under getWatlevel; getWatlevelIntakeRequest sends this same member
        ''' plus an intake number.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="urn:oio:dk.geus.jupiter.jupiterReadV120", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, IsNullable:=true)>  _
        Public boreholeNo As String
        
        Public Sub New()
            MyBase.New
        End Sub
        
        ''' <summary>
        ''' Sets the borehole string for getWatlevel.
        ''' </summary>
        Public Sub New(ByVal boreholeNo As String)
            MyBase.New
            Me.boreholeNo = boreholeNo
        End Sub
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="getWatlevelResponse", WrapperNamespace:="urn:oio:dk.geus.jupiter.jupiterReadV120", IsWrapped:=true)>  _
    Partial Public Class getWatlevelResponse
        
        ''' <summary>
        ''' Holds watlevel entries. getWatlevelIntakeResponse declares a watlevel() field too, so
        ''' both replies yield arrays of one type.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="urn:oio:dk.geus.jupiter.jupiterReadV120", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute("return", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, IsNullable:=true)>  _
        Public [return] As watlevel()
        
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Sub New(ByVal [return] As watlevel())
            MyBase.New
            Me.[return] = [return]
        End Sub
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="getJupTabDe", WrapperNamespace:="urn:oio:dk.geus.jupiter.jupiterReadV120", IsWrapped:=true)>  _
    Partial Public Class getJupTabDeRequest
        
        ''' <summary>
        ''' No members, so getJupTabDe is sent empty.
        ''' </summary>
        Public Sub New()
            MyBase.New
        End Sub
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="getJupTabDeResponse", WrapperNamespace:="urn:oio:dk.geus.jupiter.jupiterReadV120", IsWrapped:=true)>  _
    Partial Public Class getJupTabDeResponse
        
        ''' <summary>
        ''' Holds jupTabDe entries from getJupTabDeResponse.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="urn:oio:dk.geus.jupiter.jupiterReadV120", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute("return", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, IsNullable:=true)>  _
        Public [return] As jupTabDe()
        
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Sub New(ByVal [return] As jupTabDe())
            MyBase.New
            Me.[return] = [return]
        End Sub
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="getChrostra", WrapperNamespace:="urn:oio:dk.geus.jupiter.jupiterReadV120", IsWrapped:=true)>  _
    Partial Public Class getChrostraRequest
        
        ''' <summary>
        ''' Nullable boreholeNo under getChrostra.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="urn:oio:dk.geus.jupiter.jupiterReadV120", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, IsNullable:=true)>  _
        Public boreholeNo As String
        
        Public Sub New()
            MyBase.New
        End Sub
        
        ''' <summary>
        ''' New getChrostraRequest(text) stores the string reference as given.
        ''' </summary>
        Public Sub New(ByVal boreholeNo As String)
            MyBase.New
            Me.boreholeNo = boreholeNo
        End Sub
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="getChrostraResponse", WrapperNamespace:="urn:oio:dk.geus.jupiter.jupiterReadV120", IsWrapped:=true)>  _
    Partial Public Class getChrostraResponse
        
        ''' <summary>
        ''' Holds chroStra entries from the return elements of getChrostraResponse.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="urn:oio:dk.geus.jupiter.jupiterReadV120", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute("return", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, IsNullable:=true)>  _
        Public [return] As chroStra()
        
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Sub New(ByVal [return] As chroStra())
            MyBase.New
            Me.[return] = [return]
        End Sub
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="getRenaBorh", WrapperNamespace:="urn:oio:dk.geus.jupiter.jupiterReadV120", IsWrapped:=true)>  _
    Partial Public Class getRenaBorhRequest
        
        ''' <summary>
        ''' Nullable boreholeNo under getRenaBorh.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="urn:oio:dk.geus.jupiter.jupiterReadV120", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, IsNullable:=true)>  _
        Public boreholeNo As String
        
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Sub New(ByVal boreholeNo As String)
            MyBase.New
            Me.boreholeNo = boreholeNo
        End Sub
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="getRenaBorhResponse", WrapperNamespace:="urn:oio:dk.geus.jupiter.jupiterReadV120", IsWrapped:=true)>  _
    Partial Public Class getRenaBorhResponse
        
        ''' <summary>
        ''' Holds renaBorh entries from getRenaBorhResponse.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="urn:oio:dk.geus.jupiter.jupiterReadV120", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute("return", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, IsNullable:=true)>  _
        Public [return] As renaBorh()
        
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Sub New(ByVal [return] As renaBorh())
            MyBase.New
            Me.[return] = [return]
        End Sub
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="getBorhRema", WrapperNamespace:="urn:oio:dk.geus.jupiter.jupiterReadV120", IsWrapped:=true)>  _
    Partial Public Class getBorhRemaRequest
        
        ''' <summary>
        ''' Nullable boreholeNo under getBorhRema; only the wrapper name separates it from
        ''' getRenaBorhRequest.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="urn:oio:dk.geus.jupiter.jupiterReadV120", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, IsNullable:=true)>  _
        Public boreholeNo As String
        
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Sub New(ByVal boreholeNo As String)
            MyBase.New
            Me.boreholeNo = boreholeNo
        End Sub
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="getBorhRemaResponse", WrapperNamespace:="urn:oio:dk.geus.jupiter.jupiterReadV120", IsWrapped:=true)>  _
    Partial Public Class getBorhRemaResponse
        
        ''' <summary>
        ''' Holds borhRema entries from getBorhRemaResponse.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="urn:oio:dk.geus.jupiter.jupiterReadV120", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute("return", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, IsNullable:=true)>  _
        Public [return] As borhRema()
        
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Sub New(ByVal [return] As borhRema())
            MyBase.New
            Me.[return] = [return]
        End Sub
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="getSECSample", WrapperNamespace:="urn:oio:dk.geus.jupiter.jupiterReadV120", IsWrapped:=true)>  _
    Partial Public Class getSECSampleRequest
        
        ''' <summary>
        ''' Nullable boreholeNo under getSECSample.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="urn:oio:dk.geus.jupiter.jupiterReadV120", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, IsNullable:=true)>  _
        Public boreholeNo As String
        
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Sub New(ByVal boreholeNo As String)
            MyBase.New
            Me.boreholeNo = boreholeNo
        End Sub
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="getSECSampleResponse", WrapperNamespace:="urn:oio:dk.geus.jupiter.jupiterReadV120", IsWrapped:=true)>  _
    Partial Public Class getSECSampleResponse
        
        ''' <summary>
        ''' Holds secSample entries from getSECSampleResponse; a nil return element yields a Nothing
        ''' entry.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="urn:oio:dk.geus.jupiter.jupiterReadV120", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute("return", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, IsNullable:=true)>  _
        Public [return] As secSample()
        
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Sub New(ByVal [return] As secSample())
            MyBase.New
            Me.[return] = [return]
        End Sub
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="getDischarg", WrapperNamespace:="urn:oio:dk.geus.jupiter.jupiterReadV120", IsWrapped:=true)>  _
    Partial Public Class getDischargRequest
        
        ''' <summary>
        ''' Nullable boreholeNo under getDischarg.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="urn:oio:dk.geus.jupiter.jupiterReadV120", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, IsNullable:=true)>  _
        Public boreholeNo As String
        
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Sub New(ByVal boreholeNo As String)
            MyBase.New
            Me.boreholeNo = boreholeNo
        End Sub
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="getDischargResponse", WrapperNamespace:="urn:oio:dk.geus.jupiter.jupiterReadV120", IsWrapped:=true)>  _
    Partial Public Class getDischargResponse
        
        ''' <summary>
        ''' Holds discharg entries from getDischargResponse.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="urn:oio:dk.geus.jupiter.jupiterReadV120", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute("return", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, IsNullable:=true)>  _
        Public [return] As discharg()
        
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Sub New(ByVal [return] As discharg())
            MyBase.New
            Me.[return] = [return]
        End Sub
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="getJupTable", WrapperNamespace:="urn:oio:dk.geus.jupiter.jupiterReadV120", IsWrapped:=true)>  _
    Partial Public Class getJupTableRequest
        
        ''' <summary>
        ''' No members, so getJupTable is sent as an empty element.
        ''' </summary>
        Public Sub New()
            MyBase.New
        End Sub
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="getJupTableResponse", WrapperNamespace:="urn:oio:dk.geus.jupiter.jupiterReadV120", IsWrapped:=true)>  _
    Partial Public Class getJupTableResponse
        
        ''' <summary>
        ''' Holds jupTable entries from getJupTableResponse.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="urn:oio:dk.geus.jupiter.jupiterReadV120", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute("return", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, IsNullable:=true)>  _
        Public [return] As jupTable()
        
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Sub New(ByVal [return] As jupTable())
            MyBase.New
            Me.[return] = [return]
        End Sub
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="getRecovery", WrapperNamespace:="urn:oio:dk.geus.jupiter.jupiterReadV120", IsWrapped:=true)>  _
    Partial Public Class getRecoveryRequest
        
        ''' <summary>
        ''' First of two body members: Order 0 puts boreholeNo ahead of pumpingNo inside
        ''' getRecovery.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="urn:oio:dk.geus.jupiter.jupiterReadV120", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, IsNullable:=true)>  _
        Public boreholeNo As String
        
        ''' <summary>
        ''' Order 1 places pumpingNo second. It is an Integer with no IsNullable, so it is always
        ''' sent, as 0 if unset, while boreholeNo beside it can be nil.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="urn:oio:dk.geus.jupiter.jupiterReadV120", Order:=1),  _
         System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public pumpingNo As Integer
        
        ''' <summary>
        ''' Leaves boreholeNo Nothing and pumpingNo 0, which gives &lt;boreholeNo
        ''' xsi:nil="true"/&gt;&lt;pumpingNo&gt;0&lt;/pumpingNo&gt;.
        ''' </summary>
        Public Sub New()
            MyBase.New
        End Sub
        
        ''' <summary>
        ''' New getRecoveryRequest("B1", 2) gives
        ''' &lt;getRecovery&gt;&lt;boreholeNo&gt;B1&lt;/boreholeNo&gt;&lt;pumpingNo&gt;2&lt;/pumpingNo&gt;&lt;/getRecovery&gt;,
        ''' with the wrapper in the contract namespace and the children unqualified.
        ''' </summary>
        Public Sub New(ByVal boreholeNo As String, ByVal pumpingNo As Integer)
            MyBase.New
            Me.boreholeNo = boreholeNo
            ' The order of these assignments does not matter; the element order on the wire comes
            ' from the Order values alone.
            Me.pumpingNo = pumpingNo
        End Sub
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="getRecoveryResponse", WrapperNamespace:="urn:oio:dk.geus.jupiter.jupiterReadV120", IsWrapped:=true)>  _
    Partial Public Class getRecoveryResponse
        
        ''' <summary>
        ''' Holds recovery entries from getRecoveryResponse.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="urn:oio:dk.geus.jupiter.jupiterReadV120", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute("return", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, IsNullable:=true)>  _
        Public [return] As recovery()
        
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Sub New(ByVal [return] As recovery())
            MyBase.New
            Me.[return] = [return]
        End Sub
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="select", WrapperNamespace:="urn:oio:dk.geus.jupiter.jupiterReadV120", IsWrapped:=true)>  _
    Partial Public Class selectRequest
        
        ''' <summary>
        ''' sql is a nullable string sent as the text of one element inside select. XmlSerializer
        ''' escapes characters such as &lt; and &amp; so the text stays valid XML, and nothing in
        ''' this class alters or checks it.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="urn:oio:dk.geus.jupiter.jupiterReadV120", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, IsNullable:=true)>  _
        Public sql As String
        
        Public Sub New()
            MyBase.New
        End Sub
        
        ''' <summary>
        ''' New selectRequest(text) stores the string reference unchanged.
        ''' </summary>
        Public Sub New(ByVal sql As String)
            MyBase.New
            Me.sql = sql
        End Sub
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="selectResponse", WrapperNamespace:="urn:oio:dk.geus.jupiter.jupiterReadV120", IsWrapped:=true)>  _
    Partial Public Class selectResponse1
        
        ''' <summary>
        ''' Holds one selectResult, not an array, read from selectResponse; the class name ends in 1
        ''' while WrapperName keeps the element selectResponse. Without IsNullable, a missing return
        ''' element leaves Nothing.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="urn:oio:dk.geus.jupiter.jupiterReadV120", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public [return] As selectResult
        
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Sub New(ByVal [return] As selectResult)
            MyBase.New
            Me.[return] = [return]
        End Sub
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="getDeposEnv", WrapperNamespace:="urn:oio:dk.geus.jupiter.jupiterReadV120", IsWrapped:=true)>  _
    Partial Public Class getDeposEnvRequest
        
        ''' <summary>
        ''' Nullable boreholeNo under getDeposEnv.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="urn:oio:dk.geus.jupiter.jupiterReadV120", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, IsNullable:=true)>  _
        Public boreholeNo As String
        
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Sub New(ByVal boreholeNo As String)
            MyBase.New
            Me.boreholeNo = boreholeNo
        End Sub
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="getDeposEnvResponse", WrapperNamespace:="urn:oio:dk.geus.jupiter.jupiterReadV120", IsWrapped:=true)>  _
    Partial Public Class getDeposEnvResponse
        
        ''' <summary>
        ''' Holds deposEnv entries from getDeposEnvResponse.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="urn:oio:dk.geus.jupiter.jupiterReadV120", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute("return", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, IsNullable:=true)>  _
        Public [return] As deposEnv()
        
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Sub New(ByVal [return] As deposEnv())
            MyBase.New
            Me.[return] = [return]
        End Sub
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="getScreen", WrapperNamespace:="urn:oio:dk.geus.jupiter.jupiterReadV120", IsWrapped:=true)>  _
    Partial Public Class getScreenRequest
        
        ''' <summary>
        ''' Nullable boreholeNo under getScreen; Nothing travels as nil.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="urn:oio:dk.geus.jupiter.jupiterReadV120", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, IsNullable:=true)>  _
        Public boreholeNo As String
        
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Sub New(ByVal boreholeNo As String)
            MyBase.New
            Me.boreholeNo = boreholeNo
        End Sub
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="getScreenResponse", WrapperNamespace:="urn:oio:dk.geus.jupiter.jupiterReadV120", IsWrapped:=true)>  _
    Partial Public Class getScreenResponse
        
        ''' <summary>
        ''' Holds screen entries from getScreenResponse, one for each return element.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="urn:oio:dk.geus.jupiter.jupiterReadV120", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute("return", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, IsNullable:=true)>  _
        Public [return] As screen()
        
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Sub New(ByVal [return] As screen())
            MyBase.New
            Me.[return] = [return]
        End Sub
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="getIntake", WrapperNamespace:="urn:oio:dk.geus.jupiter.jupiterReadV120", IsWrapped:=true)>  _
    Partial Public Class getIntakeRequest
        
        ''' <summary>
        ''' Nullable boreholeNo under getIntake; unlike the intake-keyed requests later on, there is
        ''' no intake number here.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="urn:oio:dk.geus.jupiter.jupiterReadV120", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, IsNullable:=true)>  _
        Public boreholeNo As String
        
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Sub New(ByVal boreholeNo As String)
            MyBase.New
            Me.boreholeNo = boreholeNo
        End Sub
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="getIntakeResponse", WrapperNamespace:="urn:oio:dk.geus.jupiter.jupiterReadV120", IsWrapped:=true)>  _
    Partial Public Class getIntakeResponse
        
        ''' <summary>
        ''' Holds intake entries from getIntakeResponse.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="urn:oio:dk.geus.jupiter.jupiterReadV120", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute("return", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, IsNullable:=true)>  _
        Public [return] As intake()
        
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Sub New(ByVal [return] As intake())
            MyBase.New
            Me.[return] = [return]
        End Sub
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="getBorhDiam", WrapperNamespace:="urn:oio:dk.geus.jupiter.jupiterReadV120", IsWrapped:=true)>  _
    Partial Public Class getBorhDiamRequest
        
        ''' <summary>
        ''' Nullable boreholeNo under getBorhDiam.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="urn:oio:dk.geus.jupiter.jupiterReadV120", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, IsNullable:=true)>  _
        Public boreholeNo As String
        
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Sub New(ByVal boreholeNo As String)
            MyBase.New
            Me.boreholeNo = boreholeNo
        End Sub
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="getBorhDiamResponse", WrapperNamespace:="urn:oio:dk.geus.jupiter.jupiterReadV120", IsWrapped:=true)>  _
    Partial Public Class getBorhDiamResponse
        
        ''' <summary>
        ''' Holds borhDiam entries from getBorhDiamResponse.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="urn:oio:dk.geus.jupiter.jupiterReadV120", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute("return", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, IsNullable:=true)>  _
        Public [return] As borhDiam()
        
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Sub New(ByVal [return] As borhDiam())
            MyBase.New
            Me.[return] = [return]
        End Sub
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="getCasing", WrapperNamespace:="urn:oio:dk.geus.jupiter.jupiterReadV120", IsWrapped:=true)>  _
    Partial Public Class getCasingRequest
        
        ''' <summary>
        ''' Nullable boreholeNo under getCasing.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="urn:oio:dk.geus.jupiter.jupiterReadV120", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, IsNullable:=true)>  _
        Public boreholeNo As String
        
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Sub New(ByVal boreholeNo As String)
            MyBase.New
            Me.boreholeNo = boreholeNo
        End Sub
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="getCasingResponse", WrapperNamespace:="urn:oio:dk.geus.jupiter.jupiterReadV120", IsWrapped:=true)>  _
    Partial Public Class getCasingResponse
        
        ''' <summary>
        ''' Holds casing entries from getCasingResponse.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="urn:oio:dk.geus.jupiter.jupiterReadV120", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute("return", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, IsNullable:=true)>  _
        Public [return] As casing()
        
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Sub New(ByVal [return] As casing())
            MyBase.New
            Me.[return] = [return]
        End Sub
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="getDrilMeth", WrapperNamespace:="urn:oio:dk.geus.jupiter.jupiterReadV120", IsWrapped:=true)>  _
    Partial Public Class getDrilMethRequest
        
        ''' <summary>
        ''' Nullable boreholeNo under getDrilMeth.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="urn:oio:dk.geus.jupiter.jupiterReadV120", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, IsNullable:=true)>  _
        Public boreholeNo As String
        
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Sub New(ByVal boreholeNo As String)
            MyBase.New
            Me.boreholeNo = boreholeNo
        End Sub
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="getDrilMethResponse", WrapperNamespace:="urn:oio:dk.geus.jupiter.jupiterReadV120", IsWrapped:=true)>  _
    Partial Public Class getDrilMethResponse
        
        ''' <summary>
        ''' Holds drilMeth entries from getDrilMethResponse.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="urn:oio:dk.geus.jupiter.jupiterReadV120", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute("return", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, IsNullable:=true)>  _
        Public [return] As drilMeth()
        
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Sub New(ByVal [return] As drilMeth())
            MyBase.New
            Me.[return] = [return]
        End Sub
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="getGravPack", WrapperNamespace:="urn:oio:dk.geus.jupiter.jupiterReadV120", IsWrapped:=true)>  _
    Partial Public Class getGravPackRequest
        
        ''' <summary>
        ''' Nullable boreholeNo under getGravPack.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="urn:oio:dk.geus.jupiter.jupiterReadV120", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, IsNullable:=true)>  _
        Public boreholeNo As String
        
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Sub New(ByVal boreholeNo As String)
            MyBase.New
            Me.boreholeNo = boreholeNo
        End Sub
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="getGravPackResponse", WrapperNamespace:="urn:oio:dk.geus.jupiter.jupiterReadV120", IsWrapped:=true)>  _
    Partial Public Class getGravPackResponse
        
        ''' <summary>
        ''' Holds gravPack entries from getGravPackResponse.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="urn:oio:dk.geus.jupiter.jupiterReadV120", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute("return", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, IsNullable:=true)>  _
        Public [return] As gravPack()
        
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Sub New(ByVal [return] As gravPack())
            MyBase.New
            Me.[return] = [return]
        End Sub
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="getGrout", WrapperNamespace:="urn:oio:dk.geus.jupiter.jupiterReadV120", IsWrapped:=true)>  _
    Partial Public Class getGroutRequest
        
        ''' <summary>
        ''' Nullable boreholeNo under getGrout; getAbandGroutRequest has the same member under
        ''' another wrapper.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="urn:oio:dk.geus.jupiter.jupiterReadV120", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, IsNullable:=true)>  _
        Public boreholeNo As String
        
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Sub New(ByVal boreholeNo As String)
            MyBase.New
            Me.boreholeNo = boreholeNo
        End Sub
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="getGroutResponse", WrapperNamespace:="urn:oio:dk.geus.jupiter.jupiterReadV120", IsWrapped:=true)>  _
    Partial Public Class getGroutResponse
        
        ''' <summary>
        ''' Holds grout entries from getGroutResponse.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="urn:oio:dk.geus.jupiter.jupiterReadV120", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute("return", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, IsNullable:=true)>  _
        Public [return] As grout()
        
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Sub New(ByVal [return] As grout())
            MyBase.New
            Me.[return] = [return]
        End Sub
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="getCode", WrapperNamespace:="urn:oio:dk.geus.jupiter.jupiterReadV120", IsWrapped:=true)>  _
    Partial Public Class getCodeRequest
        
        ''' <summary>
        ''' codeTypeNo under getCode. It is an Integer, so an unset request sends 0.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="urn:oio:dk.geus.jupiter.jupiterReadV120", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public codeTypeNo As Integer
        
        Public Sub New()
            MyBase.New
        End Sub
        
        ''' <summary>
        ''' New getCodeRequest(4) sends codeTypeNo 4.
        ''' </summary>
        Public Sub New(ByVal codeTypeNo As Integer)
            MyBase.New
            Me.codeTypeNo = codeTypeNo
        End Sub
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="getCodeResponse", WrapperNamespace:="urn:oio:dk.geus.jupiter.jupiterReadV120", IsWrapped:=true)>  _
    Partial Public Class getCodeResponse
        
        ''' <summary>
        ''' Holds code entries from getCodeResponse.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="urn:oio:dk.geus.jupiter.jupiterReadV120", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute("return", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, IsNullable:=true)>  _
        Public [return] As code()
        
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Sub New(ByVal [return] As code())
            MyBase.New
            Me.[return] = [return]
        End Sub
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="getWatlevelIntake", WrapperNamespace:="urn:oio:dk.geus.jupiter.jupiterReadV120", IsWrapped:=true)>  _
    Partial Public Class getWatlevelIntakeRequest
        
        ''' <summary>
        ''' Order 0, so boreholeNo comes first inside getWatlevelIntake.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="urn:oio:dk.geus.jupiter.jupiterReadV120", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, IsNullable:=true)>  _
        Public boreholeNo As String
        
        ''' <summary>
        ''' This member is spelled IntakeNo with a capital I, and with no element name given, the
        ''' field name is the element name, so it goes out as &lt;IntakeNo&gt;.
        ''' getPumpingIntakeRequest and getWatlevMpIntakeRequest send intakeNo instead. XML element
        ''' names are case-sensitive, so renaming any of these fields changes the message.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="urn:oio:dk.geus.jupiter.jupiterReadV120", Order:=1),  _
         System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public IntakeNo As Integer
        
        ''' <summary>
        ''' Leaves boreholeNo Nothing and IntakeNo 0.
        ''' </summary>
        Public Sub New()
            MyBase.New
        End Sub
        
        ''' <summary>
        ''' New getWatlevelIntakeRequest("B1", 1) writes boreholeNo B1 and then IntakeNo 1.
        ''' </summary>
        Public Sub New(ByVal boreholeNo As String, ByVal IntakeNo As Integer)
            MyBase.New
            Me.boreholeNo = boreholeNo
            ' Me.IntakeNo is the field; the parameter of the same name would otherwise hide it.
            Me.IntakeNo = IntakeNo
        End Sub
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="getWatlevelIntakeResponse", WrapperNamespace:="urn:oio:dk.geus.jupiter.jupiterReadV120", IsWrapped:=true)>  _
    Partial Public Class getWatlevelIntakeResponse
        
        ''' <summary>
        ''' Holds watlevel entries, the same element type that getWatlevelResponse uses.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="urn:oio:dk.geus.jupiter.jupiterReadV120", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute("return", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, IsNullable:=true)>  _
        Public [return] As watlevel()
        
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Sub New(ByVal [return] As watlevel())
            MyBase.New
            Me.[return] = [return]
        End Sub
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="getPumpingIntake", WrapperNamespace:="urn:oio:dk.geus.jupiter.jupiterReadV120", IsWrapped:=true)>  _
    Partial Public Class getPumpingIntakeRequest
        
        ''' <summary>
        ''' boreholeNo comes first (Order 0) inside getPumpingIntake.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="urn:oio:dk.geus.jupiter.jupiterReadV120", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, IsNullable:=true)>  _
        Public boreholeNo As String
        
        ''' <summary>
        ''' intakeNo comes second (Order 1), with a lower-case i, unlike the IntakeNo of
        ''' getWatlevelIntakeRequest.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="urn:oio:dk.geus.jupiter.jupiterReadV120", Order:=1),  _
         System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public intakeNo As Integer
        
        Public Sub New()
            MyBase.New
        End Sub
        
        ''' <summary>
        ''' New getPumpingIntakeRequest("B1", 2) writes boreholeNo B1 and then intakeNo 2.
        ''' </summary>
        Public Sub New(ByVal boreholeNo As String, ByVal intakeNo As Integer)
            MyBase.New
            Me.boreholeNo = boreholeNo
            Me.intakeNo = intakeNo
        End Sub
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="getPumpingIntakeResponse", WrapperNamespace:="urn:oio:dk.geus.jupiter.jupiterReadV120", IsWrapped:=true)>  _
    Partial Public Class getPumpingIntakeResponse
        
        ''' <summary>
        ''' Holds pumping entries; getPumpingResponse declares the same pumping() field.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="urn:oio:dk.geus.jupiter.jupiterReadV120", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute("return", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, IsNullable:=true)>  _
        Public [return] As pumping()
        
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Sub New(ByVal [return] As pumping())
            MyBase.New
            Me.[return] = [return]
        End Sub
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="getMunicipality2007", WrapperNamespace:="urn:oio:dk.geus.jupiter.jupiterReadV120", IsWrapped:=true)>  _
    Partial Public Class getMunicipality2007Request
        
        ''' <summary>
        ''' No inputs, so getMunicipality2007 is sent as an empty element.
        ''' </summary>
        Public Sub New()
            MyBase.New
        End Sub
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="getMunicipality2007Response", WrapperNamespace:="urn:oio:dk.geus.jupiter.jupiterReadV120", IsWrapped:=true)>  _
    Partial Public Class getMunicipality2007Response
        
        ''' <summary>
        ''' Holds municipality2007 entries from getMunicipality2007Response.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="urn:oio:dk.geus.jupiter.jupiterReadV120", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute("return", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, IsNullable:=true)>  _
        Public [return] As municipality2007()
        
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Sub New(ByVal [return] As municipality2007())
            MyBase.New
            Me.[return] = [return]
        End Sub
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="getIntakeCatchment", WrapperNamespace:="urn:oio:dk.geus.jupiter.jupiterReadV120", IsWrapped:=true)>  _
    Partial Public Class getIntakeCatchmentRequest
        
        ''' <summary>
        ''' intakePlantID is the only input of getIntakeCatchment and is sent as 0 when unset.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="urn:oio:dk.geus.jupiter.jupiterReadV120", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public intakePlantID As Integer
        
        Public Sub New()
            MyBase.New
        End Sub
        
        ''' <summary>
        ''' New getIntakeCatchmentRequest(8) sends intakePlantID 8.
        ''' </summary>
        Public Sub New(ByVal intakePlantID As Integer)
            MyBase.New
            Me.intakePlantID = intakePlantID
        End Sub
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="getIntakeCatchmentResponse", WrapperNamespace:="urn:oio:dk.geus.jupiter.jupiterReadV120", IsWrapped:=true)>  _
    Partial Public Class getIntakeCatchmentResponse
        
        ''' <summary>
        ''' Holds intakeCatchment entries from getIntakeCatchmentResponse.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="urn:oio:dk.geus.jupiter.jupiterReadV120", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute("return", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, IsNullable:=true)>  _
        Public [return] As intakeCatchment()
        
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Sub New(ByVal [return] As intakeCatchment())
            MyBase.New
            Me.[return] = [return]
        End Sub
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="getWatlevMpIntake", WrapperNamespace:="urn:oio:dk.geus.jupiter.jupiterReadV120", IsWrapped:=true)>  _
    Partial Public Class getWatlevMpIntakeRequest
        
        ''' <summary>
        ''' boreholeNo comes first inside getWatlevMpIntake.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="urn:oio:dk.geus.jupiter.jupiterReadV120", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, IsNullable:=true)>  _
        Public boreholeNo As String
        
        ''' <summary>
        ''' intakeNo comes second, lower-case as in getPumpingIntakeRequest.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="urn:oio:dk.geus.jupiter.jupiterReadV120", Order:=1),  _
         System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public intakeNo As Integer
        
        Public Sub New()
            MyBase.New
        End Sub
        
        ''' <summary>
        ''' New getWatlevMpIntakeRequest("B1", 3) writes boreholeNo B1 and then intakeNo 3.
        ''' </summary>
        Public Sub New(ByVal boreholeNo As String, ByVal intakeNo As Integer)
            MyBase.New
            Me.boreholeNo = boreholeNo
            Me.intakeNo = intakeNo
        End Sub
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="getWatlevMpIntakeResponse", WrapperNamespace:="urn:oio:dk.geus.jupiter.jupiterReadV120", IsWrapped:=true)>  _
    Partial Public Class getWatlevMpIntakeResponse
        
        ''' <summary>
        ''' Holds watlevMp entries, the element type getWatlevMpResponse also returns.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="urn:oio:dk.geus.jupiter.jupiterReadV120", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute("return", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, IsNullable:=true)>  _
        Public [return] As watlevMp()
        
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Sub New(ByVal [return] As watlevMp())
            MyBase.New
            Me.[return] = [return]
        End Sub
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="getMeasuringStation", WrapperNamespace:="urn:oio:dk.geus.jupiter.jupiterReadV120", IsWrapped:=true)>  _
    Partial Public Class getMeasuringStationRequest
        
        ''' <summary>
        ''' plantID under getMeasuringStation.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="urn:oio:dk.geus.jupiter.jupiterReadV120", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public plantID As Integer
        
        Public Sub New()
            MyBase.New
        End Sub
        
        ''' <summary>
        ''' New getMeasuringStationRequest(5) sends plantID 5.
        ''' </summary>
        Public Sub New(ByVal plantID As Integer)
            MyBase.New
            Me.plantID = plantID
        End Sub
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="getMeasuringStationResponse", WrapperNamespace:="urn:oio:dk.geus.jupiter.jupiterReadV120", IsWrapped:=true)>  _
    Partial Public Class getMeasuringStationResponse
        
        ''' <summary>
        ''' Holds measuringStation entries from getMeasuringStationResponse.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="urn:oio:dk.geus.jupiter.jupiterReadV120", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute("return", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, IsNullable:=true)>  _
        Public [return] As measuringStation()
        
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Sub New(ByVal [return] As measuringStation())
            MyBase.New
            Me.[return] = [return]
        End Sub
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="getFieldWatCond", WrapperNamespace:="urn:oio:dk.geus.jupiter.jupiterReadV120", IsWrapped:=true)>  _
    Partial Public Class getFieldWatCondRequest
        
        ''' <summary>
        ''' Nullable boreholeNo under getFieldWatCond.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="urn:oio:dk.geus.jupiter.jupiterReadV120", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, IsNullable:=true)>  _
        Public boreholeNo As String
        
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Sub New(ByVal boreholeNo As String)
            MyBase.New
            Me.boreholeNo = boreholeNo
        End Sub
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="getFieldWatCondResponse", WrapperNamespace:="urn:oio:dk.geus.jupiter.jupiterReadV120", IsWrapped:=true)>  _
    Partial Public Class getFieldWatCondResponse
        
        ''' <summary>
        ''' Holds fieldWatCond entries from getFieldWatCondResponse.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="urn:oio:dk.geus.jupiter.jupiterReadV120", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute("return", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, IsNullable:=true)>  _
        Public [return] As fieldWatCond()
        
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Sub New(ByVal [return] As fieldWatCond())
            MyBase.New
            Me.[return] = [return]
        End Sub
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="getFieldWatSoilType", WrapperNamespace:="urn:oio:dk.geus.jupiter.jupiterReadV120", IsWrapped:=true)>  _
    Partial Public Class getFieldWatSoilTypeRequest
        
        ''' <summary>
        ''' Nullable boreholeNo under getFieldWatSoilType.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="urn:oio:dk.geus.jupiter.jupiterReadV120", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, IsNullable:=true)>  _
        Public boreholeNo As String
        
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Sub New(ByVal boreholeNo As String)
            MyBase.New
            Me.boreholeNo = boreholeNo
        End Sub
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="getFieldWatSoilTypeResponse", WrapperNamespace:="urn:oio:dk.geus.jupiter.jupiterReadV120", IsWrapped:=true)>  _
    Partial Public Class getFieldWatSoilTypeResponse
        
        ''' <summary>
        ''' Holds fieldWatSoilType entries from getFieldWatSoilTypeResponse.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="urn:oio:dk.geus.jupiter.jupiterReadV120", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute("return", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, IsNullable:=true)>  _
        Public [return] As fieldWatSoilType()
        
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Sub New(ByVal [return] As fieldWatSoilType())
            MyBase.New
            Me.[return] = [return]
        End Sub
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="getWatLevRound", WrapperNamespace:="urn:oio:dk.geus.jupiter.jupiterReadV120", IsWrapped:=true)>  _
    Partial Public Class getWatLevRoundRequest
        
        ''' <summary>
        ''' watLevelRoundNo under getWatLevRound. The element name comes from the field as written,
        ''' watLevelRoundNo, not from the operation's WatLevRound spelling.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="urn:oio:dk.geus.jupiter.jupiterReadV120", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public watLevelRoundNo As Integer
        
        Public Sub New()
            MyBase.New
        End Sub
        
        ''' <summary>
        ''' New getWatLevRoundRequest(1) sends watLevelRoundNo 1.
        ''' </summary>
        Public Sub New(ByVal watLevelRoundNo As Integer)
            MyBase.New
            Me.watLevelRoundNo = watLevelRoundNo
        End Sub
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="getWatLevRoundResponse", WrapperNamespace:="urn:oio:dk.geus.jupiter.jupiterReadV120", IsWrapped:=true)>  _
    Partial Public Class getWatLevRoundResponse1
        
        ''' <summary>
        ''' Holds a single watLevRound. The class is getWatLevRoundResponse1, but the wrapper it
        ''' matches is getWatLevRoundResponse. There is no IsNullable, so Nothing is omitted on
        ''' write and a missing element reads as Nothing.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="urn:oio:dk.geus.jupiter.jupiterReadV120", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public [return] As watLevRound
        
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Sub New(ByVal [return] As watLevRound)
            MyBase.New
            Me.[return] = [return]
        End Sub
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="getWRRCatchment", WrapperNamespace:="urn:oio:dk.geus.jupiter.jupiterReadV120", IsWrapped:=true)>  _
    Partial Public Class getWRRCatchmentRequest
        
        ''' <summary>
        ''' plantID under getWRRCatchment; it is sent as 0 when unset.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="urn:oio:dk.geus.jupiter.jupiterReadV120", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public plantID As Integer
        
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Sub New(ByVal plantID As Integer)
            MyBase.New
            Me.plantID = plantID
        End Sub
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="getWRRCatchmentResponse", WrapperNamespace:="urn:oio:dk.geus.jupiter.jupiterReadV120", IsWrapped:=true)>  _
    Partial Public Class getWRRCatchmentResponse
        
        ''' <summary>
        ''' Holds wrrCatchment entries from getWRRCatchmentResponse.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="urn:oio:dk.geus.jupiter.jupiterReadV120", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute("return", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, IsNullable:=true)>  _
        Public [return] As wrrCatchment()
        
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Sub New(ByVal [return] As wrrCatchment())
            MyBase.New
            Me.[return] = [return]
        End Sub
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="getWRRFeeBill", WrapperNamespace:="urn:oio:dk.geus.jupiter.jupiterReadV120", IsWrapped:=true)>  _
    Partial Public Class getWRRFeeBillRequest
        
        ''' <summary>
        ''' plantID under getWRRFeeBill.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="urn:oio:dk.geus.jupiter.jupiterReadV120", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public plantID As Integer
        
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Sub New(ByVal plantID As Integer)
            MyBase.New
            Me.plantID = plantID
        End Sub
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="getWRRFeeBillResponse", WrapperNamespace:="urn:oio:dk.geus.jupiter.jupiterReadV120", IsWrapped:=true)>  _
    Partial Public Class getWRRFeeBillResponse
        
        ''' <summary>
        ''' Holds wrrFeeBill entries from getWRRFeeBillResponse.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="urn:oio:dk.geus.jupiter.jupiterReadV120", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute("return", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, IsNullable:=true)>  _
        Public [return] As wrrFeeBill()
        
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Sub New(ByVal [return] As wrrFeeBill())
            MyBase.New
            Me.[return] = [return]
        End Sub
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="getWRRWatCourDrain", WrapperNamespace:="urn:oio:dk.geus.jupiter.jupiterReadV120", IsWrapped:=true)>  _
    Partial Public Class getWRRWatCourDrainRequest
        
        ''' <summary>
        ''' drainageAreaID is the only input of getWRRWatCourDrain and the only member with that
        ''' name in the contract.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="urn:oio:dk.geus.jupiter.jupiterReadV120", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public drainageAreaID As Integer
        
        Public Sub New()
            MyBase.New
        End Sub
        
        ''' <summary>
        ''' New getWRRWatCourDrainRequest(10) sends drainageAreaID 10.
        ''' </summary>
        Public Sub New(ByVal drainageAreaID As Integer)
            MyBase.New
            Me.drainageAreaID = drainageAreaID
        End Sub
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="getWRRWatCourDrainResponse", WrapperNamespace:="urn:oio:dk.geus.jupiter.jupiterReadV120", IsWrapped:=true)>  _
    Partial Public Class getWRRWatCourDrainResponse
        
        ''' <summary>
        ''' Holds wrrWatCourDrain entries from getWRRWatCourDrainResponse.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="urn:oio:dk.geus.jupiter.jupiterReadV120", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute("return", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, IsNullable:=true)>  _
        Public [return] As wrrWatCourDrain()
        
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Sub New(ByVal [return] As wrrWatCourDrain())
            MyBase.New
            Me.[return] = [return]
        End Sub
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="getWRRWatCourInflu", WrapperNamespace:="urn:oio:dk.geus.jupiter.jupiterReadV120", IsWrapped:=true)>  _
    Partial Public Class getWRRWatCourInfluRequest
        
        ''' <summary>
        ''' plantID under getWRRWatCourInflu.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="urn:oio:dk.geus.jupiter.jupiterReadV120", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public plantID As Integer
        
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Sub New(ByVal plantID As Integer)
            MyBase.New
            Me.plantID = plantID
        End Sub
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="getWRRWatCourInfluResponse", WrapperNamespace:="urn:oio:dk.geus.jupiter.jupiterReadV120", IsWrapped:=true)>  _
    Partial Public Class getWRRWatCourInfluResponse
        
        ''' <summary>
        ''' Holds wrrWatCourInflu entries from getWRRWatCourInfluResponse.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="urn:oio:dk.geus.jupiter.jupiterReadV120", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute("return", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, IsNullable:=true)>  _
        Public [return] As wrrWatCourInflu()
        
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Sub New(ByVal [return] As wrrWatCourInflu())
            MyBase.New
            Me.[return] = [return]
        End Sub
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="getSingleBorehole", WrapperNamespace:="urn:oio:dk.geus.jupiter.jupiterReadV120", IsWrapped:=true)>  _
    Partial Public Class getSingleBoreholeRequest
        
        ''' <summary>
        ''' Nullable boreholeNo under getSingleBorehole; it is the same member as in the
        ''' array-returning borehole requests.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="urn:oio:dk.geus.jupiter.jupiterReadV120", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, IsNullable:=true)>  _
        Public boreholeNo As String
        
        Public Sub New()
            MyBase.New
        End Sub
        
        ''' <summary>
        ''' Sets the borehole string that getSingleBorehole sends.
        ''' </summary>
        Public Sub New(ByVal boreholeNo As String)
            MyBase.New
            Me.boreholeNo = boreholeNo
        End Sub
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="getSingleBoreholeResponse", WrapperNamespace:="urn:oio:dk.geus.jupiter.jupiterReadV120", IsWrapped:=true)>  _
    Partial Public Class getSingleBoreholeResponse1
        
        ''' <summary>
        ''' Holds one borehole rather than an array. The class name ends in 1 while the wrapper
        ''' matched is getSingleBoreholeResponse. Without IsNullable, a reply lacking the return
        ''' element leaves Nothing.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="urn:oio:dk.geus.jupiter.jupiterReadV120", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public [return] As borehole
        
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Sub New(ByVal [return] As borehole)
            MyBase.New
            Me.[return] = [return]
        End Sub
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="getSECAnalysis", WrapperNamespace:="urn:oio:dk.geus.jupiter.jupiterReadV120", IsWrapped:=true)>  _
    Partial Public Class getSECAnalysisRequest
        
        ''' <summary>
        ''' sampleID under getSECAnalysis; getGRWChemAnalysis, getGRWSampleRemark,
        ''' getDRWChemAnalysis and getDRWSampleRemark use a member of the same name under their own
        ''' wrappers.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="urn:oio:dk.geus.jupiter.jupiterReadV120", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public sampleID As Integer
        
        Public Sub New()
            MyBase.New
        End Sub
        
        ''' <summary>
        ''' New getSECAnalysisRequest(6) sends sampleID 6.
        ''' </summary>
        Public Sub New(ByVal sampleID As Integer)
            MyBase.New
            Me.sampleID = sampleID
        End Sub
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="getSECAnalysisResponse", WrapperNamespace:="urn:oio:dk.geus.jupiter.jupiterReadV120", IsWrapped:=true)>  _
    Partial Public Class getSECAnalysisResponse
        
        ''' <summary>
        ''' Holds secAnalysis entries from getSECAnalysisResponse.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="urn:oio:dk.geus.jupiter.jupiterReadV120", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute("return", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, IsNullable:=true)>  _
        Public [return] As secAnalysis()
        
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Sub New(ByVal [return] As secAnalysis())
            MyBase.New
            Me.[return] = [return]
        End Sub
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="getSECSampleMix", WrapperNamespace:="urn:oio:dk.geus.jupiter.jupiterReadV120", IsWrapped:=true)>  _
    Partial Public Class getSECSampleMixRequest
        
        ''' <summary>
        ''' sourceSampleID under getSECSampleMix; it is an Integer, so it is sent as 0 when unset.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="urn:oio:dk.geus.jupiter.jupiterReadV120", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public sourceSampleID As Integer
        
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Sub New(ByVal sourceSampleID As Integer)
            MyBase.New
            Me.sourceSampleID = sourceSampleID
        End Sub
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="getSECSampleMixResponse", WrapperNamespace:="urn:oio:dk.geus.jupiter.jupiterReadV120", IsWrapped:=true)>  _
    Partial Public Class getSECSampleMixResponse
        
        ''' <summary>
        ''' Holds secSampleMix entries from getSECSampleMixResponse.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="urn:oio:dk.geus.jupiter.jupiterReadV120", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute("return", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, IsNullable:=true)>  _
        Public [return] As secSampleMix()
        
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Sub New(ByVal [return] As secSampleMix())
            MyBase.New
            Me.[return] = [return]
        End Sub
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="getSupplAnalyseParam", WrapperNamespace:="urn:oio:dk.geus.jupiter.jupiterReadV120", IsWrapped:=true)>  _
    Partial Public Class getSupplAnalyseParamRequest
        
        ''' <summary>
        ''' Order 0: boreholeNo, which may be nil, comes first inside getSupplAnalyseParam.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="urn:oio:dk.geus.jupiter.jupiterReadV120", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, IsNullable:=true)>  _
        Public boreholeNo As String
        
        ''' <summary>
        ''' Order 1: permissionID follows and is always written, since an Integer has no nil form
        ''' here.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="urn:oio:dk.geus.jupiter.jupiterReadV120", Order:=1),  _
         System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public permissionID As Integer
        
        ''' <summary>
        ''' Leaves boreholeNo Nothing and permissionID 0.
        ''' </summary>
        Public Sub New()
            MyBase.New
        End Sub
        
        ''' <summary>
        ''' New getSupplAnalyseParamRequest("B1", 9) writes boreholeNo B1 and then permissionID 9.
        ''' </summary>
        Public Sub New(ByVal boreholeNo As String, ByVal permissionID As Integer)
            MyBase.New
            Me.boreholeNo = boreholeNo
            ' This assignment comes last, but Order 1, not this position, is what puts
            ' permissionID second on the wire.
            Me.permissionID = permissionID
        End Sub
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="getSupplAnalyseParamResponse", WrapperNamespace:="urn:oio:dk.geus.jupiter.jupiterReadV120", IsWrapped:=true)>  _
    Partial Public Class getSupplAnalyseParamResponse
        
        ''' <summary>
        ''' Holds supplAnalyseParam entries from getSupplAnalyseParamResponse.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="urn:oio:dk.geus.jupiter.jupiterReadV120", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute("return", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, IsNullable:=true)>  _
        Public [return] As supplAnalyseParam()
        
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Sub New(ByVal [return] As supplAnalyseParam())
            MyBase.New
            Me.[return] = [return]
        End Sub
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="getTreatmentPlant", WrapperNamespace:="urn:oio:dk.geus.jupiter.jupiterReadV120", IsWrapped:=true)>  _
    Partial Public Class getTreatmentPlantRequest
        
        ''' <summary>
        ''' plantID under getTreatmentPlant.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="urn:oio:dk.geus.jupiter.jupiterReadV120", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public plantID As Integer
        
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Sub New(ByVal plantID As Integer)
            MyBase.New
            Me.plantID = plantID
        End Sub
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="getTreatmentPlantResponse", WrapperNamespace:="urn:oio:dk.geus.jupiter.jupiterReadV120", IsWrapped:=true)>  _
    Partial Public Class getTreatmentPlantResponse
        
        ''' <summary>
        ''' Holds treatmentPlant entries from getTreatmentPlantResponse.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="urn:oio:dk.geus.jupiter.jupiterReadV120", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute("return", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, IsNullable:=true)>  _
        Public [return] As treatmentPlant()
        
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Sub New(ByVal [return] As treatmentPlant())
            MyBase.New
            Me.[return] = [return]
        End Sub
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="getAbandGrout", WrapperNamespace:="urn:oio:dk.geus.jupiter.jupiterReadV120", IsWrapped:=true)>  _
    Partial Public Class getAbandGroutRequest
        
        ''' <summary>
        ''' Nullable boreholeNo under getAbandGrout.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="urn:oio:dk.geus.jupiter.jupiterReadV120", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, IsNullable:=true)>  _
        Public boreholeNo As String
        
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Sub New(ByVal boreholeNo As String)
            MyBase.New
            Me.boreholeNo = boreholeNo
        End Sub
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="getAbandGroutResponse", WrapperNamespace:="urn:oio:dk.geus.jupiter.jupiterReadV120", IsWrapped:=true)>  _
    Partial Public Class getAbandGroutResponse
        
        ''' <summary>
        ''' Holds abandGrout entries from getAbandGroutResponse.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="urn:oio:dk.geus.jupiter.jupiterReadV120", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute("return", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, IsNullable:=true)>  _
        Public [return] As abandGrout()
        
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Sub New(ByVal [return] As abandGrout())
            MyBase.New
            Me.[return] = [return]
        End Sub
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="getAbandParam", WrapperNamespace:="urn:oio:dk.geus.jupiter.jupiterReadV120", IsWrapped:=true)>  _
    Partial Public Class getAbandParamRequest
        
        ''' <summary>
        ''' Nullable boreholeNo under getAbandParam.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="urn:oio:dk.geus.jupiter.jupiterReadV120", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, IsNullable:=true)>  _
        Public boreholeNo As String
        
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Sub New(ByVal boreholeNo As String)
            MyBase.New
            Me.boreholeNo = boreholeNo
        End Sub
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="getAbandParamResponse", WrapperNamespace:="urn:oio:dk.geus.jupiter.jupiterReadV120", IsWrapped:=true)>  _
    Partial Public Class getAbandParamResponse
        
        ''' <summary>
        ''' Holds abandParam entries from getAbandParamResponse.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="urn:oio:dk.geus.jupiter.jupiterReadV120", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute("return", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, IsNullable:=true)>  _
        Public [return] As abandParam()
        
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Sub New(ByVal [return] As abandParam())
            MyBase.New
            Me.[return] = [return]
        End Sub
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="getAdministratorCou", WrapperNamespace:="urn:oio:dk.geus.jupiter.jupiterReadV120", IsWrapped:=true)>  _
    Partial Public Class getAdministratorCouRequest
        
        ''' <summary>
        ''' countyNo is the only input of getAdministratorCou and is sent as 0 when unset.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="urn:oio:dk.geus.jupiter.jupiterReadV120", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public countyNo As Integer
        
        Public Sub New()
            MyBase.New
        End Sub
        
        ''' <summary>
        ''' New getAdministratorCouRequest(2) sends countyNo 2.
        ''' </summary>
        Public Sub New(ByVal countyNo As Integer)
            MyBase.New
            Me.countyNo = countyNo
        End Sub
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="getAdministratorCouResponse", WrapperNamespace:="urn:oio:dk.geus.jupiter.jupiterReadV120", IsWrapped:=true)>  _
    Partial Public Class getAdministratorCouResponse
        
        ''' <summary>
        ''' Holds administrator entries; getAdministratorMunResponse declares the same element type.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="urn:oio:dk.geus.jupiter.jupiterReadV120", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute("return", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, IsNullable:=true)>  _
        Public [return] As administrator()
        
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Sub New(ByVal [return] As administrator())
            MyBase.New
            Me.[return] = [return]
        End Sub
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="getAdministratorMun", WrapperNamespace:="urn:oio:dk.geus.jupiter.jupiterReadV120", IsWrapped:=true)>  _
    Partial Public Class getAdministratorMunRequest
        
        ''' <summary>
        ''' municipalityNo under getAdministratorMun.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="urn:oio:dk.geus.jupiter.jupiterReadV120", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public municipalityNo As Integer
        
        Public Sub New()
            MyBase.New
        End Sub
        
        ''' <summary>
        ''' New getAdministratorMunRequest(101) sends municipalityNo 101.
        ''' </summary>
        Public Sub New(ByVal municipalityNo As Integer)
            MyBase.New
            Me.municipalityNo = municipalityNo
        End Sub
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="getAdministratorMunResponse", WrapperNamespace:="urn:oio:dk.geus.jupiter.jupiterReadV120", IsWrapped:=true)>  _
    Partial Public Class getAdministratorMunResponse
        
        ''' <summary>
        ''' Holds administrator entries from getAdministratorMunResponse.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="urn:oio:dk.geus.jupiter.jupiterReadV120", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute("return", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, IsNullable:=true)>  _
        Public [return] As administrator()
        
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Sub New(ByVal [return] As administrator())
            MyBase.New
            Me.[return] = [return]
        End Sub
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="getGRWChemSamples", WrapperNamespace:="urn:oio:dk.geus.jupiter.jupiterReadV120", IsWrapped:=true)>  _
    Partial Public Class getGRWChemSamplesRequest
        
        ''' <summary>
        ''' Nullable boreholeNo under getGRWChemSamples.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="urn:oio:dk.geus.jupiter.jupiterReadV120", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, IsNullable:=true)>  _
        Public boreholeNo As String
        
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Sub New(ByVal boreholeNo As String)
            MyBase.New
            Me.boreholeNo = boreholeNo
        End Sub
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="getGRWChemSamplesResponse", WrapperNamespace:="urn:oio:dk.geus.jupiter.jupiterReadV120", IsWrapped:=true)>  _
    Partial Public Class getGRWChemSamplesResponse
        
        ''' <summary>
        ''' Holds grwChemSample entries, one for each return element of getGRWChemSamplesResponse.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="urn:oio:dk.geus.jupiter.jupiterReadV120", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute("return", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, IsNullable:=true)>  _
        Public [return] As grwChemSample()
        
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Sub New(ByVal [return] As grwChemSample())
            MyBase.New
            Me.[return] = [return]
        End Sub
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="getGRWChemAnalysis", WrapperNamespace:="urn:oio:dk.geus.jupiter.jupiterReadV120", IsWrapped:=true)>  _
    Partial Public Class getGRWChemAnalysisRequest
        
        ''' <summary>
        ''' sampleID under getGRWChemAnalysis.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="urn:oio:dk.geus.jupiter.jupiterReadV120", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public sampleID As Integer
        
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Sub New(ByVal sampleID As Integer)
            MyBase.New
            Me.sampleID = sampleID
        End Sub
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="getGRWChemAnalysisResponse", WrapperNamespace:="urn:oio:dk.geus.jupiter.jupiterReadV120", IsWrapped:=true)>  _
    Partial Public Class getGRWChemAnalysisResponse
        
        ''' <summary>
        ''' Holds grwChemAnalysis entries from getGRWChemAnalysisResponse.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="urn:oio:dk.geus.jupiter.jupiterReadV120", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute("return", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, IsNullable:=true)>  _
        Public [return] As grwChemAnalysis()
        
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Sub New(ByVal [return] As grwChemAnalysis())
            MyBase.New
            Me.[return] = [return]
        End Sub
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="getGRWSampleRemark", WrapperNamespace:="urn:oio:dk.geus.jupiter.jupiterReadV120", IsWrapped:=true)>  _
    Partial Public Class getGRWSampleRemarkRequest
        
        ''' <summary>
        ''' sampleID under getGRWSampleRemark.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="urn:oio:dk.geus.jupiter.jupiterReadV120", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public sampleID As Integer
        
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Sub New(ByVal sampleID As Integer)
            MyBase.New
            Me.sampleID = sampleID
        End Sub
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="getGRWSampleRemarkResponse", WrapperNamespace:="urn:oio:dk.geus.jupiter.jupiterReadV120", IsWrapped:=true)>  _
    Partial Public Class getGRWSampleRemarkResponse
        
        ''' <summary>
        ''' Holds grwSampleRemark entries from getGRWSampleRemarkResponse.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="urn:oio:dk.geus.jupiter.jupiterReadV120", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute("return", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, IsNullable:=true)>  _
        Public [return] As grwSampleRemark()
        
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Sub New(ByVal [return] As grwSampleRemark())
            MyBase.New
            Me.[return] = [return]
        End Sub
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="getSingleDRWPlant", WrapperNamespace:="urn:oio:dk.geus.jupiter.jupiterReadV120", IsWrapped:=true)>  _
    Partial Public Class getSingleDRWPlantRequest
        
        ''' <summary>
        ''' plantID under getSingleDRWPlant.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="urn:oio:dk.geus.jupiter.jupiterReadV120", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public plantID As Integer
        
        Public Sub New()
            MyBase.New
        End Sub
        
        ''' <summary>
        ''' New getSingleDRWPlantRequest(5) sends plantID 5.
        ''' </summary>
        Public Sub New(ByVal plantID As Integer)
            MyBase.New
            Me.plantID = plantID
        End Sub
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="getSingleDRWPlantResponse", WrapperNamespace:="urn:oio:dk.geus.jupiter.jupiterReadV120", IsWrapped:=true)>  _
    Partial Public Class getSingleDRWPlantResponse1
        
        ''' <summary>
        ''' Holds one drwPlant from getSingleDRWPlantResponse. Like the other classes ending in 1,
        ''' it has a single non-nullable return member, so a missing element leaves Nothing.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="urn:oio:dk.geus.jupiter.jupiterReadV120", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public [return] As drwPlant
        
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Sub New(ByVal [return] As drwPlant)
            MyBase.New
            Me.[return] = [return]
        End Sub
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="getDRWPlantCompanyType", WrapperNamespace:="urn:oio:dk.geus.jupiter.jupiterReadV120", IsWrapped:=true)>  _
    Partial Public Class getDRWPlantCompanyTypeRequest
        
        ''' <summary>
        ''' plantID under getDRWPlantCompanyType.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="urn:oio:dk.geus.jupiter.jupiterReadV120", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public plantID As Integer
        
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Sub New(ByVal plantID As Integer)
            MyBase.New
            Me.plantID = plantID
        End Sub
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="getDRWPlantCompanyTypeResponse", WrapperNamespace:="urn:oio:dk.geus.jupiter.jupiterReadV120", IsWrapped:=true)>  _
    Partial Public Class getDRWPlantCompanyTypeResponse
        
        ''' <summary>
        ''' Holds drwPlantCompanyType entries from getDRWPlantCompanyTypeResponse.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="urn:oio:dk.geus.jupiter.jupiterReadV120", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute("return", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, IsNullable:=true)>  _
        Public [return] As drwPlantCompanyType()
        
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Sub New(ByVal [return] As drwPlantCompanyType())
            MyBase.New
            Me.[return] = [return]
        End Sub
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="getDRWChemSample", WrapperNamespace:="urn:oio:dk.geus.jupiter.jupiterReadV120", IsWrapped:=true)>  _
    Partial Public Class getDRWChemSampleRequest
        
        ''' <summary>
        ''' plantID under getDRWChemSample; this DRW sample request is keyed by plantID, while
        ''' getDRWChemAnalysisRequest takes a sampleID.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="urn:oio:dk.geus.jupiter.jupiterReadV120", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public plantID As Integer
        
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Sub New(ByVal plantID As Integer)
            MyBase.New
            Me.plantID = plantID
        End Sub
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="getDRWChemSampleResponse", WrapperNamespace:="urn:oio:dk.geus.jupiter.jupiterReadV120", IsWrapped:=true)>  _
    Partial Public Class getDRWChemSampleResponse
        
        ''' <summary>
        ''' Holds drwChemSample entries from getDRWChemSampleResponse.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="urn:oio:dk.geus.jupiter.jupiterReadV120", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute("return", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, IsNullable:=true)>  _
        Public [return] As drwChemSample()
        
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Sub New(ByVal [return] As drwChemSample())
            MyBase.New
            Me.[return] = [return]
        End Sub
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="getDRWChemAnalysis", WrapperNamespace:="urn:oio:dk.geus.jupiter.jupiterReadV120", IsWrapped:=true)>  _
    Partial Public Class getDRWChemAnalysisRequest
        
        ''' <summary>
        ''' sampleID under getDRWChemAnalysis.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="urn:oio:dk.geus.jupiter.jupiterReadV120", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public sampleID As Integer
        
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Sub New(ByVal sampleID As Integer)
            MyBase.New
            Me.sampleID = sampleID
        End Sub
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="getDRWChemAnalysisResponse", WrapperNamespace:="urn:oio:dk.geus.jupiter.jupiterReadV120", IsWrapped:=true)>  _
    Partial Public Class getDRWChemAnalysisResponse
        
        ''' <summary>
        ''' Holds drwChemAnalysis entries from getDRWChemAnalysisResponse.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="urn:oio:dk.geus.jupiter.jupiterReadV120", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute("return", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, IsNullable:=true)>  _
        Public [return] As drwChemAnalysis()
        
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Sub New(ByVal [return] As drwChemAnalysis())
            MyBase.New
            Me.[return] = [return]
        End Sub
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="getDRWPlantIntakePlant", WrapperNamespace:="urn:oio:dk.geus.jupiter.jupiterReadV120", IsWrapped:=true)>  _
    Partial Public Class getDRWPlantIntakePlantRequest
        
        ''' <summary>
        ''' plantID under getDRWPlantIntakePlant.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="urn:oio:dk.geus.jupiter.jupiterReadV120", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public plantID As Integer
        
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Sub New(ByVal plantID As Integer)
            MyBase.New
            Me.plantID = plantID
        End Sub
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="getDRWPlantIntakePlantResponse", WrapperNamespace:="urn:oio:dk.geus.jupiter.jupiterReadV120", IsWrapped:=true)>  _
    Partial Public Class getDRWPlantIntakePlantResponse
        
        ''' <summary>
        ''' Holds drwPlantIntake entries; getDRWPlantIntakeBorResponse declares the same type.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="urn:oio:dk.geus.jupiter.jupiterReadV120", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute("return", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, IsNullable:=true)>  _
        Public [return] As drwPlantIntake()
        
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Sub New(ByVal [return] As drwPlantIntake())
            MyBase.New
            Me.[return] = [return]
        End Sub
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="getDRWPlantIntakeBor", WrapperNamespace:="urn:oio:dk.geus.jupiter.jupiterReadV120", IsWrapped:=true)>  _
    Partial Public Class getDRWPlantIntakeBorRequest
        
        ''' <summary>
        ''' Nullable boreholeNo under getDRWPlantIntakeBor.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="urn:oio:dk.geus.jupiter.jupiterReadV120", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, IsNullable:=true)>  _
        Public boreholeNo As String
        
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Sub New(ByVal boreholeNo As String)
            MyBase.New
            Me.boreholeNo = boreholeNo
        End Sub
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="getDRWPlantIntakeBorResponse", WrapperNamespace:="urn:oio:dk.geus.jupiter.jupiterReadV120", IsWrapped:=true)>  _
    Partial Public Class getDRWPlantIntakeBorResponse
        
        ''' <summary>
        ''' Holds drwPlantIntake entries from getDRWPlantIntakeBorResponse.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="urn:oio:dk.geus.jupiter.jupiterReadV120", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute("return", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, IsNullable:=true)>  _
        Public [return] As drwPlantIntake()
        
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Sub New(ByVal [return] As drwPlantIntake())
            MyBase.New
            Me.[return] = [return]
        End Sub
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="getDRWSampleRemark", WrapperNamespace:="urn:oio:dk.geus.jupiter.jupiterReadV120", IsWrapped:=true)>  _
    Partial Public Class getDRWSampleRemarkRequest
        
        ''' <summary>
        ''' sampleID under getDRWSampleRemark.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="urn:oio:dk.geus.jupiter.jupiterReadV120", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public sampleID As Integer
        
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Sub New(ByVal sampleID As Integer)
            MyBase.New
            Me.sampleID = sampleID
        End Sub
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="getDRWSampleRemarkResponse", WrapperNamespace:="urn:oio:dk.geus.jupiter.jupiterReadV120", IsWrapped:=true)>  _
    Partial Public Class getDRWSampleRemarkResponse
        
        ''' <summary>
        ''' Holds drwSampleRemark entries from getDRWSampleRemarkResponse.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="urn:oio:dk.geus.jupiter.jupiterReadV120", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute("return", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, IsNullable:=true)>  _
        Public [return] As drwSampleRemark()
        
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Sub New(ByVal [return] As drwSampleRemark())
            MyBase.New
            Me.[return] = [return]
        End Sub
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="getDRWPlantLandReg", WrapperNamespace:="urn:oio:dk.geus.jupiter.jupiterReadV120", IsWrapped:=true)>  _
    Partial Public Class getDRWPlantLandRegRequest
        
        ''' <summary>
        ''' plantID under getDRWPlantLandReg.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="urn:oio:dk.geus.jupiter.jupiterReadV120", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public plantID As Integer
        
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Sub New(ByVal plantID As Integer)
            MyBase.New
            Me.plantID = plantID
        End Sub
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="getDRWPlantLandRegResponse", WrapperNamespace:="urn:oio:dk.geus.jupiter.jupiterReadV120", IsWrapped:=true)>  _
    Partial Public Class getDRWPlantLandRegResponse
        
        ''' <summary>
        ''' Holds drwPlantLandReg entries from getDRWPlantLandRegResponse.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="urn:oio:dk.geus.jupiter.jupiterReadV120", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute("return", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, IsNullable:=true)>  _
        Public [return] As drwPlantLandReg()
        
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Sub New(ByVal [return] As drwPlantLandReg())
            MyBase.New
            Me.[return] = [return]
        End Sub
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="getCatchPerms", WrapperNamespace:="urn:oio:dk.geus.jupiter.jupiterReadV120", IsWrapped:=true)>  _
    Partial Public Class getCatchPermsRequest
        
        ''' <summary>
        ''' plantID under getCatchPerms, the plural form; getCatchPermRequest uses permissionID
        ''' instead.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="urn:oio:dk.geus.jupiter.jupiterReadV120", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public plantID As Integer
        
        Public Sub New()
            MyBase.New
        End Sub
        
        ''' <summary>
        ''' New getCatchPermsRequest(5) sends plantID 5.
        ''' </summary>
        Public Sub New(ByVal plantID As Integer)
            MyBase.New
            Me.plantID = plantID
        End Sub
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="getCatchPermsResponse", WrapperNamespace:="urn:oio:dk.geus.jupiter.jupiterReadV120", IsWrapped:=true)>  _
    Partial Public Class getCatchPermsResponse
        
        ''' <summary>
        ''' Unlike getCatchPermResponse1, this holds catchPerm as an array with nullable items, so a
        ''' nil return element becomes a Nothing entry.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="urn:oio:dk.geus.jupiter.jupiterReadV120", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute("return", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, IsNullable:=true)>  _
        Public [return] As catchPerm()
        
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Sub New(ByVal [return] As catchPerm())
            MyBase.New
            Me.[return] = [return]
        End Sub
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="getCompoundList", WrapperNamespace:="urn:oio:dk.geus.jupiter.jupiterReadV120", IsWrapped:=true)>  _
    Partial Public Class getCompoundListRequest
        
        ''' <summary>
        ''' No members, so getCompoundList is sent as an empty element.
        ''' </summary>
        Public Sub New()
            MyBase.New
        End Sub
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="getCompoundListResponse", WrapperNamespace:="urn:oio:dk.geus.jupiter.jupiterReadV120", IsWrapped:=true)>  _
    Partial Public Class getCompoundListResponse
        
        ''' <summary>
        ''' Holds compoundList entries from getCompoundListResponse.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="urn:oio:dk.geus.jupiter.jupiterReadV120", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute("return", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, IsNullable:=true)>  _
        Public [return] As compoundList()
        
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Sub New(ByVal [return] As compoundList())
            MyBase.New
            Me.[return] = [return]
        End Sub
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="getDRWFirmRef", WrapperNamespace:="urn:oio:dk.geus.jupiter.jupiterReadV120", IsWrapped:=true)>  _
    Partial Public Class getDRWFirmRefRequest
        
        ''' <summary>
        ''' plantID under getDRWFirmRef.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="urn:oio:dk.geus.jupiter.jupiterReadV120", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public plantID As Integer
        
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Sub New(ByVal plantID As Integer)
            MyBase.New
            Me.plantID = plantID
        End Sub
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="getDRWFirmRefResponse", WrapperNamespace:="urn:oio:dk.geus.jupiter.jupiterReadV120", IsWrapped:=true)>  _
    Partial Public Class getDRWFirmRefResponse
        
        ''' <summary>
        ''' Holds drwFirmRef entries from getDRWFirmRefResponse.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="urn:oio:dk.geus.jupiter.jupiterReadV120", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute("return", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, IsNullable:=true)>  _
        Public [return] As drwFirmRef()
        
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Sub New(ByVal [return] As drwFirmRef())
            MyBase.New
            Me.[return] = [return]
        End Sub
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="getBoreCatchCond", WrapperNamespace:="urn:oio:dk.geus.jupiter.jupiterReadV120", IsWrapped:=true)>  _
    Partial Public Class getBoreCatchCondRequest
        
        ''' <summary>
        ''' Nullable boreholeNo under getBoreCatchCond.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="urn:oio:dk.geus.jupiter.jupiterReadV120", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, IsNullable:=true)>  _
        Public boreholeNo As String
        
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Sub New(ByVal boreholeNo As String)
            MyBase.New
            Me.boreholeNo = boreholeNo
        End Sub
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="getBoreCatchCondResponse", WrapperNamespace:="urn:oio:dk.geus.jupiter.jupiterReadV120", IsWrapped:=true)>  _
    Partial Public Class getBoreCatchCondResponse
        
        ''' <summary>
        ''' Holds boreCatchCond entries from getBoreCatchCondResponse.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="urn:oio:dk.geus.jupiter.jupiterReadV120", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute("return", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, IsNullable:=true)>  _
        Public [return] As boreCatchCond()
        
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Sub New(ByVal [return] As boreCatchCond())
            MyBase.New
            Me.[return] = [return]
        End Sub
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="getMapSheet", WrapperNamespace:="urn:oio:dk.geus.jupiter.jupiterReadV120", IsWrapped:=true)>  _
    Partial Public Class getMapSheetRequest
        
        ''' <summary>
        ''' No members, so getMapSheet is sent as an empty element.
        ''' </summary>
        Public Sub New()
            MyBase.New
        End Sub
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="getMapSheetResponse", WrapperNamespace:="urn:oio:dk.geus.jupiter.jupiterReadV120", IsWrapped:=true)>  _
    Partial Public Class getMapSheetResponse
        
        ''' <summary>
        ''' Holds mapSheet entries from getMapSheetResponse.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="urn:oio:dk.geus.jupiter.jupiterReadV120", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute("return", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, IsNullable:=true)>  _
        Public [return] As mapSheet()
        
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Sub New(ByVal [return] As mapSheet())
            MyBase.New
            Me.[return] = [return]
        End Sub
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="getPumping", WrapperNamespace:="urn:oio:dk.geus.jupiter.jupiterReadV120", IsWrapped:=true)>  _
    Partial Public Class getPumpingRequest
        
        ''' <summary>
        ''' Nullable boreholeNo under getPumping; getPumpingIntakeRequest adds intakeNo after it.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="urn:oio:dk.geus.jupiter.jupiterReadV120", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, IsNullable:=true)>  _
        Public boreholeNo As String
        
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Sub New(ByVal boreholeNo As String)
            MyBase.New
            Me.boreholeNo = boreholeNo
        End Sub
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="getPumpingResponse", WrapperNamespace:="urn:oio:dk.geus.jupiter.jupiterReadV120", IsWrapped:=true)>  _
    Partial Public Class getPumpingResponse
        
        ''' <summary>
        ''' Holds pumping entries from getPumpingResponse.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="urn:oio:dk.geus.jupiter.jupiterReadV120", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute("return", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, IsNullable:=true)>  _
        Public [return] As pumping()
        
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Sub New(ByVal [return] As pumping())
            MyBase.New
            Me.[return] = [return]
        End Sub
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="getJupFieDe", WrapperNamespace:="urn:oio:dk.geus.jupiter.jupiterReadV120", IsWrapped:=true)>  _
    Partial Public Class getJupFieDeRequest
        
        ''' <summary>
        ''' tableName is a nullable string under getJupFieDe; Nothing is sent as a nil element and
        ''' any other value goes out unchanged.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="urn:oio:dk.geus.jupiter.jupiterReadV120", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, IsNullable:=true)>  _
        Public tableName As String
        
        Public Sub New()
            MyBase.New
        End Sub
        
        ''' <summary>
        ''' New getJupFieDeRequest(name) stores the string reference as given.
        ''' </summary>
        Public Sub New(ByVal tableName As String)
            MyBase.New
            Me.tableName = tableName
        End Sub
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="getJupFieDeResponse", WrapperNamespace:="urn:oio:dk.geus.jupiter.jupiterReadV120", IsWrapped:=true)>  _
    Partial Public Class getJupFieDeResponse
        
        ''' <summary>
        ''' Holds jupFieDe entries from getJupFieDeResponse.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="urn:oio:dk.geus.jupiter.jupiterReadV120", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute("return", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, IsNullable:=true)>  _
        Public [return] As jupFieDe()
        
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Sub New(ByVal [return] As jupFieDe())
            MyBase.New
            Me.[return] = [return]
        End Sub
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="getClimstra", WrapperNamespace:="urn:oio:dk.geus.jupiter.jupiterReadV120", IsWrapped:=true)>  _
    Partial Public Class getClimstraRequest
        
        ''' <summary>
        ''' Nullable boreholeNo under getClimstra.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="urn:oio:dk.geus.jupiter.jupiterReadV120", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, IsNullable:=true)>  _
        Public boreholeNo As String
        
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Sub New(ByVal boreholeNo As String)
            MyBase.New
            Me.boreholeNo = boreholeNo
        End Sub
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="getClimstraResponse", WrapperNamespace:="urn:oio:dk.geus.jupiter.jupiterReadV120", IsWrapped:=true)>  _
    Partial Public Class getClimstraResponse
        
        ''' <summary>
        ''' Holds climStra entries from getClimstraResponse.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="urn:oio:dk.geus.jupiter.jupiterReadV120", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute("return", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, IsNullable:=true)>  _
        Public [return] As climStra()
        
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Sub New(ByVal [return] As climStra())
            MyBase.New
            Me.[return] = [return]
        End Sub
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="getLithsamp", WrapperNamespace:="urn:oio:dk.geus.jupiter.jupiterReadV120", IsWrapped:=true)>  _
    Partial Public Class getLithsampRequest
        
        ''' <summary>
        ''' Nullable boreholeNo under getLithsamp.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="urn:oio:dk.geus.jupiter.jupiterReadV120", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, IsNullable:=true)>  _
        Public boreholeNo As String
        
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Sub New(ByVal boreholeNo As String)
            MyBase.New
            Me.boreholeNo = boreholeNo
        End Sub
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="getLithsampResponse", WrapperNamespace:="urn:oio:dk.geus.jupiter.jupiterReadV120", IsWrapped:=true)>  _
    Partial Public Class getLithsampResponse
        
        ''' <summary>
        ''' Holds lithSamp entries from getLithsampResponse.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="urn:oio:dk.geus.jupiter.jupiterReadV120", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute("return", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, IsNullable:=true)>  _
        Public [return] As lithSamp()
        
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Sub New(ByVal [return] As lithSamp())
            MyBase.New
            Me.[return] = [return]
        End Sub
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="getJupField", WrapperNamespace:="urn:oio:dk.geus.jupiter.jupiterReadV120", IsWrapped:=true)>  _
    Partial Public Class getJupFieldRequest
        
        ''' <summary>
        ''' tableName under getJupField; it is the same member as in getJupFieDeRequest, told apart
        ''' only by the wrapper name.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="urn:oio:dk.geus.jupiter.jupiterReadV120", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, IsNullable:=true)>  _
        Public tableName As String
        
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Sub New(ByVal tableName As String)
            MyBase.New
            Me.tableName = tableName
        End Sub
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="getJupFieldResponse", WrapperNamespace:="urn:oio:dk.geus.jupiter.jupiterReadV120", IsWrapped:=true)>  _
    Partial Public Class getJupFieldResponse
        
        ''' <summary>
        ''' Holds jupField entries from getJupFieldResponse.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="urn:oio:dk.geus.jupiter.jupiterReadV120", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute("return", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, IsNullable:=true)>  _
        Public [return] As jupField()
        
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Sub New(ByVal [return] As jupField())
            MyBase.New
            Me.[return] = [return]
        End Sub
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="getJupHeaDe", WrapperNamespace:="urn:oio:dk.geus.jupiter.jupiterReadV120", IsWrapped:=true)>  _
    Partial Public Class getJupHeaDeRequest
        
        ''' <summary>
        ''' No members, so getJupHeaDe is sent as an empty element.
        ''' </summary>
        Public Sub New()
            MyBase.New
        End Sub
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="getJupHeaDeResponse", WrapperNamespace:="urn:oio:dk.geus.jupiter.jupiterReadV120", IsWrapped:=true)>  _
    Partial Public Class getJupHeaDeResponse
        
        ''' <summary>
        ''' Holds jupHeaDe entries from getJupHeaDeResponse.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="urn:oio:dk.geus.jupiter.jupiterReadV120", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute("return", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, IsNullable:=true)>  _
        Public [return] As jupHeaDe()
        
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Sub New(ByVal [return] As jupHeaDe())
            MyBase.New
            Me.[return] = [return]
        End Sub
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="getWatlevMp", WrapperNamespace:="urn:oio:dk.geus.jupiter.jupiterReadV120", IsWrapped:=true)>  _
    Partial Public Class getWatlevMpRequest
        
        ''' <summary>
        ''' Nullable boreholeNo under getWatlevMp; getWatlevMpIntakeRequest adds intakeNo after it.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="urn:oio:dk.geus.jupiter.jupiterReadV120", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, IsNullable:=true)>  _
        Public boreholeNo As String
        
        Public Sub New()
            MyBase.New
        End Sub
        
        ''' <summary>
        ''' Sets the borehole string that getWatlevMp sends.
        ''' </summary>
        Public Sub New(ByVal boreholeNo As String)
            MyBase.New
            Me.boreholeNo = boreholeNo
        End Sub
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="getWatlevMpResponse", WrapperNamespace:="urn:oio:dk.geus.jupiter.jupiterReadV120", IsWrapped:=true)>  _
    Partial Public Class getWatlevMpResponse
        
        ''' <summary>
        ''' Holds watlevMp entries from getWatlevMpResponse, the same type getWatlevMpIntakeResponse
        ''' carries.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="urn:oio:dk.geus.jupiter.jupiterReadV120", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute("return", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, IsNullable:=true)>  _
        Public [return] As watlevMp()
        
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Sub New(ByVal [return] As watlevMp())
            MyBase.New
            Me.[return] = [return]
        End Sub
    End Class
End Namespace
