' Contract pieces of the BBoring service that the generated client beside this file calls and that
' its Reference files do not hold; written from the client's calls in svcutil's style.
Namespace BBoringTest20

    ''' <summary>
    ''' Service contract that the client proxies call. Namespace sets the XML namespace that the
    ''' contract and its wrapper elements belong to. ConfigurationName is the name an endpoint's
    ''' contract setting must match for configuration to bind to this interface. Every operation
    ''' below sends an empty SOAP action and accepts any reply action. On the wire, the calls
    ''' therefore differ only by the wrapper element that each message class names.
    ''' XmlSerializerFormat hands every body to XmlSerializer, so the XmlElementAttribute settings
    ''' on the message fields decide the exact XML.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ServiceModel.ServiceContractAttribute([Namespace]:="http://svc.miljoeportalBBoringv200.jupiter.geus.dk/", ConfigurationName:="BBoringTest20.BBoring")>  _
    Public Interface BBoring
        
        ''' <summary>
        ''' Liveness check. The request class has no body member, so the body sent is an empty
        ''' isAlive wrapper. The reply's single return element is read into a receiptStruktur on
        ''' isAliveResponse. SupportFaults lets fault details go through XmlSerializer as well. No
        ''' FaultContract is declared on any operation here, so service faults reach callers as
        ''' plain FaultException.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function isAlive(ByVal request As isAliveRequest) As isAliveResponse
        
        ''' <summary>
        ''' Sends one boreholeReadStruktur inside a BoreholeRead wrapper. The reply arrives as
        ''' BoreholeReadResponse1, whose return field carries the boreholeReadResponse payload.
        ''' Callers must unwrap that field; the message class itself holds nothing else.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function BoreholeRead(ByVal request As BoreholeReadRequest) As BoreholeReadResponse1
        
        ''' <summary>
        ''' Reads a locality. The request puts a localityReadStruktur in an element named
        ''' readStruktur, not localityReadStruktur, because the element name comes from the field.
        ''' The reply payload sits in LocalityReadResponse1.[return].
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function LocalityRead(ByVal request As LocalityReadRequest) As LocalityReadResponse1
        
        ''' <summary>
        ''' Result-saving call. Its reply class differs from most here: it has no return element. It
        ''' holds AnalysisStructureType values written as repeated AnalysisStructure elements
        ''' directly under the SaveResultsResponse wrapper.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function SaveResults(ByVal request As SaveResultsRequest) As SaveResultsResponse
        
        ''' <summary>
        ''' Result search. The reply has the same flat shape as SaveResults: repeated
        ''' AnalysisStructure elements under a FindResultsResponse wrapper, collected into one array
        ''' on the reply object.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function FindResults(ByVal request As FindResultsRequest) As FindResultsResponse
        
        ''' <summary>
        ''' Updates a borehole. The request's element is named updateStruktur and holds a
        ''' boreholeUpdateStruktur. The outcome comes back in the return element of the
        ''' BoreholeUpdateResponse wrapper.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function BoreholeUpdate(ByVal request As BoreholeUpdateRequest) As BoreholeUpdateResponse1
        
        ''' <summary>
        ''' Deletes a borehole. The request element deleteStruktur carries a boreholeDeleteStruktur,
        ''' and the reply payload is a boreholeDeleteResponse read from the return element.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function BoreholeDelete(ByVal request As BoreholeDeleteRequest) As BoreholeDeleteResponse1
        
        ''' <summary>
        ''' Removes a borehole–locality link. The request element is again named deleteStruktur, but
        ''' its type is borhLocalityDeleteStruktur. Only the wrapper name BorhLocalityDelete
        ''' separates this message from BoreholeDelete on the wire.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function BorhLocalityDelete(ByVal request As BorhLocalityDeleteRequest) As BorhLocalityDeleteResponse1
        
        ''' <summary>
        ''' Creates a locality from a localityCreateStruktur sent as createStruktur. The reply's
        ''' return element maps to localityCreateResponse.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function LocalityCreate(ByVal request As LocalityCreateRequest) As LocalityCreateResponse1
        
        ''' <summary>
        ''' Updates a locality. The body is a LocalityUpdate wrapper around updateStruktur, and the
        ''' reply payload is localityUpdateResponse.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function LocalityUpdate(ByVal request As LocalityUpdateRequest) As LocalityUpdateResponse1
        
        ''' <summary>
        ''' Deletes a locality. The request and reply follow the deleteStruktur / return pattern,
        ''' inside LocalityDelete and LocalityDeleteResponse wrappers.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function LocalityDelete(ByVal request As LocalityDeleteRequest) As LocalityDeleteResponse1
        
        ''' <summary>
        ''' Plant-locality delete. Wrapper names are PlantLocalityDelete and
        ''' PlantLocalityDeleteResponse, while the payload types are named the other way round:
        ''' localityPlantDeleteStruktur and localityPlantDeleteResponse. Because the names differ,
        ''' the reply class needs no numeric suffix.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function PlantLocalityDelete(ByVal request As PlantLocalityDeleteRequest) As PlantLocalityDeleteResponse
        
        ''' <summary>
        ''' Bounding-box borehole search. The search criteria travel in an element spelled
        ''' boundingbox, all lowercase, holding a boreholeBoundingBoxSearchStruktur. The matches
        ''' come back as a boreholeBoundingBoxSearchResponse in the return element.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function SearchBoreholeBoundingBox(ByVal request As SearchBoreholeBoundingBoxRequest) As SearchBoreholeBoundingBoxResponse
        
        ''' <summary>
        ''' Reads environment data for a borehole. It uses the same empty action and XmlSerializer
        ''' formatting as the other operations, so the BoreholeEnvironmentReadRequest and
        ''' BoreholeEnvironmentReadResponse1 types alone decide the XML exchanged.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function BoreholeEnvironmentRead(ByVal request As BoreholeEnvironmentReadRequest) As BoreholeEnvironmentReadResponse1
        
        ''' <summary>
        ''' Updates environment data. The request element shares its name with its type,
        ''' boreholeEnvironmentUpdateStruktur, and the reply carries
        ''' boreholeEnvironmentUpdateResponse.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function BoreholeEnvironmentUpdate(ByVal request As BoreholeEnvironmentUpdateRequest) As BoreholeEnvironmentUpdateResponse1
        
        ''' <summary>
        ''' Creates environment data for a borehole from a boreholeEnvironmentCreateStruktur
        ''' element. The reply's return holds boreholeEnvironmentCreateResponse.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function BoreholeEnvironmentCreate(ByVal request As BoreholeEnvironmentCreateRequest) As BoreholeEnvironmentCreateResponse1
        
        ''' <summary>
        ''' Reads construction data. The request element boreholeConstructionReadStruktur goes in a
        ''' BoreholeConstructionRead wrapper, and the reply payload is
        ''' boreholeConstructionReadResponse.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function BoreholeConstructionRead(ByVal request As BoreholeConstructionReadRequest) As BoreholeConstructionReadResponse1
        
        ''' <summary>
        ''' Creates construction data from a boreholeConstructionCreateStruktur. The reply class
        ''' BoreholeConstructionCreateResponse1 exposes the result through its return field.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function BoreholeConstructionCreate(ByVal request As BoreholeConstructionCreateRequest) As BoreholeConstructionCreateResponse1
        
        ''' <summary>
        ''' Updates construction data. It follows the same one-element request and return-element
        ''' reply as the create call, under BoreholeConstructionUpdate wrappers.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function BoreholeConstructionUpdate(ByVal request As BoreholeConstructionUpdateRequest) As BoreholeConstructionUpdateResponse1
        
        ''' <summary>
        ''' Reads geology data. Its request and reply types, BoreholeGeologyReadRequest and
        ''' BoreholeGeologyReadResponse1, carry the body under the contract's shared formatting
        ''' rules.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function BoreholeGeologyRead(ByVal request As BoreholeGeologyReadRequest) As BoreholeGeologyReadResponse1
        
        ''' <summary>
        ''' Creates geology data. The request element boreholeGeologyCreateStruktur is unqualified
        ''' inside the BoreholeGeologyCreate wrapper, and the reply payload is
        ''' boreholeGeologyCreateResponse.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function BoreholeGeologyCreate(ByVal request As BoreholeGeologyCreateRequest) As BoreholeGeologyCreateResponse1
        
        ''' <summary>
        ''' Updates geology data through boreholeGeologyUpdateStruktur. It returns
        ''' boreholeGeologyUpdateResponse in the return element.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function BoreholeGeologyUpdate(ByVal request As BoreholeGeologyUpdateRequest) As BoreholeGeologyUpdateResponse1
        
        ''' <summary>
        ''' Deletes fossil entries. The request element is named
        ''' boreholeGeologyFossilsDeleteStruktur even though its type is
        ''' boreholeFossilsDeleteStruktur. The XML uses the field name, so the longer name is what
        ''' the service sees.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function BoreholeGeologyFossilsDelete(ByVal request As BoreholeGeologyFossilsDeleteRequest) As BoreholeGeologyFossilsDeleteResponse
        
        ''' <summary>
        ''' Creates a sample site from sampleSiteCreateStruktur. The reply is
        ''' SampleSiteCreateResponse1 holding a sampleSiteCreateResponse.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function SampleSiteCreate(ByVal request As SampleSiteCreateRequest) As SampleSiteCreateResponse1
        
        ''' <summary>
        ''' Reads a sample site. The criteria go in sampleSiteReadStruktur, and the reply payload is
        ''' sampleSiteReadResponse.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function SampleSiteRead(ByVal request As SampleSiteReadRequest) As SampleSiteReadResponse1
        
        ''' <summary>
        ''' Updates a sample site from sampleSiteUpdateStruktur. The result is read from the return
        ''' element of SampleSiteUpdateResponse.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function SampleSiteUpdate(ByVal request As SampleSiteUpdateRequest) As SampleSiteUpdateResponse1
        
        ''' <summary>
        ''' Deletes a sample site. The request element sampleSiteDeleteStruktur is sent inside a
        ''' SampleSiteDelete wrapper.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function SampleSiteDelete(ByVal request As SampleSiteDeleteRequest) As SampleSiteDeleteResponse1
        
        ''' <summary>
        ''' Removes the link between a sample site and a locality. The request element is
        ''' sampleSiteLocalityDeleteStruktur, and the reply payload is
        ''' sampleSiteLocalityDeleteResponse.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function SampleSiteLocalityDelete(ByVal request As SampleSiteLocalityDeleteRequest) As SampleSiteLocalityDeleteResponse1
        
        ''' <summary>
        ''' Creates a water sample. Like every operation here, it uses an empty action and
        ''' XmlSerializer formatting, so WaterSampleCreateRequest and WaterSampleCreateResponse1
        ''' decide the body XML.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function WaterSampleCreate(ByVal request As WaterSampleCreateRequest) As WaterSampleCreateResponse1
        
        ''' <summary>
        ''' Reads a water sample via waterSampleReadStruktur. The reply's return maps to
        ''' waterSampleReadResponse.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function WaterSampleRead(ByVal request As WaterSampleReadRequest) As WaterSampleReadResponse1
        
        ''' <summary>
        ''' Updates a water sample from waterSampleUpdateStruktur and returns
        ''' waterSampleUpdateResponse.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function WaterSampleUpdate(ByVal request As WaterSampleUpdateRequest) As WaterSampleUpdateResponse1
        
        ''' <summary>
        ''' Deletes a water sample. The request element is waterSampleDeleteStruktur, and the reply
        ''' is waterSampleDeleteResponse.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function WaterSampleDelete(ByVal request As WaterSampleDeleteRequest) As WaterSampleDeleteResponse1
        
        ''' <summary>
        ''' Creates a soil sample from soilSampleCreateStruktur. The reply is
        ''' SoilSampleCreateResponse1 wrapping soilSampleCreateResponse.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function SoilSampleCreate(ByVal request As SoilSampleCreateRequest) As SoilSampleCreateResponse1
        
        ''' <summary>
        ''' Reads a soil sample. The request element is soilSampleReadStruktur, and the reply
        ''' payload is soilSampleReadResponse.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function SoilSampleRead(ByVal request As SoilSampleReadRequest) As SoilSampleReadResponse1
        
        ''' <summary>
        ''' Updates a soil sample from soilSampleUpdateStruktur. The result comes back as
        ''' soilSampleUpdateResponse.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function SoilSampleUpdate(ByVal request As SoilSampleUpdateRequest) As SoilSampleUpdateResponse1
        
        ''' <summary>
        ''' Deletes a soil sample. Its request element, soilSampleDeleteStruktur, sits in a
        ''' SoilSampleDelete wrapper.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function SoilSampleDelete(ByVal request As SoilSampleDeleteRequest) As SoilSampleDeleteResponse1
        
        ''' <summary>
        ''' Creates an air sample. Unlike its siblings, the request's element is named arg0 rather
        ''' than after its airSampleCreateStruktur type, so the request field must keep that exact
        ''' name.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function AirSampleCreate(ByVal request As AirSampleCreateRequest) As AirSampleCreateResponse1
        
        ''' <summary>
        ''' Reads an air sample. The request element is airSampleReadStruktur, and the reply payload
        ''' is airSampleReadResponse.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function AirSampleRead(ByVal request As AirSampleReadRequest) As AirSampleReadResponse1
        
        ''' <summary>
        ''' Updates an air sample from airSampleUpdateStruktur and returns airSampleUpdateResponse.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function AirSampleUpdate(ByVal request As AirSampleUpdateRequest) As AirSampleUpdateResponse1
        
        ''' <summary>
        ''' Deletes an air sample. The request element is airSampleDeleteStruktur, and the reply is
        ''' airSampleDeleteResponse.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function AirSampleDelete(ByVal request As AirSampleDeleteRequest) As AirSampleDeleteResponse1
        
        ''' <summary>
        ''' Deletes supplementary remarks. The request element is supplRemarksDeleteStruktur, and
        ''' the reply class SampleSupplRemarksDeleteResponse carries a supplRemarksDeleteResponse.
        ''' Because those names differ, the reply class needs no suffix.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function SampleSupplRemarksDelete(ByVal request As SampleSupplRemarksDeleteRequest) As SampleSupplRemarksDeleteResponse
        
        ''' <summary>
        ''' Approves a sample. sampleApprovalStruktur goes out, and sampleApprovalResponse comes
        ''' back in SampleApprovalResponse1.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function SampleApproval(ByVal request As SampleApprovalRequest) As SampleApprovalResponse1
        
        ''' <summary>
        ''' Sets a sample's quality mark. The request element and reply payload both use
        ''' UpdateStruktur/UpdateResponse names, while the wrappers are SampleQualityMark and
        ''' SampleQualityMarkResponse.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function SampleQualityMark(ByVal request As SampleQualityMarkRequest) As SampleQualityMarkResponse
        
        ''' <summary>
        ''' Marks a sample as finished via sampleFinishedStruktur. The reply payload is
        ''' sampleFinishedResponse.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function SampleFinished(ByVal request As SampleFinishedRequest) As SampleFinishedResponse1
        
        ''' <summary>
        ''' Creates a project phase. The request element is named createStruktur and holds a
        ''' projectPhaseCreateStruktur; the reply carries projectPhaseCreateResponse.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function ProjectPhaseCreate(ByVal request As ProjectPhaseCreateRequest) As ProjectPhaseCreateResponse1
        
        ''' <summary>
        ''' Updates a project phase. The request element updateStruktur holds a
        ''' projectPhaseUpdateStruktur.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function ProjectPhaseUpdate(ByVal request As ProjectPhaseUpdateRequest) As ProjectPhaseUpdateResponse1
        
        ''' <summary>
        ''' Reads a project phase. The request element readStruktur holds a
        ''' projectPhaseReadStruktur, and the reply returns projectPhaseReadResponse.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function ProjectPhaseRead(ByVal request As ProjectPhaseReadRequest) As ProjectPhaseReadResponse1
        
        ''' <summary>
        ''' Deletes a project phase. The request element deleteStruktur holds a
        ''' projectPhaseDeleteStruktur.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function ProjectPhaseDelete(ByVal request As ProjectPhaseDeleteRequest) As ProjectPhaseDeleteResponse1
        
        ''' <summary>
        ''' Searches samples by project phase. The criteria travel in an element named sampleSearch.
        ''' The reply payload type, sampleSearchResponse, is the same one SampleSearchByLocality
        ''' returns.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function SampleSearchByProjectPhase(ByVal request As SampleSearchByProjectPhaseRequest) As SampleSearchByProjectPhaseResponse
        
        ''' <summary>
        ''' Searches samples by locality. The request element has the same name, sampleSearch, as
        ''' the project-phase search but a different type, and the reply uses the shared
        ''' sampleSearchResponse.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function SampleSearchByLocality(ByVal request As SampleSearchByLocalityRequest) As SampleSearchByLocalityResponse
        
        ''' <summary>
        ''' Deactivates results. Its reply class, like SaveResults and FindResults, holds repeated
        ''' AnalysisStructure elements directly under the DeactivateResultsResponse wrapper.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function DeactivateResults(ByVal request As DeactivateResultsRequest) As DeactivateResultsResponse
        
        ''' <summary>
        ''' Updates analysis processing from analysisProcessingUpdateStruktur. The reply payload is
        ''' analysisProcessingUpdateResponse.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function AnalysisProcessingUpdate(ByVal request As AnalysisProcessingUpdateRequest) As AnalysisProcessingUpdateResponse1
        
        ''' <summary>
        ''' Reads a borehole geotechnical report. The request element is readStruktur, and the reply
        ''' payload is boreholeGeotechReportReadResponse.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function BoreholeGeotechReportRead(ByVal request As BoreholeGeotechReportReadRequest) As BoreholeGeotechReportReadResponse1
        
        ''' <summary>
        ''' Creates a borehole geotechnical report from an element named createStruktur.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function BoreholeGeotechReportCreate(ByVal request As BoreholeGeotechReportCreateRequest) As BoreholeGeotechReportCreateResponse1
        
        ''' <summary>
        ''' Updates a borehole geotechnical report through an element named updateStruktur.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function BoreholeGeotechReportUpdate(ByVal request As BoreholeGeotechReportUpdateRequest) As BoreholeGeotechReportUpdateResponse1
        
        ''' <summary>
        ''' Deletes a borehole geotechnical report through an element named deleteStruktur.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function BoreholeGeotechReportDelete(ByVal request As BoreholeGeotechReportDeleteRequest) As BoreholeGeotechReportDeleteResponse1
        
        ''' <summary>
        ''' Lists borehole geotechnical reports. The request element is listStruktur, and the reply
        ''' payload is boreholeGeotechReportListResponse.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function BoreholeGeotechReportList(ByVal request As BoreholeGeotechReportListRequest) As BoreholeGeotechReportListResponse1
        
        ''' <summary>
        ''' Reads a locality geotechnical document. The request element is readStruktur of type
        ''' localityGeotechDocReadStruktur.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function LocalityGeotechDocRead(ByVal request As LocalityGeotechDocReadRequest) As LocalityGeotechDocReadResponse1
        
        ''' <summary>
        ''' Lists locality geotechnical documents. The request element is listStruktur, and the
        ''' reply payload is localityGeotechDocListResponse.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function LocalityGeotechDocList(ByVal request As LocalityGeotechDocListRequest) As LocalityGeotechDocListResponse1
        
        ''' <summary>
        ''' Creates a locality geotechnical document from an element named createStruktur.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function LocalityGeotechDocCreate(ByVal request As LocalityGeotechDocCreateRequest) As LocalityGeotechDocCreateResponse1
        
        ''' <summary>
        ''' Updates a locality geotechnical document through an element named updateStruktur.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function LocalityGeotechDocUpdate(ByVal request As LocalityGeotechDocUpdateRequest) As LocalityGeotechDocUpdateResponse1
        
        ''' <summary>
        ''' Deletes a locality geotechnical document through an element named deleteStruktur.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function LocalityGeotechDocDelete(ByVal request As LocalityGeotechDocDeleteRequest) As LocalityGeotechDocDeleteResponse1
        
        ''' <summary>
        ''' Creates borehole geotechnical data. The request element shares its type's name,
        ''' boreholeGeotechCreateStruktur.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function BoreholeGeotechCreate(ByVal request As BoreholeGeotechCreateRequest) As BoreholeGeotechCreateResponse1
        
        ''' <summary>
        ''' Reads borehole geotechnical data via boreholeGeotechReadStruktur. The reply payload is
        ''' boreholeGeotechReadResponse.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function BoreholeGeotechRead(ByVal request As BoreholeGeotechReadRequest) As BoreholeGeotechReadResponse1
        
        ''' <summary>
        ''' Updates borehole geotechnical data via boreholeGeotechUpdateStruktur.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function BoreholeGeotechUpdate(ByVal request As BoreholeGeotechUpdateRequest) As BoreholeGeotechUpdateResponse1
        
        ''' <summary>
        ''' Deletes borehole geotechnical data via boreholeGeotechDeleteStruktur.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function BoreholeGeotechDelete(ByVal request As BoreholeGeotechDeleteRequest) As BoreholeGeotechDeleteResponse1
        
        ''' <summary>
        ''' Deletes a sample's analysis report. The sample is named by an element called
        ''' sampleIdentifierStruktur rather than by an operation-specific name.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function SampleAnalysisReportDelete(ByVal request As SampleAnalysisReportDeleteRequest) As SampleAnalysisReportDeleteResponse1
        
        ''' <summary>
        ''' Creates a sample reject request. The request element is sampleRejectRequestStruktur, and
        ''' the reply payload is sampleRejectRequestCreateResponse.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function SampleRejectRequestCreate(ByVal request As SampleRejectRequestCreateRequest) As SampleRejectRequestCreateResponse1
        
        ''' <summary>
        ''' Reads a sample reject request via sampleRejectRequestReadStruktur.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function SampleRejectRequestRead(ByVal request As SampleRejectRequestReadRequest) As SampleRejectRequestReadResponse1
        
        ''' <summary>
        ''' Attaches bore documents. The request body is a list of boreholeBoreDocStruktur values,
        ''' each written as its own boreholeBoreDocCreateStruktur element.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function BoreholeBoreDocCreate(ByVal request As BoreholeBoreDocCreateRequest) As BoreholeBoreDocCreateResponse1
        
        ''' <summary>
        ''' Deletes bore documents. The request body is a list of integers, each written as its own
        ''' boreholeBoreDocDeleteStruktur element.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function BoreholeBoreDocDelete(ByVal request As BoreholeBoreDocDeleteRequest) As BoreholeBoreDocDeleteResponse1
        
        ''' <summary>
        ''' Creates a borehole. The request element is named createStruktur and holds a
        ''' boreholeCreateStruktur; the reply payload is boreholeCreateResponse.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function BoreholeCreate(ByVal request As BoreholeCreateRequest) As BoreholeCreateResponse1
        
        ''' <summary>
        ''' Deletes lithology sample rows. The request element is boreholeLithSampDeleteStruktur,
        ''' and the reply payload is boreholeLithSampDeleteResponse.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function BoreholeGeologyLithSampDelete(ByVal request As BoreholeGeologyLithSampDeleteRequest) As BoreholeGeologyLithSampDeleteResponse
        
        ''' <summary>
        ''' Deletes mineral rows via boreholeMineralsDeleteStruktur.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function BoreholeGeologyMineralsDelete(ByVal request As BoreholeGeologyMineralsDeleteRequest) As BoreholeGeologyMineralsDeleteResponse
        
        ''' <summary>
        ''' Deletes minor-component rows. The request element is named boreholeMinorCompsDelete,
        ''' without the usual Struktur suffix.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function BoreholeGeologyMinorCompsDelete(ByVal request As BoreholeGeologyMinorCompsDeleteRequest) As BoreholeGeologyMinorCompsDeleteResponse
        
        ''' <summary>
        ''' Deletes geology analyses. The element is named boreholeGeologyAnalysesDeleteStruktur
        ''' while its type is boreholeAnalysesDeleteStruktur.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function BoreholeGeologyAnalysesDelete(ByVal request As BoreholeGeologyAnalysesDeleteRequest) As BoreholeGeologyAnalysesDeleteResponse
        
        ''' <summary>
        ''' Deletes chronostratigraphy rows. The element is spelled boreHoleChronoDeleteStruktur,
        ''' with a capital H.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function BoreholeEnvironmentChronoDelete(ByVal request As BoreholeEnvironmentChronoDeleteRequest) As BoreholeEnvironmentChronoDeleteResponse
        
        ''' <summary>
        ''' Deletes climate stratigraphy rows via boreholeClimateStratigraphyDeleteStruktur.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function BoreholeEnvironmentClimateDelete(ByVal request As BoreholeEnvironmentClimateDeleteRequest) As BoreholeEnvironmentClimateDeleteResponse
        
        ''' <summary>
        ''' Deletes deposit environment rows via boreholeDepositEnvironmentDeleteStruktur.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function BoreholeEnvironmentDepositDelete(ByVal request As BoreholeEnvironmentDepositDeleteRequest) As BoreholeEnvironmentDepositDeleteResponse
        
        ''' <summary>
        ''' Deletes intake rows via boreholeIntakeDeleteStruktur.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function BoreholeConstructionIntakeDelete(ByVal request As BoreholeConstructionIntakeDeleteRequest) As BoreholeConstructionIntakeDeleteResponse
        
        ''' <summary>
        ''' Deletes screen rows via boreholeScreenDeleteStruktur.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function BoreholeConstructionScreenDelete(ByVal request As BoreholeConstructionScreenDeleteRequest) As BoreholeConstructionScreenDeleteResponse
        
        ''' <summary>
        ''' Deletes casing rows via boreholeCasingDeleteStruktur.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function BoreholeConstructionCasingDelete(ByVal request As BoreholeConstructionCasingDeleteRequest) As BoreholeConstructionCasingDeleteResponse
        
        ''' <summary>
        ''' Deletes water level measuring point rows. The request type is
        ''' boreholeWatlevMPDeleteStruktur, and the reply type is spelled
        ''' boreholeWatLevMPDeleteResponse.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function BoreholeConstructionWatlevMPDelete(ByVal request As BoreholeConstructionWatlevMPDeleteRequest) As BoreholeConstructionWatlevMPDeleteResponse
        
        ''' <summary>
        ''' Deletes grout rows via boreholeGroutDeleteStruktur.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function BoreholeConstructionGroutDelete(ByVal request As BoreholeConstructionGroutDeleteRequest) As BoreholeConstructionGroutDeleteResponse
        
        ''' <summary>
        ''' Deletes borehole diameter rows via boreholeBorhDiamDeleteStruktur.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function BoreholeConstructionBorhDiamDelete(ByVal request As BoreholeConstructionBorhDiamDeleteRequest) As BoreholeConstructionBorhDiamDeleteResponse
        
        ''' <summary>
        ''' Deletes drilling method rows via boreholeDrilMethDeleteStruktur.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function BoreholeConstructionDrilMethDelete(ByVal request As BoreholeConstructionDrilMethDeleteRequest) As BoreholeConstructionDrilMethDeleteResponse
        
        ''' <summary>
        ''' Deletes gravel pack rows via boreholeGravPackDeleteStruktur. The reply payload is
        ''' boreholeGravPackDeleteResponse.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function BoreholeConstructionGravPackDelete(ByVal request As BoreholeConstructionGravPackDeleteRequest) As BoreholeConstructionGravPackDeleteResponse
    End Interface
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="isAlive", WrapperNamespace:="http://svc.miljoeportalBBoringv200.jupiter.geus.dk/", IsWrapped:=true)>  _
    Partial Public Class isAliveRequest
        
        ''' <summary>
        ''' Only constructor, since the class declares no body members. The message it yields is an
        ''' isAlive wrapper element in the service namespace with nothing inside.
        ''' </summary>
        Public Sub New()
            ' Runs Object's constructor; there is no state to prepare.
            MyBase.New
        End Sub
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="isAliveResponse", WrapperNamespace:="http://svc.miljoeportalBBoringv200.jupiter.geus.dk/", IsWrapped:=true)>  _
    Partial Public Class isAliveResponse
        
        ''' <summary>
        ''' Filled from the unqualified return element inside the isAliveResponse wrapper. The
        ''' brackets only escape the Return keyword; the XML name stays return. Order 0 places it
        ''' first, and it is the class's only body member.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://svc.miljoeportalBBoringv200.jupiter.geus.dk/", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public [return] As receiptStruktur
        
        ''' <summary>
        ''' Leaves [return] as Nothing. A reply that carries no return element therefore reaches the
        ''' caller with Nothing here, so callers should check before reading the receipt.
        ''' </summary>
        Public Sub New()
            MyBase.New
        End Sub
        
        ''' <summary>
        ''' Sets the one body member in a single step.
        ''' </summary>
        Public Sub New(ByVal [return] As receiptStruktur)
            MyBase.New
            ' No Nothing check is made. With IsNullable left at its default of False, a Nothing
            ' value is written by leaving the return element out, not as a nil element.
            Me.[return] = [return]
        End Sub
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="BoreholeRead", WrapperNamespace:="http://svc.miljoeportalBBoringv200.jupiter.geus.dk/", IsWrapped:=true)>  _
    Partial Public Class BoreholeReadRequest
        
        ''' <summary>
        ''' Written as an unqualified boreholeReadStruktur element, the only child of the
        ''' BoreholeRead wrapper. Because the attribute gives no element name, the field name is the
        ''' XML name, so renaming the field changes what the service receives.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://svc.miljoeportalBBoringv200.jupiter.geus.dk/", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public boreholeReadStruktur As boreholeReadStruktur
        
        ''' <summary>
        ''' Leaves boreholeReadStruktur as Nothing. Sending the object in that state produces an
        ''' empty BoreholeRead wrapper, because XmlSerializer drops Nothing members that are not
        ''' nullable.
        ''' </summary>
        Public Sub New()
            ' Runs Object's constructor; the field keeps its default of Nothing.
            MyBase.New
        End Sub
        
        ''' <summary>
        ''' Fills the request in one step, so a borehole read can be issued as a single expression
        ''' around the criteria.
        ''' </summary>
        Public Sub New(ByVal boreholeReadStruktur As boreholeReadStruktur)
            MyBase.New
            ' Stores the argument as given, with no validation on this side.
            Me.boreholeReadStruktur = boreholeReadStruktur
        End Sub
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="BoreholeReadResponse", WrapperNamespace:="http://svc.miljoeportalBBoringv200.jupiter.geus.dk/", IsWrapped:=true)>  _
    Partial Public Class BoreholeReadResponse1
        
        ''' <summary>
        ''' Payload of the BoreholeRead reply, read from the unqualified return element. The class
        ''' name carries a 1 because BoreholeReadResponse would collide with the payload type
        ''' boreholeReadResponse, since Visual Basic identifiers ignore case.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://svc.miljoeportalBBoringv200.jupiter.geus.dk/", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public [return] As boreholeReadResponse
        
        ''' <summary>
        ''' Starts with [return] set to Nothing, which is also what callers see if the reply has no
        ''' return element.
        ''' </summary>
        Public Sub New()
            MyBase.New
        End Sub
        
        ''' <summary>
        ''' Lets a reply object be built around an existing boreholeReadResponse.
        ''' </summary>
        Public Sub New(ByVal [return] As boreholeReadResponse)
            MyBase.New
            ' Assigned without checks; Nothing is accepted and is serialized as an absent element.
            Me.[return] = [return]
        End Sub
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="LocalityRead", WrapperNamespace:="http://svc.miljoeportalBBoringv200.jupiter.geus.dk/", IsWrapped:=true)>  _
    Partial Public Class LocalityReadRequest
        
        ''' <summary>
        ''' The localityReadStruktur travels in an element named readStruktur. The field name, not
        ''' the type name, sets the XML name, so both must stay as the service expects.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://svc.miljoeportalBBoringv200.jupiter.geus.dk/", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public readStruktur As localityReadStruktur
        
        ''' <summary>
        ''' Leaves readStruktur as Nothing until assigned; an unset request carries an empty
        ''' LocalityRead wrapper.
        ''' </summary>
        Public Sub New()
            MyBase.New
        End Sub
        
        ''' <summary>
        ''' Sets the read criteria at construction.
        ''' </summary>
        Public Sub New(ByVal readStruktur As localityReadStruktur)
            MyBase.New
            ' Reference to the caller's value; nothing is validated here.
            Me.readStruktur = readStruktur
        End Sub
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="LocalityReadResponse", WrapperNamespace:="http://svc.miljoeportalBBoringv200.jupiter.geus.dk/", IsWrapped:=true)>  _
    Partial Public Class LocalityReadResponse1
        
        ''' <summary>
        ''' Read from the return element of the LocalityReadResponse wrapper. The 1 suffix avoids a
        ''' case-insensitive clash with the payload type localityReadResponse.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://svc.miljoeportalBBoringv200.jupiter.geus.dk/", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public [return] As localityReadResponse
        
        ''' <summary>
        ''' [return] begins as Nothing.
        ''' </summary>
        Public Sub New()
            MyBase.New
        End Sub
        
        ''' <summary>
        ''' Wraps an existing localityReadResponse as the reply body.
        ''' </summary>
        Public Sub New(ByVal [return] As localityReadResponse)
            MyBase.New
            ' Stores the payload; Nothing is allowed and leads to the element being omitted.
            Me.[return] = [return]
        End Sub
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="SaveResultsResponse", WrapperNamespace:="http://svc.miljoeportalBBoringv200.jupiter.geus.dk/", IsWrapped:=true)>  _
    Partial Public Class SaveResultsResponse
        
        ''' <summary>
        ''' Flat list of results. The XmlElementAttribute name makes every array item its own
        ''' AnalysisStructure element directly under the SaveResultsResponse wrapper, with no
        ''' container element. IsNullable writes Nothing items as nil elements, so for { a, Nothing
        ''' } the body holds two AnalysisStructure elements, the second marked nil. An empty array
        ''' and Nothing both produce no AnalysisStructure elements, so the two look the same on the
        ''' wire.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://svc.miljoeportalBBoringv200.jupiter.geus.dk/", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute("AnalysisStructure", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, IsNullable:=true)>  _
        Public AnalysisStructure As AnalysisStructureType()
        
        ''' <summary>
        ''' AnalysisStructure starts as Nothing, not as an empty array.
        ''' </summary>
        Public Sub New()
            MyBase.New
        End Sub
        
        ''' <summary>
        ''' Takes the whole result array at once.
        ''' </summary>
        Public Sub New(ByVal AnalysisStructure As AnalysisStructureType())
            MyBase.New
            ' Keeps the caller's array as the body; entries may be Nothing because the element is
            ' nullable.
            Me.AnalysisStructure = AnalysisStructure
        End Sub
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="FindResultsResponse", WrapperNamespace:="http://svc.miljoeportalBBoringv200.jupiter.geus.dk/", IsWrapped:=true)>  _
    Partial Public Class FindResultsResponse
        
        ''' <summary>
        ''' Same flat shape as the save reply. Each array entry becomes one AnalysisStructure
        ''' element directly inside FindResultsResponse, and Nothing entries become nil elements.
        ''' Three found results therefore produce three sibling AnalysisStructure elements.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://svc.miljoeportalBBoringv200.jupiter.geus.dk/", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute("AnalysisStructure", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, IsNullable:=true)>  _
        Public AnalysisStructure As AnalysisStructureType()
        
        ''' <summary>
        ''' The array begins as Nothing; callers should check before looping over it.
        ''' </summary>
        Public Sub New()
            MyBase.New
        End Sub
        
        ''' <summary>
        ''' Builds the reply from a ready-made result array.
        ''' </summary>
        Public Sub New(ByVal AnalysisStructure As AnalysisStructureType())
            MyBase.New
            ' Stores the array as the single body member.
            Me.AnalysisStructure = AnalysisStructure
        End Sub
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="BoreholeUpdate", WrapperNamespace:="http://svc.miljoeportalBBoringv200.jupiter.geus.dk/", IsWrapped:=true)>  _
    Partial Public Class BoreholeUpdateRequest
        
        ''' <summary>
        ''' Sent as the unqualified updateStruktur element inside the BoreholeUpdate wrapper. Other
        ''' update requests use this element name too, so only the wrapper tells them apart.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://svc.miljoeportalBBoringv200.jupiter.geus.dk/", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public updateStruktur As boreholeUpdateStruktur
        
        ''' <summary>
        ''' Leaves updateStruktur unset; sending it that way omits the element entirely.
        ''' </summary>
        Public Sub New()
            MyBase.New
        End Sub
        
        ''' <summary>
        ''' Supplies the update data at construction.
        ''' </summary>
        Public Sub New(ByVal updateStruktur As boreholeUpdateStruktur)
            MyBase.New
            ' No validation; the service decides whether the data is acceptable.
            Me.updateStruktur = updateStruktur
        End Sub
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="BoreholeUpdateResponse", WrapperNamespace:="http://svc.miljoeportalBBoringv200.jupiter.geus.dk/", IsWrapped:=true)>  _
    Partial Public Class BoreholeUpdateResponse1
        
        ''' <summary>
        ''' Reply payload from the return element. The 1 suffix keeps the class apart from
        ''' boreholeUpdateResponse under Visual Basic's case-insensitive naming.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://svc.miljoeportalBBoringv200.jupiter.geus.dk/", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public [return] As boreholeUpdateResponse
        
        ''' <summary>
        ''' [return] is Nothing until a reply fills it.
        ''' </summary>
        Public Sub New()
            MyBase.New
        End Sub
        
        ''' <summary>
        ''' Wraps a boreholeUpdateResponse.
        ''' </summary>
        Public Sub New(ByVal [return] As boreholeUpdateResponse)
            MyBase.New
            ' Stores the payload as given.
            Me.[return] = [return]
        End Sub
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="BoreholeDelete", WrapperNamespace:="http://svc.miljoeportalBBoringv200.jupiter.geus.dk/", IsWrapped:=true)>  _
    Partial Public Class BoreholeDeleteRequest
        
        ''' <summary>
        ''' Sent as an unqualified deleteStruktur element holding the borehole delete criteria. The
        ''' element name must stay deleteStruktur, because it is derived from the field name.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://svc.miljoeportalBBoringv200.jupiter.geus.dk/", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public deleteStruktur As boreholeDeleteStruktur
        
        ''' <summary>
        ''' Starts with no delete criteria; an unset field sends an empty BoreholeDelete wrapper.
        ''' </summary>
        Public Sub New()
            MyBase.New
        End Sub
        
        ''' <summary>
        ''' Sets the delete criteria in one step.
        ''' </summary>
        Public Sub New(ByVal deleteStruktur As boreholeDeleteStruktur)
            MyBase.New
            ' Stored without checks.
            Me.deleteStruktur = deleteStruktur
        End Sub
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="BoreholeDeleteResponse", WrapperNamespace:="http://svc.miljoeportalBBoringv200.jupiter.geus.dk/", IsWrapped:=true)>  _
    Partial Public Class BoreholeDeleteResponse1
        
        ''' <summary>
        ''' Payload of the delete reply, read from return. The suffix is needed because
        ''' boreholeDeleteResponse differs from the plain class name only in case.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://svc.miljoeportalBBoringv200.jupiter.geus.dk/", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public [return] As boreholeDeleteResponse
        
        ''' <summary>
        ''' [return] defaults to Nothing.
        ''' </summary>
        Public Sub New()
            MyBase.New
        End Sub
        
        ''' <summary>
        ''' Builds the reply around an existing boreholeDeleteResponse.
        ''' </summary>
        Public Sub New(ByVal [return] As boreholeDeleteResponse)
            MyBase.New
            ' Assigns the payload unchanged.
            Me.[return] = [return]
        End Sub
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="BorhLocalityDelete", WrapperNamespace:="http://svc.miljoeportalBBoringv200.jupiter.geus.dk/", IsWrapped:=true)>  _
    Partial Public Class BorhLocalityDeleteRequest
        
        ''' <summary>
        ''' Carries a borhLocalityDeleteStruktur in an element named deleteStruktur. The XML child
        ''' name is the same as in BoreholeDelete, and only the BorhLocalityDelete wrapper differs.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://svc.miljoeportalBBoringv200.jupiter.geus.dk/", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public deleteStruktur As borhLocalityDeleteStruktur
        
        ''' <summary>
        ''' Leaves deleteStruktur as Nothing.
        ''' </summary>
        Public Sub New()
            MyBase.New
        End Sub
        
        ''' <summary>
        ''' Sets the link to remove at construction.
        ''' </summary>
        Public Sub New(ByVal deleteStruktur As borhLocalityDeleteStruktur)
            MyBase.New
            ' Stored as passed, with no checks.
            Me.deleteStruktur = deleteStruktur
        End Sub
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="BorhLocalityDeleteResponse", WrapperNamespace:="http://svc.miljoeportalBBoringv200.jupiter.geus.dk/", IsWrapped:=true)>  _
    Partial Public Class BorhLocalityDeleteResponse1
        
        ''' <summary>
        ''' Read from the return element of BorhLocalityDeleteResponse. The suffix avoids a
        ''' case-only clash with borhLocalityDeleteResponse.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://svc.miljoeportalBBoringv200.jupiter.geus.dk/", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public [return] As borhLocalityDeleteResponse
        
        ''' <summary>
        ''' [return] starts as Nothing.
        ''' </summary>
        Public Sub New()
            MyBase.New
        End Sub
        
        ''' <summary>
        ''' Wraps an existing borhLocalityDeleteResponse.
        ''' </summary>
        Public Sub New(ByVal [return] As borhLocalityDeleteResponse)
            MyBase.New
            ' Stores the payload without checks.
            Me.[return] = [return]
        End Sub
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="LocalityCreate", WrapperNamespace:="http://svc.miljoeportalBBoringv200.jupiter.geus.dk/", IsWrapped:=true)>  _
    Partial Public Class LocalityCreateRequest
        
        ''' <summary>
        ''' The locality data is sent as an element named createStruktur, derived from the field
        ''' rather than from the localityCreateStruktur type.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://svc.miljoeportalBBoringv200.jupiter.geus.dk/", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public createStruktur As localityCreateStruktur
        
        ''' <summary>
        ''' Starts empty; the element is left out if the field stays Nothing.
        ''' </summary>
        Public Sub New()
            MyBase.New
        End Sub
        
        ''' <summary>
        ''' Supplies the new locality at construction.
        ''' </summary>
        Public Sub New(ByVal createStruktur As localityCreateStruktur)
            MyBase.New
            ' No validation happens here.
            Me.createStruktur = createStruktur
        End Sub
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="LocalityCreateResponse", WrapperNamespace:="http://svc.miljoeportalBBoringv200.jupiter.geus.dk/", IsWrapped:=true)>  _
    Partial Public Class LocalityCreateResponse1
        
        ''' <summary>
        ''' Payload read from return in the LocalityCreateResponse wrapper. The 1 suffix avoids a
        ''' clash with localityCreateResponse under case-insensitive naming.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://svc.miljoeportalBBoringv200.jupiter.geus.dk/", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public [return] As localityCreateResponse
        
        ''' <summary>
        ''' [return] remains Nothing until filled.
        ''' </summary>
        Public Sub New()
            MyBase.New
        End Sub
        
        ''' <summary>
        ''' Wraps a localityCreateResponse.
        ''' </summary>
        Public Sub New(ByVal [return] As localityCreateResponse)
            MyBase.New
            ' Stored as given.
            Me.[return] = [return]
        End Sub
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="LocalityUpdate", WrapperNamespace:="http://svc.miljoeportalBBoringv200.jupiter.geus.dk/", IsWrapped:=true)>  _
    Partial Public Class LocalityUpdateRequest
        
        ''' <summary>
        ''' Sent as updateStruktur, a name shared with other update requests. The LocalityUpdate
        ''' wrapper is what marks this as a locality update.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://svc.miljoeportalBBoringv200.jupiter.geus.dk/", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public updateStruktur As localityUpdateStruktur
        
        ''' <summary>
        ''' Field starts as Nothing.
        ''' </summary>
        Public Sub New()
            MyBase.New
        End Sub
        
        ''' <summary>
        ''' Sets the locality update data in one call.
        ''' </summary>
        Public Sub New(ByVal updateStruktur As localityUpdateStruktur)
            MyBase.New
            ' Assigned without checks.
            Me.updateStruktur = updateStruktur
        End Sub
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="LocalityUpdateResponse", WrapperNamespace:="http://svc.miljoeportalBBoringv200.jupiter.geus.dk/", IsWrapped:=true)>  _
    Partial Public Class LocalityUpdateResponse1
        
        ''' <summary>
        ''' Reply payload from the return element. The suffix keeps the class distinct from
        ''' localityUpdateResponse.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://svc.miljoeportalBBoringv200.jupiter.geus.dk/", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public [return] As localityUpdateResponse
        
        ''' <summary>
        ''' [return] defaults to Nothing.
        ''' </summary>
        Public Sub New()
            MyBase.New
        End Sub
        
        ''' <summary>
        ''' Builds a reply around a localityUpdateResponse.
        ''' </summary>
        Public Sub New(ByVal [return] As localityUpdateResponse)
            MyBase.New
            ' Stores the payload.
            Me.[return] = [return]
        End Sub
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="LocalityDelete", WrapperNamespace:="http://svc.miljoeportalBBoringv200.jupiter.geus.dk/", IsWrapped:=true)>  _
    Partial Public Class LocalityDeleteRequest
        
        ''' <summary>
        ''' localityDeleteStruktur written as a deleteStruktur element inside the LocalityDelete
        ''' wrapper.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://svc.miljoeportalBBoringv200.jupiter.geus.dk/", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public deleteStruktur As localityDeleteStruktur
        
        ''' <summary>
        ''' Leaves the delete criteria unset.
        ''' </summary>
        Public Sub New()
            MyBase.New
        End Sub
        
        ''' <summary>
        ''' Sets the locality to delete at construction.
        ''' </summary>
        Public Sub New(ByVal deleteStruktur As localityDeleteStruktur)
            MyBase.New
            ' Stored without checks.
            Me.deleteStruktur = deleteStruktur
        End Sub
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="LocalityDeleteResponse", WrapperNamespace:="http://svc.miljoeportalBBoringv200.jupiter.geus.dk/", IsWrapped:=true)>  _
    Partial Public Class LocalityDeleteResponse1
        
        ''' <summary>
        ''' Read from return. The suffix prevents a case-only collision with localityDeleteResponse.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://svc.miljoeportalBBoringv200.jupiter.geus.dk/", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public [return] As localityDeleteResponse
        
        ''' <summary>
        ''' [return] begins as Nothing.
        ''' </summary>
        Public Sub New()
            MyBase.New
        End Sub
        
        ''' <summary>
        ''' Wraps an existing localityDeleteResponse.
        ''' </summary>
        Public Sub New(ByVal [return] As localityDeleteResponse)
            MyBase.New
            ' Assigns the payload unchanged.
            Me.[return] = [return]
        End Sub
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="PlantLocalityDelete", WrapperNamespace:="http://svc.miljoeportalBBoringv200.jupiter.geus.dk/", IsWrapped:=true)>  _
    Partial Public Class PlantLocalityDeleteRequest
        
        ''' <summary>
        ''' localityPlantDeleteStruktur sent under the element name deleteStruktur inside the
        ''' PlantLocalityDelete wrapper.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://svc.miljoeportalBBoringv200.jupiter.geus.dk/", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public deleteStruktur As localityPlantDeleteStruktur
        
        ''' <summary>
        ''' Field stays Nothing until set; an unset request sends an empty wrapper.
        ''' </summary>
        Public Sub New()
            MyBase.New
        End Sub
        
        ''' <summary>
        ''' Sets the plant-locality delete criteria at construction.
        ''' </summary>
        Public Sub New(ByVal deleteStruktur As localityPlantDeleteStruktur)
            MyBase.New
            ' Stored without validation.
            Me.deleteStruktur = deleteStruktur
        End Sub
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="PlantLocalityDeleteResponse", WrapperNamespace:="http://svc.miljoeportalBBoringv200.jupiter.geus.dk/", IsWrapped:=true)>  _
    Partial Public Class PlantLocalityDeleteResponse
        
        ''' <summary>
        ''' Payload read from return. No suffix is needed on this class because its name and
        ''' localityPlantDeleteResponse differ in word order, not just case.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://svc.miljoeportalBBoringv200.jupiter.geus.dk/", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public [return] As localityPlantDeleteResponse
        
        ''' <summary>
        ''' [return] starts as Nothing.
        ''' </summary>
        Public Sub New()
            MyBase.New
        End Sub
        
        ''' <summary>
        ''' Wraps a localityPlantDeleteResponse.
        ''' </summary>
        Public Sub New(ByVal [return] As localityPlantDeleteResponse)
            MyBase.New
            ' Stored as passed.
            Me.[return] = [return]
        End Sub
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="SearchBoreholeBoundingBox", WrapperNamespace:="http://svc.miljoeportalBBoringv200.jupiter.geus.dk/", IsWrapped:=true)>  _
    Partial Public Class SearchBoreholeBoundingBoxRequest
        
        ''' <summary>
        ''' Search area sent as an element spelled boundingbox, all lowercase. XML names are
        ''' case-sensitive, so changing the field's case would change the element the service
        ''' receives.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://svc.miljoeportalBBoringv200.jupiter.geus.dk/", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public boundingbox As boreholeBoundingBoxSearchStruktur
        
        ''' <summary>
        ''' Leaves boundingbox as Nothing; the search then goes out with no criteria element.
        ''' </summary>
        Public Sub New()
            MyBase.New
        End Sub
        
        ''' <summary>
        ''' Sets the search box at construction.
        ''' </summary>
        Public Sub New(ByVal boundingbox As boreholeBoundingBoxSearchStruktur)
            MyBase.New
            ' No range or ordering check is made on the box here.
            Me.boundingbox = boundingbox
        End Sub
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="SearchBoreholeBoundingBoxResponse", WrapperNamespace:="http://svc.miljoeportalBBoringv200.jupiter.geus.dk/", IsWrapped:=true)>  _
    Partial Public Class SearchBoreholeBoundingBoxResponse
        
        ''' <summary>
        ''' Search hits read from the return element. The class name and
        ''' boreholeBoundingBoxSearchResponse differ in more than case, so no suffix is needed.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://svc.miljoeportalBBoringv200.jupiter.geus.dk/", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public [return] As boreholeBoundingBoxSearchResponse
        
        ''' <summary>
        ''' [return] is Nothing until the reply is read.
        ''' </summary>
        Public Sub New()
            MyBase.New
        End Sub
        
        ''' <summary>
        ''' Wraps a boreholeBoundingBoxSearchResponse.
        ''' </summary>
        Public Sub New(ByVal [return] As boreholeBoundingBoxSearchResponse)
            MyBase.New
            ' Stores the result without checks.
            Me.[return] = [return]
        End Sub
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="BoreholeEnvironmentUpdate", WrapperNamespace:="http://svc.miljoeportalBBoringv200.jupiter.geus.dk/", IsWrapped:=true)>  _
    Partial Public Class BoreholeEnvironmentUpdateRequest
        
        ''' <summary>
        ''' Sent as an unqualified boreholeEnvironmentUpdateStruktur element; the field and element
        ''' share the type's name.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://svc.miljoeportalBBoringv200.jupiter.geus.dk/", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public boreholeEnvironmentUpdateStruktur As boreholeEnvironmentUpdateStruktur
        
        ''' <summary>
        ''' The field starts as Nothing, which omits the element when sent.
        ''' </summary>
        Public Sub New()
            MyBase.New
        End Sub
        
        ''' <summary>
        ''' Supplies the environment update at construction.
        ''' </summary>
        Public Sub New(ByVal boreholeEnvironmentUpdateStruktur As boreholeEnvironmentUpdateStruktur)
            MyBase.New
            ' Assigned without validation.
            Me.boreholeEnvironmentUpdateStruktur = boreholeEnvironmentUpdateStruktur
        End Sub
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="BoreholeEnvironmentUpdateResponse", WrapperNamespace:="http://svc.miljoeportalBBoringv200.jupiter.geus.dk/", IsWrapped:=true)>  _
    Partial Public Class BoreholeEnvironmentUpdateResponse1
        
        ''' <summary>
        ''' Payload from return. The suffix separates the class from
        ''' boreholeEnvironmentUpdateResponse, which differs only in case.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://svc.miljoeportalBBoringv200.jupiter.geus.dk/", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public [return] As boreholeEnvironmentUpdateResponse
        
        ''' <summary>
        ''' [return] defaults to Nothing.
        ''' </summary>
        Public Sub New()
            MyBase.New
        End Sub
        
        ''' <summary>
        ''' Wraps a boreholeEnvironmentUpdateResponse.
        ''' </summary>
        Public Sub New(ByVal [return] As boreholeEnvironmentUpdateResponse)
            MyBase.New
            ' Stores the payload.
            Me.[return] = [return]
        End Sub
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="BoreholeEnvironmentCreate", WrapperNamespace:="http://svc.miljoeportalBBoringv200.jupiter.geus.dk/", IsWrapped:=true)>  _
    Partial Public Class BoreholeEnvironmentCreateRequest
        
        ''' <summary>
        ''' boreholeEnvironmentCreateStruktur written as the only child of the
        ''' BoreholeEnvironmentCreate wrapper.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://svc.miljoeportalBBoringv200.jupiter.geus.dk/", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public boreholeEnvironmentCreateStruktur As boreholeEnvironmentCreateStruktur
        
        ''' <summary>
        ''' Leaves the create data unset.
        ''' </summary>
        Public Sub New()
            MyBase.New
        End Sub
        
        ''' <summary>
        ''' Sets the create data in one step.
        ''' </summary>
        Public Sub New(ByVal boreholeEnvironmentCreateStruktur As boreholeEnvironmentCreateStruktur)
            MyBase.New
            ' Stored as passed.
            Me.boreholeEnvironmentCreateStruktur = boreholeEnvironmentCreateStruktur
        End Sub
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="BoreholeEnvironmentCreateResponse", WrapperNamespace:="http://svc.miljoeportalBBoringv200.jupiter.geus.dk/", IsWrapped:=true)>  _
    Partial Public Class BoreholeEnvironmentCreateResponse1
        
        ''' <summary>
        ''' Read from return. The 1 suffix is needed because boreholeEnvironmentCreateResponse
        ''' differs from the bare name only by case.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://svc.miljoeportalBBoringv200.jupiter.geus.dk/", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public [return] As boreholeEnvironmentCreateResponse
        
        ''' <summary>
        ''' [return] starts as Nothing.
        ''' </summary>
        Public Sub New()
            MyBase.New
        End Sub
        
        ''' <summary>
        ''' Wraps a boreholeEnvironmentCreateResponse.
        ''' </summary>
        Public Sub New(ByVal [return] As boreholeEnvironmentCreateResponse)
            MyBase.New
            ' Assigned unchanged.
            Me.[return] = [return]
        End Sub
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="BoreholeConstructionRead", WrapperNamespace:="http://svc.miljoeportalBBoringv200.jupiter.geus.dk/", IsWrapped:=true)>  _
    Partial Public Class BoreholeConstructionReadRequest
        
        ''' <summary>
        ''' Read criteria sent as the unqualified boreholeConstructionReadStruktur element.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://svc.miljoeportalBBoringv200.jupiter.geus.dk/", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public boreholeConstructionReadStruktur As boreholeConstructionReadStruktur
        
        ''' <summary>
        ''' Field begins as Nothing; an unset request sends an empty wrapper.
        ''' </summary>
        Public Sub New()
            MyBase.New
        End Sub
        
        ''' <summary>
        ''' Sets the read criteria at construction.
        ''' </summary>
        Public Sub New(ByVal boreholeConstructionReadStruktur As boreholeConstructionReadStruktur)
            MyBase.New
            ' Stored without checks.
            Me.boreholeConstructionReadStruktur = boreholeConstructionReadStruktur
        End Sub
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="BoreholeConstructionReadResponse", WrapperNamespace:="http://svc.miljoeportalBBoringv200.jupiter.geus.dk/", IsWrapped:=true)>  _
    Partial Public Class BoreholeConstructionReadResponse1
        
        ''' <summary>
        ''' Construction data read from the return element. The suffix avoids a case-only name clash
        ''' with boreholeConstructionReadResponse.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://svc.miljoeportalBBoringv200.jupiter.geus.dk/", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public [return] As boreholeConstructionReadResponse
        
        ''' <summary>
        ''' [return] stays Nothing until filled.
        ''' </summary>
        Public Sub New()
            MyBase.New
        End Sub
        
        ''' <summary>
        ''' Wraps a boreholeConstructionReadResponse.
        ''' </summary>
        Public Sub New(ByVal [return] As boreholeConstructionReadResponse)
            MyBase.New
            ' Stores the payload.
            Me.[return] = [return]
        End Sub
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="BoreholeConstructionCreate", WrapperNamespace:="http://svc.miljoeportalBBoringv200.jupiter.geus.dk/", IsWrapped:=true)>  _
    Partial Public Class BoreholeConstructionCreateRequest
        
        ''' <summary>
        ''' Sent as boreholeConstructionCreateStruktur inside the BoreholeConstructionCreate
        ''' wrapper.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://svc.miljoeportalBBoringv200.jupiter.geus.dk/", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public boreholeConstructionCreateStruktur As boreholeConstructionCreateStruktur
        
        ''' <summary>
        ''' Leaves the create data as Nothing.
        ''' </summary>
        Public Sub New()
            MyBase.New
        End Sub
        
        ''' <summary>
        ''' Sets the construction data to create.
        ''' </summary>
        Public Sub New(ByVal boreholeConstructionCreateStruktur As boreholeConstructionCreateStruktur)
            MyBase.New
            ' Assigned without validation.
            Me.boreholeConstructionCreateStruktur = boreholeConstructionCreateStruktur
        End Sub
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="BoreholeConstructionCreateResponse", WrapperNamespace:="http://svc.miljoeportalBBoringv200.jupiter.geus.dk/", IsWrapped:=true)>  _
    Partial Public Class BoreholeConstructionCreateResponse1
        
        ''' <summary>
        ''' Payload from return. The suffix keeps the class apart from
        ''' boreholeConstructionCreateResponse.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://svc.miljoeportalBBoringv200.jupiter.geus.dk/", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public [return] As boreholeConstructionCreateResponse
        
        ''' <summary>
        ''' [return] defaults to Nothing.
        ''' </summary>
        Public Sub New()
            MyBase.New
        End Sub
        
        ''' <summary>
        ''' Wraps a boreholeConstructionCreateResponse.
        ''' </summary>
        Public Sub New(ByVal [return] As boreholeConstructionCreateResponse)
            MyBase.New
            ' Stored as given.
            Me.[return] = [return]
        End Sub
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="BoreholeConstructionUpdate", WrapperNamespace:="http://svc.miljoeportalBBoringv200.jupiter.geus.dk/", IsWrapped:=true)>  _
    Partial Public Class BoreholeConstructionUpdateRequest
        
        ''' <summary>
        ''' Sent as the unqualified boreholeConstructionUpdateStruktur element.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://svc.miljoeportalBBoringv200.jupiter.geus.dk/", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public boreholeConstructionUpdateStruktur As boreholeConstructionUpdateStruktur
        
        ''' <summary>
        ''' Field starts as Nothing.
        ''' </summary>
        Public Sub New()
            MyBase.New
        End Sub
        
        ''' <summary>
        ''' Sets the construction update at construction time.
        ''' </summary>
        Public Sub New(ByVal boreholeConstructionUpdateStruktur As boreholeConstructionUpdateStruktur)
            MyBase.New
            ' No checks are made here.
            Me.boreholeConstructionUpdateStruktur = boreholeConstructionUpdateStruktur
        End Sub
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="BoreholeConstructionUpdateResponse", WrapperNamespace:="http://svc.miljoeportalBBoringv200.jupiter.geus.dk/", IsWrapped:=true)>  _
    Partial Public Class BoreholeConstructionUpdateResponse1
        
        ''' <summary>
        ''' Read from return. The suffix prevents a clash with boreholeConstructionUpdateResponse,
        ''' which differs only by case.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://svc.miljoeportalBBoringv200.jupiter.geus.dk/", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public [return] As boreholeConstructionUpdateResponse
        
        ''' <summary>
        ''' [return] is Nothing until set.
        ''' </summary>
        Public Sub New()
            MyBase.New
        End Sub
        
        ''' <summary>
        ''' Wraps a boreholeConstructionUpdateResponse.
        ''' </summary>
        Public Sub New(ByVal [return] As boreholeConstructionUpdateResponse)
            MyBase.New
            ' Stores the payload.
            Me.[return] = [return]
        End Sub
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="BoreholeGeologyCreate", WrapperNamespace:="http://svc.miljoeportalBBoringv200.jupiter.geus.dk/", IsWrapped:=true)>  _
    Partial Public Class BoreholeGeologyCreateRequest
        
        ''' <summary>
        ''' Geology create data written as an unqualified boreholeGeologyCreateStruktur element.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://svc.miljoeportalBBoringv200.jupiter.geus.dk/", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public boreholeGeologyCreateStruktur As boreholeGeologyCreateStruktur
        
        ''' <summary>
        ''' Leaves the field unset; the element is then omitted.
        ''' </summary>
        Public Sub New()
            MyBase.New
        End Sub
        
        ''' <summary>
        ''' Sets the geology data to create.
        ''' </summary>
        Public Sub New(ByVal boreholeGeologyCreateStruktur As boreholeGeologyCreateStruktur)
            MyBase.New
            ' Stored as passed.
            Me.boreholeGeologyCreateStruktur = boreholeGeologyCreateStruktur
        End Sub
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="BoreholeGeologyCreateResponse", WrapperNamespace:="http://svc.miljoeportalBBoringv200.jupiter.geus.dk/", IsWrapped:=true)>  _
    Partial Public Class BoreholeGeologyCreateResponse1
        
        ''' <summary>
        ''' Payload from return. The 1 suffix avoids a case-insensitive clash with
        ''' boreholeGeologyCreateResponse.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://svc.miljoeportalBBoringv200.jupiter.geus.dk/", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public [return] As boreholeGeologyCreateResponse
        
        ''' <summary>
        ''' [return] defaults to Nothing.
        ''' </summary>
        Public Sub New()
            MyBase.New
        End Sub
        
        ''' <summary>
        ''' Wraps a boreholeGeologyCreateResponse.
        ''' </summary>
        Public Sub New(ByVal [return] As boreholeGeologyCreateResponse)
            MyBase.New
            ' Assigned without checks.
            Me.[return] = [return]
        End Sub
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="BoreholeGeologyUpdate", WrapperNamespace:="http://svc.miljoeportalBBoringv200.jupiter.geus.dk/", IsWrapped:=true)>  _
    Partial Public Class BoreholeGeologyUpdateRequest
        
        ''' <summary>
        ''' Sent as boreholeGeologyUpdateStruktur inside the BoreholeGeologyUpdate wrapper.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://svc.miljoeportalBBoringv200.jupiter.geus.dk/", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public boreholeGeologyUpdateStruktur As boreholeGeologyUpdateStruktur
        
        ''' <summary>
        ''' Starts with the update data unset.
        ''' </summary>
        Public Sub New()
            MyBase.New
        End Sub
        
        ''' <summary>
        ''' Sets the geology update in one step.
        ''' </summary>
        Public Sub New(ByVal boreholeGeologyUpdateStruktur As boreholeGeologyUpdateStruktur)
            MyBase.New
            ' Stored without validation.
            Me.boreholeGeologyUpdateStruktur = boreholeGeologyUpdateStruktur
        End Sub
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="BoreholeGeologyUpdateResponse", WrapperNamespace:="http://svc.miljoeportalBBoringv200.jupiter.geus.dk/", IsWrapped:=true)>  _
    Partial Public Class BoreholeGeologyUpdateResponse1
        
        ''' <summary>
        ''' Read from return. The suffix keeps the class name apart from
        ''' boreholeGeologyUpdateResponse.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://svc.miljoeportalBBoringv200.jupiter.geus.dk/", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public [return] As boreholeGeologyUpdateResponse
        
        ''' <summary>
        ''' [return] starts as Nothing.
        ''' </summary>
        Public Sub New()
            MyBase.New
        End Sub
        
        ''' <summary>
        ''' Wraps a boreholeGeologyUpdateResponse.
        ''' </summary>
        Public Sub New(ByVal [return] As boreholeGeologyUpdateResponse)
            MyBase.New
            ' Stores the payload.
            Me.[return] = [return]
        End Sub
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="BoreholeGeologyFossilsDelete", WrapperNamespace:="http://svc.miljoeportalBBoringv200.jupiter.geus.dk/", IsWrapped:=true)>  _
    Partial Public Class BoreholeGeologyFossilsDeleteRequest
        
        ''' <summary>
        ''' Carries a boreholeFossilsDeleteStruktur, but the element is named
        ''' boreholeGeologyFossilsDeleteStruktur after the field. Matching the type name would break
        ''' the request.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://svc.miljoeportalBBoringv200.jupiter.geus.dk/", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public boreholeGeologyFossilsDeleteStruktur As boreholeFossilsDeleteStruktur
        
        ''' <summary>
        ''' Field begins as Nothing.
        ''' </summary>
        Public Sub New()
            MyBase.New
        End Sub
        
        ''' <summary>
        ''' Sets the fossils to delete at construction.
        ''' </summary>
        Public Sub New(ByVal boreholeGeologyFossilsDeleteStruktur As boreholeFossilsDeleteStruktur)
            MyBase.New
            ' Stored as given.
            Me.boreholeGeologyFossilsDeleteStruktur = boreholeGeologyFossilsDeleteStruktur
        End Sub
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="BoreholeGeologyFossilsDeleteResponse", WrapperNamespace:="http://svc.miljoeportalBBoringv200.jupiter.geus.dk/", IsWrapped:=true)>  _
    Partial Public Class BoreholeGeologyFossilsDeleteResponse
        
        ''' <summary>
        ''' Payload from return. The class name and boreholeFossilsDeleteResponse differ by the
        ''' Geology word, so no suffix is needed.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://svc.miljoeportalBBoringv200.jupiter.geus.dk/", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public [return] As boreholeFossilsDeleteResponse
        
        ''' <summary>
        ''' [return] defaults to Nothing.
        ''' </summary>
        Public Sub New()
            MyBase.New
        End Sub
        
        ''' <summary>
        ''' Wraps a boreholeFossilsDeleteResponse.
        ''' </summary>
        Public Sub New(ByVal [return] As boreholeFossilsDeleteResponse)
            MyBase.New
            ' Assigned unchanged.
            Me.[return] = [return]
        End Sub
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="SampleSiteCreate", WrapperNamespace:="http://svc.miljoeportalBBoringv200.jupiter.geus.dk/", IsWrapped:=true)>  _
    Partial Public Class SampleSiteCreateRequest
        
        ''' <summary>
        ''' Sent as an unqualified sampleSiteCreateStruktur element, the only child of
        ''' SampleSiteCreate.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://svc.miljoeportalBBoringv200.jupiter.geus.dk/", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public sampleSiteCreateStruktur As sampleSiteCreateStruktur
        
        ''' <summary>
        ''' Leaves the site data unset; an unset request omits the element.
        ''' </summary>
        Public Sub New()
            MyBase.New
        End Sub
        
        ''' <summary>
        ''' Sets the new sample site data.
        ''' </summary>
        Public Sub New(ByVal sampleSiteCreateStruktur As sampleSiteCreateStruktur)
            MyBase.New
            ' Stored without checks.
            Me.sampleSiteCreateStruktur = sampleSiteCreateStruktur
        End Sub
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="SampleSiteCreateResponse", WrapperNamespace:="http://svc.miljoeportalBBoringv200.jupiter.geus.dk/", IsWrapped:=true)>  _
    Partial Public Class SampleSiteCreateResponse1
        
        ''' <summary>
        ''' Payload from return. The suffix avoids a case-only clash with sampleSiteCreateResponse.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://svc.miljoeportalBBoringv200.jupiter.geus.dk/", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public [return] As sampleSiteCreateResponse
        
        ''' <summary>
        ''' [return] is Nothing until a reply fills it.
        ''' </summary>
        Public Sub New()
            MyBase.New
        End Sub
        
        ''' <summary>
        ''' Wraps a sampleSiteCreateResponse.
        ''' </summary>
        Public Sub New(ByVal [return] As sampleSiteCreateResponse)
            MyBase.New
            ' Stores the payload.
            Me.[return] = [return]
        End Sub
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="SampleSiteRead", WrapperNamespace:="http://svc.miljoeportalBBoringv200.jupiter.geus.dk/", IsWrapped:=true)>  _
    Partial Public Class SampleSiteReadRequest
        
        ''' <summary>
        ''' Read criteria sent as sampleSiteReadStruktur.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://svc.miljoeportalBBoringv200.jupiter.geus.dk/", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public sampleSiteReadStruktur As sampleSiteReadStruktur
        
        ''' <summary>
        ''' Field starts as Nothing.
        ''' </summary>
        Public Sub New()
            MyBase.New
        End Sub
        
        ''' <summary>
        ''' Sets the read criteria at construction.
        ''' </summary>
        Public Sub New(ByVal sampleSiteReadStruktur As sampleSiteReadStruktur)
            MyBase.New
            ' Stored as passed.
            Me.sampleSiteReadStruktur = sampleSiteReadStruktur
        End Sub
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="SampleSiteReadResponse", WrapperNamespace:="http://svc.miljoeportalBBoringv200.jupiter.geus.dk/", IsWrapped:=true)>  _
    Partial Public Class SampleSiteReadResponse1
        
        ''' <summary>
        ''' Sample site data read from return. The suffix separates the class from
        ''' sampleSiteReadResponse.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://svc.miljoeportalBBoringv200.jupiter.geus.dk/", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public [return] As sampleSiteReadResponse
        
        ''' <summary>
        ''' [return] starts as Nothing.
        ''' </summary>
        Public Sub New()
            MyBase.New
        End Sub
        
        ''' <summary>
        ''' Wraps a sampleSiteReadResponse.
        ''' </summary>
        Public Sub New(ByVal [return] As sampleSiteReadResponse)
            MyBase.New
            ' Assigned without checks.
            Me.[return] = [return]
        End Sub
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="SampleSiteUpdate", WrapperNamespace:="http://svc.miljoeportalBBoringv200.jupiter.geus.dk/", IsWrapped:=true)>  _
    Partial Public Class SampleSiteUpdateRequest
        
        ''' <summary>
        ''' Sent as sampleSiteUpdateStruktur inside the SampleSiteUpdate wrapper.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://svc.miljoeportalBBoringv200.jupiter.geus.dk/", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public sampleSiteUpdateStruktur As sampleSiteUpdateStruktur
        
        ''' <summary>
        ''' Leaves the update unset.
        ''' </summary>
        Public Sub New()
            MyBase.New
        End Sub
        
        ''' <summary>
        ''' Sets the update data in one call.
        ''' </summary>
        Public Sub New(ByVal sampleSiteUpdateStruktur As sampleSiteUpdateStruktur)
            MyBase.New
            ' No validation occurs here.
            Me.sampleSiteUpdateStruktur = sampleSiteUpdateStruktur
        End Sub
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="SampleSiteUpdateResponse", WrapperNamespace:="http://svc.miljoeportalBBoringv200.jupiter.geus.dk/", IsWrapped:=true)>  _
    Partial Public Class SampleSiteUpdateResponse1
        
        ''' <summary>
        ''' Read from return. The 1 suffix keeps the class apart from sampleSiteUpdateResponse.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://svc.miljoeportalBBoringv200.jupiter.geus.dk/", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public [return] As sampleSiteUpdateResponse
        
        ''' <summary>
        ''' [return] defaults to Nothing.
        ''' </summary>
        Public Sub New()
            MyBase.New
        End Sub
        
        ''' <summary>
        ''' Wraps a sampleSiteUpdateResponse.
        ''' </summary>
        Public Sub New(ByVal [return] As sampleSiteUpdateResponse)
            MyBase.New
            ' Stores the payload.
            Me.[return] = [return]
        End Sub
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="SampleSiteDelete", WrapperNamespace:="http://svc.miljoeportalBBoringv200.jupiter.geus.dk/", IsWrapped:=true)>  _
    Partial Public Class SampleSiteDeleteRequest
        
        ''' <summary>
        ''' Delete criteria written as an unqualified sampleSiteDeleteStruktur element.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://svc.miljoeportalBBoringv200.jupiter.geus.dk/", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public sampleSiteDeleteStruktur As sampleSiteDeleteStruktur
        
        ''' <summary>
        ''' Field begins as Nothing; the element is omitted if left unset.
        ''' </summary>
        Public Sub New()
            MyBase.New
        End Sub
        
        ''' <summary>
        ''' Sets the site to delete.
        ''' </summary>
        Public Sub New(ByVal sampleSiteDeleteStruktur As sampleSiteDeleteStruktur)
            MyBase.New
            ' Stored as given.
            Me.sampleSiteDeleteStruktur = sampleSiteDeleteStruktur
        End Sub
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="SampleSiteDeleteResponse", WrapperNamespace:="http://svc.miljoeportalBBoringv200.jupiter.geus.dk/", IsWrapped:=true)>  _
    Partial Public Class SampleSiteDeleteResponse1
        
        ''' <summary>
        ''' Payload from return. The suffix avoids a case-insensitive clash with
        ''' sampleSiteDeleteResponse.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://svc.miljoeportalBBoringv200.jupiter.geus.dk/", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public [return] As sampleSiteDeleteResponse
        
        ''' <summary>
        ''' [return] starts as Nothing.
        ''' </summary>
        Public Sub New()
            MyBase.New
        End Sub
        
        ''' <summary>
        ''' Wraps a sampleSiteDeleteResponse.
        ''' </summary>
        Public Sub New(ByVal [return] As sampleSiteDeleteResponse)
            MyBase.New
            ' Assigned unchanged.
            Me.[return] = [return]
        End Sub
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="SampleSiteLocalityDelete", WrapperNamespace:="http://svc.miljoeportalBBoringv200.jupiter.geus.dk/", IsWrapped:=true)>  _
    Partial Public Class SampleSiteLocalityDeleteRequest
        
        ''' <summary>
        ''' Sent as sampleSiteLocalityDeleteStruktur, naming the site–locality link to remove.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://svc.miljoeportalBBoringv200.jupiter.geus.dk/", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public sampleSiteLocalityDeleteStruktur As sampleSiteLocalityDeleteStruktur
        
        ''' <summary>
        ''' Leaves the link criteria unset.
        ''' </summary>
        Public Sub New()
            MyBase.New
        End Sub
        
        ''' <summary>
        ''' Sets the link criteria at construction.
        ''' </summary>
        Public Sub New(ByVal sampleSiteLocalityDeleteStruktur As sampleSiteLocalityDeleteStruktur)
            MyBase.New
            ' Stored without checks.
            Me.sampleSiteLocalityDeleteStruktur = sampleSiteLocalityDeleteStruktur
        End Sub
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="SampleSiteLocalityDeleteResponse", WrapperNamespace:="http://svc.miljoeportalBBoringv200.jupiter.geus.dk/", IsWrapped:=true)>  _
    Partial Public Class SampleSiteLocalityDeleteResponse1
        
        ''' <summary>
        ''' Read from return. The suffix keeps the class distinct from
        ''' sampleSiteLocalityDeleteResponse.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://svc.miljoeportalBBoringv200.jupiter.geus.dk/", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public [return] As sampleSiteLocalityDeleteResponse
        
        ''' <summary>
        ''' [return] defaults to Nothing.
        ''' </summary>
        Public Sub New()
            MyBase.New
        End Sub
        
        ''' <summary>
        ''' Wraps a sampleSiteLocalityDeleteResponse.
        ''' </summary>
        Public Sub New(ByVal [return] As sampleSiteLocalityDeleteResponse)
            MyBase.New
            ' Stores the payload.
            Me.[return] = [return]
        End Sub
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="WaterSampleRead", WrapperNamespace:="http://svc.miljoeportalBBoringv200.jupiter.geus.dk/", IsWrapped:=true)>  _
    Partial Public Class WaterSampleReadRequest
        
        ''' <summary>
        ''' Water sample read criteria sent as waterSampleReadStruktur.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://svc.miljoeportalBBoringv200.jupiter.geus.dk/", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public waterSampleReadStruktur As waterSampleReadStruktur
        
        ''' <summary>
        ''' Field starts as Nothing.
        ''' </summary>
        Public Sub New()
            MyBase.New
        End Sub
        
        ''' <summary>
        ''' Sets the read criteria in one step.
        ''' </summary>
        Public Sub New(ByVal waterSampleReadStruktur As waterSampleReadStruktur)
            MyBase.New
            ' Stored as passed.
            Me.waterSampleReadStruktur = waterSampleReadStruktur
        End Sub
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="WaterSampleReadResponse", WrapperNamespace:="http://svc.miljoeportalBBoringv200.jupiter.geus.dk/", IsWrapped:=true)>  _
    Partial Public Class WaterSampleReadResponse1
        
        ''' <summary>
        ''' Sample data read from return. The 1 suffix is needed because waterSampleReadResponse
        ''' differs only in case.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://svc.miljoeportalBBoringv200.jupiter.geus.dk/", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public [return] As waterSampleReadResponse
        
        ''' <summary>
        ''' [return] is Nothing until filled.
        ''' </summary>
        Public Sub New()
            MyBase.New
        End Sub
        
        ''' <summary>
        ''' Wraps a waterSampleReadResponse.
        ''' </summary>
        Public Sub New(ByVal [return] As waterSampleReadResponse)
            MyBase.New
            ' Assigned without checks.
            Me.[return] = [return]
        End Sub
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="WaterSampleUpdate", WrapperNamespace:="http://svc.miljoeportalBBoringv200.jupiter.geus.dk/", IsWrapped:=true)>  _
    Partial Public Class WaterSampleUpdateRequest
        
        ''' <summary>
        ''' Sent as waterSampleUpdateStruktur inside the WaterSampleUpdate wrapper.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://svc.miljoeportalBBoringv200.jupiter.geus.dk/", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public waterSampleUpdateStruktur As waterSampleUpdateStruktur
        
        ''' <summary>
        ''' Leaves the update unset; the element is then left out.
        ''' </summary>
        Public Sub New()
            MyBase.New
        End Sub
        
        ''' <summary>
        ''' Sets the update data at construction.
        ''' </summary>
        Public Sub New(ByVal waterSampleUpdateStruktur As waterSampleUpdateStruktur)
            MyBase.New
            ' No validation on this side.
            Me.waterSampleUpdateStruktur = waterSampleUpdateStruktur
        End Sub
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="WaterSampleUpdateResponse", WrapperNamespace:="http://svc.miljoeportalBBoringv200.jupiter.geus.dk/", IsWrapped:=true)>  _
    Partial Public Class WaterSampleUpdateResponse1
        
        ''' <summary>
        ''' Payload from return. The suffix avoids a clash with waterSampleUpdateResponse.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://svc.miljoeportalBBoringv200.jupiter.geus.dk/", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public [return] As waterSampleUpdateResponse
        
        ''' <summary>
        ''' [return] starts as Nothing.
        ''' </summary>
        Public Sub New()
            MyBase.New
        End Sub
        
        ''' <summary>
        ''' Wraps a waterSampleUpdateResponse.
        ''' </summary>
        Public Sub New(ByVal [return] As waterSampleUpdateResponse)
            MyBase.New
            ' Stores the payload.
            Me.[return] = [return]
        End Sub
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="WaterSampleDelete", WrapperNamespace:="http://svc.miljoeportalBBoringv200.jupiter.geus.dk/", IsWrapped:=true)>  _
    Partial Public Class WaterSampleDeleteRequest
        
        ''' <summary>
        ''' Delete criteria written as waterSampleDeleteStruktur.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://svc.miljoeportalBBoringv200.jupiter.geus.dk/", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public waterSampleDeleteStruktur As waterSampleDeleteStruktur
        
        ''' <summary>
        ''' Field begins as Nothing.
        ''' </summary>
        Public Sub New()
            MyBase.New
        End Sub
        
        ''' <summary>
        ''' Sets the sample to delete.
        ''' </summary>
        Public Sub New(ByVal waterSampleDeleteStruktur As waterSampleDeleteStruktur)
            MyBase.New
            ' Stored as given.
            Me.waterSampleDeleteStruktur = waterSampleDeleteStruktur
        End Sub
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="WaterSampleDeleteResponse", WrapperNamespace:="http://svc.miljoeportalBBoringv200.jupiter.geus.dk/", IsWrapped:=true)>  _
    Partial Public Class WaterSampleDeleteResponse1
        
        ''' <summary>
        ''' Read from return. The suffix separates the class from waterSampleDeleteResponse under
        ''' case-insensitive naming.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://svc.miljoeportalBBoringv200.jupiter.geus.dk/", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public [return] As waterSampleDeleteResponse
        
        ''' <summary>
        ''' [return] defaults to Nothing.
        ''' </summary>
        Public Sub New()
            MyBase.New
        End Sub
        
        ''' <summary>
        ''' Wraps a waterSampleDeleteResponse.
        ''' </summary>
        Public Sub New(ByVal [return] As waterSampleDeleteResponse)
            MyBase.New
            ' Assigned unchanged.
            Me.[return] = [return]
        End Sub
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="SoilSampleCreate", WrapperNamespace:="http://svc.miljoeportalBBoringv200.jupiter.geus.dk/", IsWrapped:=true)>  _
    Partial Public Class SoilSampleCreateRequest
        
        ''' <summary>
        ''' Soil sample data sent as an unqualified soilSampleCreateStruktur element.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://svc.miljoeportalBBoringv200.jupiter.geus.dk/", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public soilSampleCreateStruktur As soilSampleCreateStruktur
        
        ''' <summary>
        ''' Leaves the sample data unset.
        ''' </summary>
        Public Sub New()
            MyBase.New
        End Sub
        
        ''' <summary>
        ''' Sets the new soil sample.
        ''' </summary>
        Public Sub New(ByVal soilSampleCreateStruktur As soilSampleCreateStruktur)
            MyBase.New
            ' Stored without checks.
            Me.soilSampleCreateStruktur = soilSampleCreateStruktur
        End Sub
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="SoilSampleCreateResponse", WrapperNamespace:="http://svc.miljoeportalBBoringv200.jupiter.geus.dk/", IsWrapped:=true)>  _
    Partial Public Class SoilSampleCreateResponse1
        
        ''' <summary>
        ''' Payload from return. The 1 suffix avoids a case-only clash with
        ''' soilSampleCreateResponse.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://svc.miljoeportalBBoringv200.jupiter.geus.dk/", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public [return] As soilSampleCreateResponse
        
        ''' <summary>
        ''' [return] is Nothing until set.
        ''' </summary>
        Public Sub New()
            MyBase.New
        End Sub
        
        ''' <summary>
        ''' Wraps a soilSampleCreateResponse.
        ''' </summary>
        Public Sub New(ByVal [return] As soilSampleCreateResponse)
            MyBase.New
            ' Stores the payload.
            Me.[return] = [return]
        End Sub
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="SoilSampleRead", WrapperNamespace:="http://svc.miljoeportalBBoringv200.jupiter.geus.dk/", IsWrapped:=true)>  _
    Partial Public Class SoilSampleReadRequest
        
        ''' <summary>
        ''' Read criteria sent as soilSampleReadStruktur.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://svc.miljoeportalBBoringv200.jupiter.geus.dk/", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public soilSampleReadStruktur As soilSampleReadStruktur
        
        ''' <summary>
        ''' Field starts as Nothing; an unset request sends an empty wrapper.
        ''' </summary>
        Public Sub New()
            MyBase.New
        End Sub
        
        ''' <summary>
        ''' Sets the criteria at construction.
        ''' </summary>
        Public Sub New(ByVal soilSampleReadStruktur As soilSampleReadStruktur)
            MyBase.New
            ' Stored as passed.
            Me.soilSampleReadStruktur = soilSampleReadStruktur
        End Sub
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="SoilSampleReadResponse", WrapperNamespace:="http://svc.miljoeportalBBoringv200.jupiter.geus.dk/", IsWrapped:=true)>  _
    Partial Public Class SoilSampleReadResponse1
        
        ''' <summary>
        ''' Read from return. The suffix keeps the class apart from soilSampleReadResponse.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://svc.miljoeportalBBoringv200.jupiter.geus.dk/", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public [return] As soilSampleReadResponse
        
        ''' <summary>
        ''' [return] starts as Nothing.
        ''' </summary>
        Public Sub New()
            MyBase.New
        End Sub
        
        ''' <summary>
        ''' Wraps a soilSampleReadResponse.
        ''' </summary>
        Public Sub New(ByVal [return] As soilSampleReadResponse)
            MyBase.New
            ' Assigned without checks.
            Me.[return] = [return]
        End Sub
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="SoilSampleUpdate", WrapperNamespace:="http://svc.miljoeportalBBoringv200.jupiter.geus.dk/", IsWrapped:=true)>  _
    Partial Public Class SoilSampleUpdateRequest
        
        ''' <summary>
        ''' Sent as soilSampleUpdateStruktur inside the SoilSampleUpdate wrapper.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://svc.miljoeportalBBoringv200.jupiter.geus.dk/", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public soilSampleUpdateStruktur As soilSampleUpdateStruktur
        
        ''' <summary>
        ''' Leaves the update unset.
        ''' </summary>
        Public Sub New()
            MyBase.New
        End Sub
        
        ''' <summary>
        ''' Sets the update data in one call.
        ''' </summary>
        Public Sub New(ByVal soilSampleUpdateStruktur As soilSampleUpdateStruktur)
            MyBase.New
            ' No validation here.
            Me.soilSampleUpdateStruktur = soilSampleUpdateStruktur
        End Sub
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="SoilSampleUpdateResponse", WrapperNamespace:="http://svc.miljoeportalBBoringv200.jupiter.geus.dk/", IsWrapped:=true)>  _
    Partial Public Class SoilSampleUpdateResponse1
        
        ''' <summary>
        ''' Payload from return. The suffix avoids a clash with soilSampleUpdateResponse.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://svc.miljoeportalBBoringv200.jupiter.geus.dk/", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public [return] As soilSampleUpdateResponse
        
        ''' <summary>
        ''' [return] defaults to Nothing.
        ''' </summary>
        Public Sub New()
            MyBase.New
        End Sub
        
        ''' <summary>
        ''' Wraps a soilSampleUpdateResponse.
        ''' </summary>
        Public Sub New(ByVal [return] As soilSampleUpdateResponse)
            MyBase.New
            ' Stores the payload.
            Me.[return] = [return]
        End Sub
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="SoilSampleDelete", WrapperNamespace:="http://svc.miljoeportalBBoringv200.jupiter.geus.dk/", IsWrapped:=true)>  _
    Partial Public Class SoilSampleDeleteRequest
        
        ''' <summary>
        ''' Delete criteria written as soilSampleDeleteStruktur.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://svc.miljoeportalBBoringv200.jupiter.geus.dk/", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public soilSampleDeleteStruktur As soilSampleDeleteStruktur
        
        ''' <summary>
        ''' Field begins as Nothing.
        ''' </summary>
        Public Sub New()
            MyBase.New
        End Sub
        
        ''' <summary>
        ''' Sets the soil sample to delete.
        ''' </summary>
        Public Sub New(ByVal soilSampleDeleteStruktur As soilSampleDeleteStruktur)
            MyBase.New
            ' Stored as given.
            Me.soilSampleDeleteStruktur = soilSampleDeleteStruktur
        End Sub
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="SoilSampleDeleteResponse", WrapperNamespace:="http://svc.miljoeportalBBoringv200.jupiter.geus.dk/", IsWrapped:=true)>  _
    Partial Public Class SoilSampleDeleteResponse1
        
        ''' <summary>
        ''' Read from return. The suffix separates the class from soilSampleDeleteResponse.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://svc.miljoeportalBBoringv200.jupiter.geus.dk/", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public [return] As soilSampleDeleteResponse
        
        ''' <summary>
        ''' [return] starts as Nothing.
        ''' </summary>
        Public Sub New()
            MyBase.New
        End Sub
        
        ''' <summary>
        ''' Wraps a soilSampleDeleteResponse.
        ''' </summary>
        Public Sub New(ByVal [return] As soilSampleDeleteResponse)
            MyBase.New
            ' Assigned unchanged.
            Me.[return] = [return]
        End Sub
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="AirSampleCreate", WrapperNamespace:="http://svc.miljoeportalBBoringv200.jupiter.geus.dk/", IsWrapped:=true)>  _
    Partial Public Class AirSampleCreateRequest
        
        ''' <summary>
        ''' The only request here whose element is named arg0. The serializer takes the field name
        ''' as the element name, so the body is AirSampleCreate containing arg0. Renaming the field
        ''' to match its airSampleCreateStruktur type would send an element the service does not
        ''' know.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://svc.miljoeportalBBoringv200.jupiter.geus.dk/", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public arg0 As airSampleCreateStruktur
        
        ''' <summary>
        ''' Leaves arg0 as Nothing; an unset request omits the element.
        ''' </summary>
        Public Sub New()
            MyBase.New
        End Sub
        
        ''' <summary>
        ''' Sets the air sample data; the parameter keeps the arg0 name to match the field.
        ''' </summary>
        Public Sub New(ByVal arg0 As airSampleCreateStruktur)
            MyBase.New
            ' Stored without checks.
            Me.arg0 = arg0
        End Sub
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="AirSampleCreateResponse", WrapperNamespace:="http://svc.miljoeportalBBoringv200.jupiter.geus.dk/", IsWrapped:=true)>  _
    Partial Public Class AirSampleCreateResponse1
        
        ''' <summary>
        ''' Payload from return. The 1 suffix avoids a case-only clash with airSampleCreateResponse.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://svc.miljoeportalBBoringv200.jupiter.geus.dk/", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public [return] As airSampleCreateResponse
        
        ''' <summary>
        ''' [return] is Nothing until filled.
        ''' </summary>
        Public Sub New()
            MyBase.New
        End Sub
        
        ''' <summary>
        ''' Wraps an airSampleCreateResponse.
        ''' </summary>
        Public Sub New(ByVal [return] As airSampleCreateResponse)
            MyBase.New
            ' Stores the payload.
            Me.[return] = [return]
        End Sub
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="AirSampleRead", WrapperNamespace:="http://svc.miljoeportalBBoringv200.jupiter.geus.dk/", IsWrapped:=true)>  _
    Partial Public Class AirSampleReadRequest
        
        ''' <summary>
        ''' Read criteria sent as airSampleReadStruktur, named after its type unlike the create
        ''' call's arg0.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://svc.miljoeportalBBoringv200.jupiter.geus.dk/", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public airSampleReadStruktur As airSampleReadStruktur
        
        ''' <summary>
        ''' Field starts as Nothing.
        ''' </summary>
        Public Sub New()
            MyBase.New
        End Sub
        
        ''' <summary>
        ''' Sets the read criteria at construction.
        ''' </summary>
        Public Sub New(ByVal airSampleReadStruktur As airSampleReadStruktur)
            MyBase.New
            ' Stored as passed.
            Me.airSampleReadStruktur = airSampleReadStruktur
        End Sub
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="AirSampleReadResponse", WrapperNamespace:="http://svc.miljoeportalBBoringv200.jupiter.geus.dk/", IsWrapped:=true)>  _
    Partial Public Class AirSampleReadResponse1
        
        ''' <summary>
        ''' Read from return. The suffix keeps the class apart from airSampleReadResponse.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://svc.miljoeportalBBoringv200.jupiter.geus.dk/", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public [return] As airSampleReadResponse
        
        ''' <summary>
        ''' [return] starts as Nothing.
        ''' </summary>
        Public Sub New()
            MyBase.New
        End Sub
        
        ''' <summary>
        ''' Wraps an airSampleReadResponse.
        ''' </summary>
        Public Sub New(ByVal [return] As airSampleReadResponse)
            MyBase.New
            ' Assigned without checks.
            Me.[return] = [return]
        End Sub
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="AirSampleUpdate", WrapperNamespace:="http://svc.miljoeportalBBoringv200.jupiter.geus.dk/", IsWrapped:=true)>  _
    Partial Public Class AirSampleUpdateRequest
        
        ''' <summary>
        ''' Sent as airSampleUpdateStruktur inside the AirSampleUpdate wrapper.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://svc.miljoeportalBBoringv200.jupiter.geus.dk/", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public airSampleUpdateStruktur As airSampleUpdateStruktur
        
        ''' <summary>
        ''' Leaves the update unset.
        ''' </summary>
        Public Sub New()
            MyBase.New
        End Sub
        
        ''' <summary>
        ''' Sets the update data in one step.
        ''' </summary>
        Public Sub New(ByVal airSampleUpdateStruktur As airSampleUpdateStruktur)
            MyBase.New
            ' No validation here.
            Me.airSampleUpdateStruktur = airSampleUpdateStruktur
        End Sub
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="AirSampleUpdateResponse", WrapperNamespace:="http://svc.miljoeportalBBoringv200.jupiter.geus.dk/", IsWrapped:=true)>  _
    Partial Public Class AirSampleUpdateResponse1
        
        ''' <summary>
        ''' Payload from return. The suffix avoids a clash with airSampleUpdateResponse.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://svc.miljoeportalBBoringv200.jupiter.geus.dk/", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public [return] As airSampleUpdateResponse
        
        ''' <summary>
        ''' [return] defaults to Nothing.
        ''' </summary>
        Public Sub New()
            MyBase.New
        End Sub
        
        ''' <summary>
        ''' Wraps an airSampleUpdateResponse.
        ''' </summary>
        Public Sub New(ByVal [return] As airSampleUpdateResponse)
            MyBase.New
            ' Stores the payload.
            Me.[return] = [return]
        End Sub
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="AirSampleDelete", WrapperNamespace:="http://svc.miljoeportalBBoringv200.jupiter.geus.dk/", IsWrapped:=true)>  _
    Partial Public Class AirSampleDeleteRequest
        
        ''' <summary>
        ''' Delete criteria written as airSampleDeleteStruktur.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://svc.miljoeportalBBoringv200.jupiter.geus.dk/", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public airSampleDeleteStruktur As airSampleDeleteStruktur
        
        ''' <summary>
        ''' Field begins as Nothing.
        ''' </summary>
        Public Sub New()
            MyBase.New
        End Sub
        
        ''' <summary>
        ''' Sets the air sample to delete.
        ''' </summary>
        Public Sub New(ByVal airSampleDeleteStruktur As airSampleDeleteStruktur)
            MyBase.New
            ' Stored as given.
            Me.airSampleDeleteStruktur = airSampleDeleteStruktur
        End Sub
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="AirSampleDeleteResponse", WrapperNamespace:="http://svc.miljoeportalBBoringv200.jupiter.geus.dk/", IsWrapped:=true)>  _
    Partial Public Class AirSampleDeleteResponse1
        
        ''' <summary>
        ''' Read from return. The suffix separates the class from airSampleDeleteResponse.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://svc.miljoeportalBBoringv200.jupiter.geus.dk/", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public [return] As airSampleDeleteResponse
        
        ''' <summary>
        ''' [return] starts as Nothing.
        ''' </summary>
        Public Sub New()
            MyBase.New
        End Sub
        
        ''' <summary>
        ''' Wraps an airSampleDeleteResponse.
        ''' </summary>
        Public Sub New(ByVal [return] As airSampleDeleteResponse)
            MyBase.New
            ' Assigned unchanged.
            Me.[return] = [return]
        End Sub
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="SampleSupplRemarksDelete", WrapperNamespace:="http://svc.miljoeportalBBoringv200.jupiter.geus.dk/", IsWrapped:=true)>  _
    Partial Public Class SampleSupplRemarksDeleteRequest
        
        ''' <summary>
        ''' Remarks to delete, sent as supplRemarksDeleteStruktur. The element name drops the Sample
        ''' prefix that the wrapper SampleSupplRemarksDelete carries.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://svc.miljoeportalBBoringv200.jupiter.geus.dk/", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public supplRemarksDeleteStruktur As supplRemarksDeleteStruktur
        
        ''' <summary>
        ''' Leaves the criteria unset; the element is omitted if still Nothing.
        ''' </summary>
        Public Sub New()
            MyBase.New
        End Sub
        
        ''' <summary>
        ''' Sets the remarks to delete.
        ''' </summary>
        Public Sub New(ByVal supplRemarksDeleteStruktur As supplRemarksDeleteStruktur)
            MyBase.New
            ' Stored without checks.
            Me.supplRemarksDeleteStruktur = supplRemarksDeleteStruktur
        End Sub
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="SampleSupplRemarksDeleteResponse", WrapperNamespace:="http://svc.miljoeportalBBoringv200.jupiter.geus.dk/", IsWrapped:=true)>  _
    Partial Public Class SampleSupplRemarksDeleteResponse
        
        ''' <summary>
        ''' Payload from return. The class name and supplRemarksDeleteResponse differ by more than
        ''' case, so this class needs no suffix.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://svc.miljoeportalBBoringv200.jupiter.geus.dk/", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public [return] As supplRemarksDeleteResponse
        
        ''' <summary>
        ''' [return] is Nothing until filled.
        ''' </summary>
        Public Sub New()
            MyBase.New
        End Sub
        
        ''' <summary>
        ''' Wraps a supplRemarksDeleteResponse.
        ''' </summary>
        Public Sub New(ByVal [return] As supplRemarksDeleteResponse)
            MyBase.New
            ' Stores the payload.
            Me.[return] = [return]
        End Sub
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="SampleApproval", WrapperNamespace:="http://svc.miljoeportalBBoringv200.jupiter.geus.dk/", IsWrapped:=true)>  _
    Partial Public Class SampleApprovalRequest
        
        ''' <summary>
        ''' Approval data sent as an unqualified sampleApprovalStruktur element.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://svc.miljoeportalBBoringv200.jupiter.geus.dk/", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public sampleApprovalStruktur As sampleApprovalStruktur
        
        ''' <summary>
        ''' Field starts as Nothing.
        ''' </summary>
        Public Sub New()
            MyBase.New
        End Sub
        
        ''' <summary>
        ''' Sets the approval data at construction.
        ''' </summary>
        Public Sub New(ByVal sampleApprovalStruktur As sampleApprovalStruktur)
            MyBase.New
            ' Stored as passed.
            Me.sampleApprovalStruktur = sampleApprovalStruktur
        End Sub
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="SampleApprovalResponse", WrapperNamespace:="http://svc.miljoeportalBBoringv200.jupiter.geus.dk/", IsWrapped:=true)>  _
    Partial Public Class SampleApprovalResponse1
        
        ''' <summary>
        ''' Read from return. The 1 suffix avoids a case-only clash with sampleApprovalResponse.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://svc.miljoeportalBBoringv200.jupiter.geus.dk/", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public [return] As sampleApprovalResponse
        
        ''' <summary>
        ''' [return] starts as Nothing.
        ''' </summary>
        Public Sub New()
            MyBase.New
        End Sub
        
        ''' <summary>
        ''' Wraps a sampleApprovalResponse.
        ''' </summary>
        Public Sub New(ByVal [return] As sampleApprovalResponse)
            MyBase.New
            ' Assigned without checks.
            Me.[return] = [return]
        End Sub
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="SampleQualityMark", WrapperNamespace:="http://svc.miljoeportalBBoringv200.jupiter.geus.dk/", IsWrapped:=true)>  _
    Partial Public Class SampleQualityMarkRequest
        
        ''' <summary>
        ''' Sent as sampleQualityMarkUpdateStruktur inside the SampleQualityMark wrapper. The
        ''' element includes the word Update even though the wrapper does not.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://svc.miljoeportalBBoringv200.jupiter.geus.dk/", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public sampleQualityMarkUpdateStruktur As sampleQualityMarkUpdateStruktur
        
        ''' <summary>
        ''' Leaves the quality mark data unset.
        ''' </summary>
        Public Sub New()
            MyBase.New
        End Sub
        
        ''' <summary>
        ''' Sets the quality mark data in one step.
        ''' </summary>
        Public Sub New(ByVal sampleQualityMarkUpdateStruktur As sampleQualityMarkUpdateStruktur)
            MyBase.New
            ' No validation on this side.
            Me.sampleQualityMarkUpdateStruktur = sampleQualityMarkUpdateStruktur
        End Sub
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="SampleQualityMarkResponse", WrapperNamespace:="http://svc.miljoeportalBBoringv200.jupiter.geus.dk/", IsWrapped:=true)>  _
    Partial Public Class SampleQualityMarkResponse
        
        ''' <summary>
        ''' Payload from return. Because the payload type is sampleQualityMarkUpdateResponse, the
        ''' class name does not clash and carries no suffix.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://svc.miljoeportalBBoringv200.jupiter.geus.dk/", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public [return] As sampleQualityMarkUpdateResponse
        
        ''' <summary>
        ''' [return] defaults to Nothing.
        ''' </summary>
        Public Sub New()
            MyBase.New
        End Sub
        
        ''' <summary>
        ''' Wraps a sampleQualityMarkUpdateResponse.
        ''' </summary>
        Public Sub New(ByVal [return] As sampleQualityMarkUpdateResponse)
            MyBase.New
            ' Stores the payload.
            Me.[return] = [return]
        End Sub
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="SampleFinished", WrapperNamespace:="http://svc.miljoeportalBBoringv200.jupiter.geus.dk/", IsWrapped:=true)>  _
    Partial Public Class SampleFinishedRequest
        
        ''' <summary>
        ''' Sent as sampleFinishedStruktur inside the SampleFinished wrapper.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://svc.miljoeportalBBoringv200.jupiter.geus.dk/", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public sampleFinishedStruktur As sampleFinishedStruktur
        
        ''' <summary>
        ''' Field begins as Nothing.
        ''' </summary>
        Public Sub New()
            MyBase.New
        End Sub
        
        ''' <summary>
        ''' Sets the sample to mark finished.
        ''' </summary>
        Public Sub New(ByVal sampleFinishedStruktur As sampleFinishedStruktur)
            MyBase.New
            ' Stored as given.
            Me.sampleFinishedStruktur = sampleFinishedStruktur
        End Sub
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="SampleFinishedResponse", WrapperNamespace:="http://svc.miljoeportalBBoringv200.jupiter.geus.dk/", IsWrapped:=true)>  _
    Partial Public Class SampleFinishedResponse1
        
        ''' <summary>
        ''' Read from return. The suffix keeps the class apart from sampleFinishedResponse.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://svc.miljoeportalBBoringv200.jupiter.geus.dk/", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public [return] As sampleFinishedResponse
        
        ''' <summary>
        ''' [return] starts as Nothing.
        ''' </summary>
        Public Sub New()
            MyBase.New
        End Sub
        
        ''' <summary>
        ''' Wraps a sampleFinishedResponse.
        ''' </summary>
        Public Sub New(ByVal [return] As sampleFinishedResponse)
            MyBase.New
            ' Assigned unchanged.
            Me.[return] = [return]
        End Sub
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="ProjectPhaseCreate", WrapperNamespace:="http://svc.miljoeportalBBoringv200.jupiter.geus.dk/", IsWrapped:=true)>  _
    Partial Public Class ProjectPhaseCreateRequest
        
        ''' <summary>
        ''' projectPhaseCreateStruktur sent under the short element name createStruktur, the same
        ''' name used by the locality and borehole create requests.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://svc.miljoeportalBBoringv200.jupiter.geus.dk/", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public createStruktur As projectPhaseCreateStruktur
        
        ''' <summary>
        ''' Leaves the phase data unset.
        ''' </summary>
        Public Sub New()
            MyBase.New
        End Sub
        
        ''' <summary>
        ''' Sets the new project phase.
        ''' </summary>
        Public Sub New(ByVal createStruktur As projectPhaseCreateStruktur)
            MyBase.New
            ' Stored without checks.
            Me.createStruktur = createStruktur
        End Sub
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="ProjectPhaseCreateResponse", WrapperNamespace:="http://svc.miljoeportalBBoringv200.jupiter.geus.dk/", IsWrapped:=true)>  _
    Partial Public Class ProjectPhaseCreateResponse1
        
        ''' <summary>
        ''' Payload from return. The suffix avoids a case-only clash with
        ''' projectPhaseCreateResponse.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://svc.miljoeportalBBoringv200.jupiter.geus.dk/", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public [return] As projectPhaseCreateResponse
        
        ''' <summary>
        ''' [return] is Nothing until filled.
        ''' </summary>
        Public Sub New()
            MyBase.New
        End Sub
        
        ''' <summary>
        ''' Wraps a projectPhaseCreateResponse.
        ''' </summary>
        Public Sub New(ByVal [return] As projectPhaseCreateResponse)
            MyBase.New
            ' Stores the payload.
            Me.[return] = [return]
        End Sub
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="ProjectPhaseUpdate", WrapperNamespace:="http://svc.miljoeportalBBoringv200.jupiter.geus.dk/", IsWrapped:=true)>  _
    Partial Public Class ProjectPhaseUpdateRequest
        
        ''' <summary>
        ''' projectPhaseUpdateStruktur sent as updateStruktur inside the ProjectPhaseUpdate wrapper.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://svc.miljoeportalBBoringv200.jupiter.geus.dk/", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public updateStruktur As projectPhaseUpdateStruktur
        
        ''' <summary>
        ''' Field starts as Nothing; an unset request sends an empty wrapper.
        ''' </summary>
        Public Sub New()
            MyBase.New
        End Sub
        
        ''' <summary>
        ''' Sets the phase update at construction.
        ''' </summary>
        Public Sub New(ByVal updateStruktur As projectPhaseUpdateStruktur)
            MyBase.New
            ' Stored as passed.
            Me.updateStruktur = updateStruktur
        End Sub
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="ProjectPhaseUpdateResponse", WrapperNamespace:="http://svc.miljoeportalBBoringv200.jupiter.geus.dk/", IsWrapped:=true)>  _
    Partial Public Class ProjectPhaseUpdateResponse1
        
        ''' <summary>
        ''' Read from return. The suffix keeps the class apart from projectPhaseUpdateResponse.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://svc.miljoeportalBBoringv200.jupiter.geus.dk/", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public [return] As projectPhaseUpdateResponse
        
        ''' <summary>
        ''' [return] starts as Nothing.
        ''' </summary>
        Public Sub New()
            MyBase.New
        End Sub
        
        ''' <summary>
        ''' Wraps a projectPhaseUpdateResponse.
        ''' </summary>
        Public Sub New(ByVal [return] As projectPhaseUpdateResponse)
            MyBase.New
            ' Assigned without checks.
            Me.[return] = [return]
        End Sub
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="ProjectPhaseRead", WrapperNamespace:="http://svc.miljoeportalBBoringv200.jupiter.geus.dk/", IsWrapped:=true)>  _
    Partial Public Class ProjectPhaseReadRequest
        
        ''' <summary>
        ''' projectPhaseReadStruktur sent as readStruktur.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://svc.miljoeportalBBoringv200.jupiter.geus.dk/", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public readStruktur As projectPhaseReadStruktur
        
        ''' <summary>
        ''' Leaves the read criteria unset.
        ''' </summary>
        Public Sub New()
            MyBase.New
        End Sub
        
        ''' <summary>
        ''' Sets the criteria in one call.
        ''' </summary>
        Public Sub New(ByVal readStruktur As projectPhaseReadStruktur)
            MyBase.New
            ' No validation here.
            Me.readStruktur = readStruktur
        End Sub
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="ProjectPhaseReadResponse", WrapperNamespace:="http://svc.miljoeportalBBoringv200.jupiter.geus.dk/", IsWrapped:=true)>  _
    Partial Public Class ProjectPhaseReadResponse1
        
        ''' <summary>
        ''' Phase data from return. The suffix avoids a clash with projectPhaseReadResponse.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://svc.miljoeportalBBoringv200.jupiter.geus.dk/", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public [return] As projectPhaseReadResponse
        
        ''' <summary>
        ''' [return] defaults to Nothing.
        ''' </summary>
        Public Sub New()
            MyBase.New
        End Sub
        
        ''' <summary>
        ''' Wraps a projectPhaseReadResponse.
        ''' </summary>
        Public Sub New(ByVal [return] As projectPhaseReadResponse)
            MyBase.New
            ' Stores the payload.
            Me.[return] = [return]
        End Sub
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="ProjectPhaseDelete", WrapperNamespace:="http://svc.miljoeportalBBoringv200.jupiter.geus.dk/", IsWrapped:=true)>  _
    Partial Public Class ProjectPhaseDeleteRequest
        
        ''' <summary>
        ''' projectPhaseDeleteStruktur sent as deleteStruktur inside ProjectPhaseDelete.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://svc.miljoeportalBBoringv200.jupiter.geus.dk/", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public deleteStruktur As projectPhaseDeleteStruktur
        
        ''' <summary>
        ''' Field begins as Nothing.
        ''' </summary>
        Public Sub New()
            MyBase.New
        End Sub
        
        ''' <summary>
        ''' Sets the phase to delete.
        ''' </summary>
        Public Sub New(ByVal deleteStruktur As projectPhaseDeleteStruktur)
            MyBase.New
            ' Stored as given.
            Me.deleteStruktur = deleteStruktur
        End Sub
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="ProjectPhaseDeleteResponse", WrapperNamespace:="http://svc.miljoeportalBBoringv200.jupiter.geus.dk/", IsWrapped:=true)>  _
    Partial Public Class ProjectPhaseDeleteResponse1
        
        ''' <summary>
        ''' Read from return. The suffix separates the class from projectPhaseDeleteResponse.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://svc.miljoeportalBBoringv200.jupiter.geus.dk/", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public [return] As projectPhaseDeleteResponse
        
        ''' <summary>
        ''' [return] starts as Nothing.
        ''' </summary>
        Public Sub New()
            MyBase.New
        End Sub
        
        ''' <summary>
        ''' Wraps a projectPhaseDeleteResponse.
        ''' </summary>
        Public Sub New(ByVal [return] As projectPhaseDeleteResponse)
            MyBase.New
            ' Assigned unchanged.
            Me.[return] = [return]
        End Sub
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="SampleSearchByProjectPhase", WrapperNamespace:="http://svc.miljoeportalBBoringv200.jupiter.geus.dk/", IsWrapped:=true)>  _
    Partial Public Class SampleSearchByProjectPhaseRequest
        
        ''' <summary>
        ''' Search criteria sent as an element named sampleSearch. The locality search uses the same
        ''' element name, and only the SampleSearchByProjectPhase wrapper distinguishes the two.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://svc.miljoeportalBBoringv200.jupiter.geus.dk/", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public sampleSearch As sampleSearchByProjectPhaseStruktur
        
        ''' <summary>
        ''' Leaves the criteria unset; a search sent this way carries no sampleSearch element.
        ''' </summary>
        Public Sub New()
            MyBase.New
        End Sub
        
        ''' <summary>
        ''' Sets the project phase criteria at construction.
        ''' </summary>
        Public Sub New(ByVal sampleSearch As sampleSearchByProjectPhaseStruktur)
            MyBase.New
            ' Stored without checks.
            Me.sampleSearch = sampleSearch
        End Sub
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="SampleSearchByProjectPhaseResponse", WrapperNamespace:="http://svc.miljoeportalBBoringv200.jupiter.geus.dk/", IsWrapped:=true)>  _
    Partial Public Class SampleSearchByProjectPhaseResponse
        
        ''' <summary>
        ''' Hits read from return as a sampleSearchResponse, the same payload type the locality
        ''' search returns. The differing class name means no suffix is needed.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://svc.miljoeportalBBoringv200.jupiter.geus.dk/", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public [return] As sampleSearchResponse
        
        ''' <summary>
        ''' [return] is Nothing until filled.
        ''' </summary>
        Public Sub New()
            MyBase.New
        End Sub
        
        ''' <summary>
        ''' Wraps a sampleSearchResponse.
        ''' </summary>
        Public Sub New(ByVal [return] As sampleSearchResponse)
            MyBase.New
            ' Stores the payload.
            Me.[return] = [return]
        End Sub
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="SampleSearchByLocality", WrapperNamespace:="http://svc.miljoeportalBBoringv200.jupiter.geus.dk/", IsWrapped:=true)>  _
    Partial Public Class SampleSearchByLocalityRequest
        
        ''' <summary>
        ''' Search criteria as a sampleSearchByLocalityStruktur, sent under the element name
        ''' sampleSearch inside the SampleSearchByLocality wrapper.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://svc.miljoeportalBBoringv200.jupiter.geus.dk/", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public sampleSearch As sampleSearchByLocalityStruktur
        
        ''' <summary>
        ''' Field starts as Nothing.
        ''' </summary>
        Public Sub New()
            MyBase.New
        End Sub
        
        ''' <summary>
        ''' Sets the locality criteria in one step.
        ''' </summary>
        Public Sub New(ByVal sampleSearch As sampleSearchByLocalityStruktur)
            MyBase.New
            ' Stored as passed.
            Me.sampleSearch = sampleSearch
        End Sub
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="SampleSearchByLocalityResponse", WrapperNamespace:="http://svc.miljoeportalBBoringv200.jupiter.geus.dk/", IsWrapped:=true)>  _
    Partial Public Class SampleSearchByLocalityResponse
        
        ''' <summary>
        ''' Read from return as the shared sampleSearchResponse type, so results from both sample
        ''' searches can be handled by the same code.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://svc.miljoeportalBBoringv200.jupiter.geus.dk/", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public [return] As sampleSearchResponse
        
        ''' <summary>
        ''' [return] starts as Nothing.
        ''' </summary>
        Public Sub New()
            MyBase.New
        End Sub
        
        ''' <summary>
        ''' Wraps a sampleSearchResponse.
        ''' </summary>
        Public Sub New(ByVal [return] As sampleSearchResponse)
            MyBase.New
            ' Assigned without checks.
            Me.[return] = [return]
        End Sub
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="DeactivateResultsResponse", WrapperNamespace:="http://svc.miljoeportalBBoringv200.jupiter.geus.dk/", IsWrapped:=true)>  _
    Partial Public Class DeactivateResultsResponse
        
        ''' <summary>
        ''' Same flat layout as the save and find replies: each array entry is its own
        ''' AnalysisStructure element inside DeactivateResultsResponse. A Nothing entry is written
        ''' nil because of IsNullable, and no return element is involved.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://svc.miljoeportalBBoringv200.jupiter.geus.dk/", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute("AnalysisStructure", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, IsNullable:=true)>  _
        Public AnalysisStructure As AnalysisStructureType()
        
        ''' <summary>
        ''' The array starts as Nothing rather than empty.
        ''' </summary>
        Public Sub New()
            MyBase.New
        End Sub
        
        ''' <summary>
        ''' Builds the reply from a result array.
        ''' </summary>
        Public Sub New(ByVal AnalysisStructure As AnalysisStructureType())
            MyBase.New
            ' Stores the array as the only body member.
            Me.AnalysisStructure = AnalysisStructure
        End Sub
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="AnalysisProcessingUpdate", WrapperNamespace:="http://svc.miljoeportalBBoringv200.jupiter.geus.dk/", IsWrapped:=true)>  _
    Partial Public Class AnalysisProcessingUpdateRequest
        
        ''' <summary>
        ''' Sent as an unqualified analysisProcessingUpdateStruktur element.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://svc.miljoeportalBBoringv200.jupiter.geus.dk/", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public analysisProcessingUpdateStruktur As analysisProcessingUpdateStruktur
        
        ''' <summary>
        ''' Leaves the processing update unset.
        ''' </summary>
        Public Sub New()
            MyBase.New
        End Sub
        
        ''' <summary>
        ''' Sets the update data at construction.
        ''' </summary>
        Public Sub New(ByVal analysisProcessingUpdateStruktur As analysisProcessingUpdateStruktur)
            MyBase.New
            ' No validation here.
            Me.analysisProcessingUpdateStruktur = analysisProcessingUpdateStruktur
        End Sub
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="AnalysisProcessingUpdateResponse", WrapperNamespace:="http://svc.miljoeportalBBoringv200.jupiter.geus.dk/", IsWrapped:=true)>  _
    Partial Public Class AnalysisProcessingUpdateResponse1
        
        ''' <summary>
        ''' Payload from return. The 1 suffix avoids a case-only clash with
        ''' analysisProcessingUpdateResponse.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://svc.miljoeportalBBoringv200.jupiter.geus.dk/", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public [return] As analysisProcessingUpdateResponse
        
        ''' <summary>
        ''' [return] defaults to Nothing.
        ''' </summary>
        Public Sub New()
            MyBase.New
        End Sub
        
        ''' <summary>
        ''' Wraps an analysisProcessingUpdateResponse.
        ''' </summary>
        Public Sub New(ByVal [return] As analysisProcessingUpdateResponse)
            MyBase.New
            ' Stores the payload.
            Me.[return] = [return]
        End Sub
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="BoreholeGeotechReportRead", WrapperNamespace:="http://svc.miljoeportalBBoringv200.jupiter.geus.dk/", IsWrapped:=true)>  _
    Partial Public Class BoreholeGeotechReportReadRequest
        
        ''' <summary>
        ''' boreholeGeotechReportReadStruktur sent as readStruktur, the same element name the
        ''' locality and project phase reads use.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://svc.miljoeportalBBoringv200.jupiter.geus.dk/", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public readStruktur As boreholeGeotechReportReadStruktur
        
        ''' <summary>
        ''' Field begins as Nothing.
        ''' </summary>
        Public Sub New()
            MyBase.New
        End Sub
        
        ''' <summary>
        ''' Sets the report to read.
        ''' </summary>
        Public Sub New(ByVal readStruktur As boreholeGeotechReportReadStruktur)
            MyBase.New
            ' Stored as given.
            Me.readStruktur = readStruktur
        End Sub
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="BoreholeGeotechReportReadResponse", WrapperNamespace:="http://svc.miljoeportalBBoringv200.jupiter.geus.dk/", IsWrapped:=true)>  _
    Partial Public Class BoreholeGeotechReportReadResponse1
        
        ''' <summary>
        ''' Report read from return. The suffix keeps the class apart from
        ''' boreholeGeotechReportReadResponse.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://svc.miljoeportalBBoringv200.jupiter.geus.dk/", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public [return] As boreholeGeotechReportReadResponse
        
        ''' <summary>
        ''' [return] starts as Nothing.
        ''' </summary>
        Public Sub New()
            MyBase.New
        End Sub
        
        ''' <summary>
        ''' Wraps a boreholeGeotechReportReadResponse.
        ''' </summary>
        Public Sub New(ByVal [return] As boreholeGeotechReportReadResponse)
            MyBase.New
            ' Assigned unchanged.
            Me.[return] = [return]
        End Sub
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="BoreholeGeotechReportCreate", WrapperNamespace:="http://svc.miljoeportalBBoringv200.jupiter.geus.dk/", IsWrapped:=true)>  _
    Partial Public Class BoreholeGeotechReportCreateRequest
        
        ''' <summary>
        ''' Report data sent as createStruktur inside the BoreholeGeotechReportCreate wrapper.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://svc.miljoeportalBBoringv200.jupiter.geus.dk/", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public createStruktur As boreholeGeotechReportCreateStruktur
        
        ''' <summary>
        ''' Leaves the report data unset; the element is omitted if still Nothing.
        ''' </summary>
        Public Sub New()
            MyBase.New
        End Sub
        
        ''' <summary>
        ''' Sets the new report.
        ''' </summary>
        Public Sub New(ByVal createStruktur As boreholeGeotechReportCreateStruktur)
            MyBase.New
            ' Stored without checks.
            Me.createStruktur = createStruktur
        End Sub
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="BoreholeGeotechReportCreateResponse", WrapperNamespace:="http://svc.miljoeportalBBoringv200.jupiter.geus.dk/", IsWrapped:=true)>  _
    Partial Public Class BoreholeGeotechReportCreateResponse1
        
        ''' <summary>
        ''' Payload from return. The suffix avoids a case-only clash with
        ''' boreholeGeotechReportCreateResponse.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://svc.miljoeportalBBoringv200.jupiter.geus.dk/", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public [return] As boreholeGeotechReportCreateResponse
        
        ''' <summary>
        ''' [return] is Nothing until filled.
        ''' </summary>
        Public Sub New()
            MyBase.New
        End Sub
        
        ''' <summary>
        ''' Wraps a boreholeGeotechReportCreateResponse.
        ''' </summary>
        Public Sub New(ByVal [return] As boreholeGeotechReportCreateResponse)
            MyBase.New
            ' Stores the payload.
            Me.[return] = [return]
        End Sub
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="BoreholeGeotechReportUpdate", WrapperNamespace:="http://svc.miljoeportalBBoringv200.jupiter.geus.dk/", IsWrapped:=true)>  _
    Partial Public Class BoreholeGeotechReportUpdateRequest
        
        ''' <summary>
        ''' Report changes sent as updateStruktur.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://svc.miljoeportalBBoringv200.jupiter.geus.dk/", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public updateStruktur As boreholeGeotechReportUpdateStruktur
        
        ''' <summary>
        ''' Field starts as Nothing.
        ''' </summary>
        Public Sub New()
            MyBase.New
        End Sub
        
        ''' <summary>
        ''' Sets the update at construction.
        ''' </summary>
        Public Sub New(ByVal updateStruktur As boreholeGeotechReportUpdateStruktur)
            MyBase.New
            ' Stored as passed.
            Me.updateStruktur = updateStruktur
        End Sub
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="BoreholeGeotechReportUpdateResponse", WrapperNamespace:="http://svc.miljoeportalBBoringv200.jupiter.geus.dk/", IsWrapped:=true)>  _
    Partial Public Class BoreholeGeotechReportUpdateResponse1
        
        ''' <summary>
        ''' Read from return. The suffix keeps the class distinct from
        ''' boreholeGeotechReportUpdateResponse.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://svc.miljoeportalBBoringv200.jupiter.geus.dk/", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public [return] As boreholeGeotechReportUpdateResponse
        
        ''' <summary>
        ''' [return] starts as Nothing.
        ''' </summary>
        Public Sub New()
            MyBase.New
        End Sub
        
        ''' <summary>
        ''' Wraps a boreholeGeotechReportUpdateResponse.
        ''' </summary>
        Public Sub New(ByVal [return] As boreholeGeotechReportUpdateResponse)
            MyBase.New
            ' Assigned without checks.
            Me.[return] = [return]
        End Sub
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="BoreholeGeotechReportDelete", WrapperNamespace:="http://svc.miljoeportalBBoringv200.jupiter.geus.dk/", IsWrapped:=true)>  _
    Partial Public Class BoreholeGeotechReportDeleteRequest
        
        ''' <summary>
        ''' Report to delete, sent as deleteStruktur.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://svc.miljoeportalBBoringv200.jupiter.geus.dk/", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public deleteStruktur As boreholeGeotechReportDeleteStruktur
        
        ''' <summary>
        ''' Leaves the criteria unset.
        ''' </summary>
        Public Sub New()
            MyBase.New
        End Sub
        
        ''' <summary>
        ''' Sets the report to delete.
        ''' </summary>
        Public Sub New(ByVal deleteStruktur As boreholeGeotechReportDeleteStruktur)
            MyBase.New
            ' No validation here.
            Me.deleteStruktur = deleteStruktur
        End Sub
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="BoreholeGeotechReportDeleteResponse", WrapperNamespace:="http://svc.miljoeportalBBoringv200.jupiter.geus.dk/", IsWrapped:=true)>  _
    Partial Public Class BoreholeGeotechReportDeleteResponse1
        
        ''' <summary>
        ''' Payload from return. The suffix avoids a clash with boreholeGeotechReportDeleteResponse.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://svc.miljoeportalBBoringv200.jupiter.geus.dk/", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public [return] As boreholeGeotechReportDeleteResponse
        
        ''' <summary>
        ''' [return] defaults to Nothing.
        ''' </summary>
        Public Sub New()
            MyBase.New
        End Sub
        
        ''' <summary>
        ''' Wraps a boreholeGeotechReportDeleteResponse.
        ''' </summary>
        Public Sub New(ByVal [return] As boreholeGeotechReportDeleteResponse)
            MyBase.New
            ' Stores the payload.
            Me.[return] = [return]
        End Sub
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="BoreholeGeotechReportList", WrapperNamespace:="http://svc.miljoeportalBBoringv200.jupiter.geus.dk/", IsWrapped:=true)>  _
    Partial Public Class BoreholeGeotechReportListRequest
        
        ''' <summary>
        ''' List criteria sent as an element named listStruktur inside the BoreholeGeotechReportList
        ''' wrapper.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://svc.miljoeportalBBoringv200.jupiter.geus.dk/", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public listStruktur As boreholeGeotechReportListStruktur
        
        ''' <summary>
        ''' Field begins as Nothing; an unset request carries no listStruktur element.
        ''' </summary>
        Public Sub New()
            MyBase.New
        End Sub
        
        ''' <summary>
        ''' Sets the list criteria.
        ''' </summary>
        Public Sub New(ByVal listStruktur As boreholeGeotechReportListStruktur)
            MyBase.New
            ' Stored as given.
            Me.listStruktur = listStruktur
        End Sub
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="BoreholeGeotechReportListResponse", WrapperNamespace:="http://svc.miljoeportalBBoringv200.jupiter.geus.dk/", IsWrapped:=true)>  _
    Partial Public Class BoreholeGeotechReportListResponse1
        
        ''' <summary>
        ''' Listing read from return. The suffix separates the class from
        ''' boreholeGeotechReportListResponse.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://svc.miljoeportalBBoringv200.jupiter.geus.dk/", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public [return] As boreholeGeotechReportListResponse
        
        ''' <summary>
        ''' [return] starts as Nothing.
        ''' </summary>
        Public Sub New()
            MyBase.New
        End Sub
        
        ''' <summary>
        ''' Wraps a boreholeGeotechReportListResponse.
        ''' </summary>
        Public Sub New(ByVal [return] As boreholeGeotechReportListResponse)
            MyBase.New
            ' Assigned unchanged.
            Me.[return] = [return]
        End Sub
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="LocalityGeotechDocRead", WrapperNamespace:="http://svc.miljoeportalBBoringv200.jupiter.geus.dk/", IsWrapped:=true)>  _
    Partial Public Class LocalityGeotechDocReadRequest
        
        ''' <summary>
        ''' localityGeotechDocReadStruktur sent as readStruktur inside LocalityGeotechDocRead.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://svc.miljoeportalBBoringv200.jupiter.geus.dk/", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public readStruktur As localityGeotechDocReadStruktur
        
        ''' <summary>
        ''' Leaves the read criteria unset.
        ''' </summary>
        Public Sub New()
            MyBase.New
        End Sub
        
        ''' <summary>
        ''' Sets the document to read.
        ''' </summary>
        Public Sub New(ByVal readStruktur As localityGeotechDocReadStruktur)
            MyBase.New
            ' Stored without checks.
            Me.readStruktur = readStruktur
        End Sub
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="LocalityGeotechDocReadResponse", WrapperNamespace:="http://svc.miljoeportalBBoringv200.jupiter.geus.dk/", IsWrapped:=true)>  _
    Partial Public Class LocalityGeotechDocReadResponse1
        
        ''' <summary>
        ''' Document read from return. The 1 suffix avoids a case-only clash with
        ''' localityGeotechDocReadResponse.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://svc.miljoeportalBBoringv200.jupiter.geus.dk/", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public [return] As localityGeotechDocReadResponse
        
        ''' <summary>
        ''' [return] is Nothing until filled.
        ''' </summary>
        Public Sub New()
            MyBase.New
        End Sub
        
        ''' <summary>
        ''' Wraps a localityGeotechDocReadResponse.
        ''' </summary>
        Public Sub New(ByVal [return] As localityGeotechDocReadResponse)
            MyBase.New
            ' Stores the payload.
            Me.[return] = [return]
        End Sub
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="LocalityGeotechDocList", WrapperNamespace:="http://svc.miljoeportalBBoringv200.jupiter.geus.dk/", IsWrapped:=true)>  _
    Partial Public Class LocalityGeotechDocListRequest
        
        ''' <summary>
        ''' List criteria sent as listStruktur, the same element name as the borehole report list.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://svc.miljoeportalBBoringv200.jupiter.geus.dk/", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public listStruktur As localityGeotechDocListStruktur
        
        ''' <summary>
        ''' Field starts as Nothing.
        ''' </summary>
        Public Sub New()
            MyBase.New
        End Sub
        
        ''' <summary>
        ''' Sets the list criteria at construction.
        ''' </summary>
        Public Sub New(ByVal listStruktur As localityGeotechDocListStruktur)
            MyBase.New
            ' Stored as passed.
            Me.listStruktur = listStruktur
        End Sub
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="LocalityGeotechDocListResponse", WrapperNamespace:="http://svc.miljoeportalBBoringv200.jupiter.geus.dk/", IsWrapped:=true)>  _
    Partial Public Class LocalityGeotechDocListResponse1
        
        ''' <summary>
        ''' Listing from return. The suffix keeps the class apart from
        ''' localityGeotechDocListResponse.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://svc.miljoeportalBBoringv200.jupiter.geus.dk/", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public [return] As localityGeotechDocListResponse
        
        ''' <summary>
        ''' [return] starts as Nothing.
        ''' </summary>
        Public Sub New()
            MyBase.New
        End Sub
        
        ''' <summary>
        ''' Wraps a localityGeotechDocListResponse.
        ''' </summary>
        Public Sub New(ByVal [return] As localityGeotechDocListResponse)
            MyBase.New
            ' Assigned without checks.
            Me.[return] = [return]
        End Sub
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="LocalityGeotechDocCreate", WrapperNamespace:="http://svc.miljoeportalBBoringv200.jupiter.geus.dk/", IsWrapped:=true)>  _
    Partial Public Class LocalityGeotechDocCreateRequest
        
        ''' <summary>
        ''' New document data sent as createStruktur inside LocalityGeotechDocCreate.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://svc.miljoeportalBBoringv200.jupiter.geus.dk/", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public createStruktur As localityGeotechDocCreateStruktur
        
        ''' <summary>
        ''' Leaves the document data unset.
        ''' </summary>
        Public Sub New()
            MyBase.New
        End Sub
        
        ''' <summary>
        ''' Sets the document to create.
        ''' </summary>
        Public Sub New(ByVal createStruktur As localityGeotechDocCreateStruktur)
            MyBase.New
            ' No validation here.
            Me.createStruktur = createStruktur
        End Sub
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="LocalityGeotechDocCreateResponse", WrapperNamespace:="http://svc.miljoeportalBBoringv200.jupiter.geus.dk/", IsWrapped:=true)>  _
    Partial Public Class LocalityGeotechDocCreateResponse1
        
        ''' <summary>
        ''' Payload from return. The suffix avoids a clash with localityGeotechDocCreateResponse.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://svc.miljoeportalBBoringv200.jupiter.geus.dk/", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public [return] As localityGeotechDocCreateResponse
        
        ''' <summary>
        ''' [return] defaults to Nothing.
        ''' </summary>
        Public Sub New()
            MyBase.New
        End Sub
        
        ''' <summary>
        ''' Wraps a localityGeotechDocCreateResponse.
        ''' </summary>
        Public Sub New(ByVal [return] As localityGeotechDocCreateResponse)
            MyBase.New
            ' Stores the payload.
            Me.[return] = [return]
        End Sub
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="LocalityGeotechDocUpdate", WrapperNamespace:="http://svc.miljoeportalBBoringv200.jupiter.geus.dk/", IsWrapped:=true)>  _
    Partial Public Class LocalityGeotechDocUpdateRequest
        
        ''' <summary>
        ''' Document changes sent as updateStruktur.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://svc.miljoeportalBBoringv200.jupiter.geus.dk/", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public updateStruktur As localityGeotechDocUpdateStruktur
        
        ''' <summary>
        ''' Field begins as Nothing.
        ''' </summary>
        Public Sub New()
            MyBase.New
        End Sub
        
        ''' <summary>
        ''' Sets the document update.
        ''' </summary>
        Public Sub New(ByVal updateStruktur As localityGeotechDocUpdateStruktur)
            MyBase.New
            ' Stored as given.
            Me.updateStruktur = updateStruktur
        End Sub
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="LocalityGeotechDocUpdateResponse", WrapperNamespace:="http://svc.miljoeportalBBoringv200.jupiter.geus.dk/", IsWrapped:=true)>  _
    Partial Public Class LocalityGeotechDocUpdateResponse1
        
        ''' <summary>
        ''' Read from return. The suffix separates the class from localityGeotechDocUpdateResponse.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://svc.miljoeportalBBoringv200.jupiter.geus.dk/", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public [return] As localityGeotechDocUpdateResponse
        
        ''' <summary>
        ''' [return] starts as Nothing.
        ''' </summary>
        Public Sub New()
            MyBase.New
        End Sub
        
        ''' <summary>
        ''' Wraps a localityGeotechDocUpdateResponse.
        ''' </summary>
        Public Sub New(ByVal [return] As localityGeotechDocUpdateResponse)
            MyBase.New
            ' Assigned unchanged.
            Me.[return] = [return]
        End Sub
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="LocalityGeotechDocDelete", WrapperNamespace:="http://svc.miljoeportalBBoringv200.jupiter.geus.dk/", IsWrapped:=true)>  _
    Partial Public Class LocalityGeotechDocDeleteRequest
        
        ''' <summary>
        ''' Document to delete, sent as deleteStruktur inside LocalityGeotechDocDelete.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://svc.miljoeportalBBoringv200.jupiter.geus.dk/", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public deleteStruktur As localityGeotechDocDeleteStruktur
        
        ''' <summary>
        ''' Leaves the criteria unset; the element is omitted while Nothing.
        ''' </summary>
        Public Sub New()
            MyBase.New
        End Sub
        
        ''' <summary>
        ''' Sets the document to delete.
        ''' </summary>
        Public Sub New(ByVal deleteStruktur As localityGeotechDocDeleteStruktur)
            MyBase.New
            ' Stored without checks.
            Me.deleteStruktur = deleteStruktur
        End Sub
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="LocalityGeotechDocDeleteResponse", WrapperNamespace:="http://svc.miljoeportalBBoringv200.jupiter.geus.dk/", IsWrapped:=true)>  _
    Partial Public Class LocalityGeotechDocDeleteResponse1
        
        ''' <summary>
        ''' Payload from return. The 1 suffix avoids a case-only clash with
        ''' localityGeotechDocDeleteResponse.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://svc.miljoeportalBBoringv200.jupiter.geus.dk/", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public [return] As localityGeotechDocDeleteResponse
        
        ''' <summary>
        ''' [return] is Nothing until filled.
        ''' </summary>
        Public Sub New()
            MyBase.New
        End Sub
        
        ''' <summary>
        ''' Wraps a localityGeotechDocDeleteResponse.
        ''' </summary>
        Public Sub New(ByVal [return] As localityGeotechDocDeleteResponse)
            MyBase.New
            ' Stores the payload.
            Me.[return] = [return]
        End Sub
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="BoreholeGeotechCreate", WrapperNamespace:="http://svc.miljoeportalBBoringv200.jupiter.geus.dk/", IsWrapped:=true)>  _
    Partial Public Class BoreholeGeotechCreateRequest
        
        ''' <summary>
        ''' Sent as an unqualified boreholeGeotechCreateStruktur element, named after its type
        ''' rather than the short createStruktur used by the report calls.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://svc.miljoeportalBBoringv200.jupiter.geus.dk/", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public boreholeGeotechCreateStruktur As boreholeGeotechCreateStruktur
        
        ''' <summary>
        ''' Field starts as Nothing.
        ''' </summary>
        Public Sub New()
            MyBase.New
        End Sub
        
        ''' <summary>
        ''' Sets the geotechnical data to create.
        ''' </summary>
        Public Sub New(ByVal boreholeGeotechCreateStruktur As boreholeGeotechCreateStruktur)
            MyBase.New
            ' Stored as passed.
            Me.boreholeGeotechCreateStruktur = boreholeGeotechCreateStruktur
        End Sub
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="BoreholeGeotechCreateResponse", WrapperNamespace:="http://svc.miljoeportalBBoringv200.jupiter.geus.dk/", IsWrapped:=true)>  _
    Partial Public Class BoreholeGeotechCreateResponse1
        
        ''' <summary>
        ''' Payload from return. The suffix keeps the class apart from
        ''' boreholeGeotechCreateResponse.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://svc.miljoeportalBBoringv200.jupiter.geus.dk/", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public [return] As boreholeGeotechCreateResponse
        
        ''' <summary>
        ''' [return] starts as Nothing.
        ''' </summary>
        Public Sub New()
            MyBase.New
        End Sub
        
        ''' <summary>
        ''' Wraps a boreholeGeotechCreateResponse.
        ''' </summary>
        Public Sub New(ByVal [return] As boreholeGeotechCreateResponse)
            MyBase.New
            ' Assigned without checks.
            Me.[return] = [return]
        End Sub
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="BoreholeGeotechRead", WrapperNamespace:="http://svc.miljoeportalBBoringv200.jupiter.geus.dk/", IsWrapped:=true)>  _
    Partial Public Class BoreholeGeotechReadRequest
        
        ''' <summary>
        ''' Read criteria sent as boreholeGeotechReadStruktur.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://svc.miljoeportalBBoringv200.jupiter.geus.dk/", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public boreholeGeotechReadStruktur As boreholeGeotechReadStruktur
        
        ''' <summary>
        ''' Leaves the criteria unset.
        ''' </summary>
        Public Sub New()
            MyBase.New
        End Sub
        
        ''' <summary>
        ''' Sets the criteria in one call.
        ''' </summary>
        Public Sub New(ByVal boreholeGeotechReadStruktur As boreholeGeotechReadStruktur)
            MyBase.New
            ' No validation here.
            Me.boreholeGeotechReadStruktur = boreholeGeotechReadStruktur
        End Sub
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="BoreholeGeotechReadResponse", WrapperNamespace:="http://svc.miljoeportalBBoringv200.jupiter.geus.dk/", IsWrapped:=true)>  _
    Partial Public Class BoreholeGeotechReadResponse1
        
        ''' <summary>
        ''' Geotechnical data read from return. The suffix avoids a clash with
        ''' boreholeGeotechReadResponse.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://svc.miljoeportalBBoringv200.jupiter.geus.dk/", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public [return] As boreholeGeotechReadResponse
        
        ''' <summary>
        ''' [return] defaults to Nothing.
        ''' </summary>
        Public Sub New()
            MyBase.New
        End Sub
        
        ''' <summary>
        ''' Wraps a boreholeGeotechReadResponse.
        ''' </summary>
        Public Sub New(ByVal [return] As boreholeGeotechReadResponse)
            MyBase.New
            ' Stores the payload.
            Me.[return] = [return]
        End Sub
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="BoreholeGeotechUpdate", WrapperNamespace:="http://svc.miljoeportalBBoringv200.jupiter.geus.dk/", IsWrapped:=true)>  _
    Partial Public Class BoreholeGeotechUpdateRequest
        
        ''' <summary>
        ''' Changes sent as boreholeGeotechUpdateStruktur inside BoreholeGeotechUpdate.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://svc.miljoeportalBBoringv200.jupiter.geus.dk/", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public boreholeGeotechUpdateStruktur As boreholeGeotechUpdateStruktur
        
        ''' <summary>
        ''' Field begins as Nothing.
        ''' </summary>
        Public Sub New()
            MyBase.New
        End Sub
        
        ''' <summary>
        ''' Sets the update data.
        ''' </summary>
        Public Sub New(ByVal boreholeGeotechUpdateStruktur As boreholeGeotechUpdateStruktur)
            MyBase.New
            ' Stored as given.
            Me.boreholeGeotechUpdateStruktur = boreholeGeotechUpdateStruktur
        End Sub
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="BoreholeGeotechUpdateResponse", WrapperNamespace:="http://svc.miljoeportalBBoringv200.jupiter.geus.dk/", IsWrapped:=true)>  _
    Partial Public Class BoreholeGeotechUpdateResponse1
        
        ''' <summary>
        ''' Read from return. The suffix separates the class from boreholeGeotechUpdateResponse.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://svc.miljoeportalBBoringv200.jupiter.geus.dk/", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public [return] As boreholeGeotechUpdateResponse
        
        ''' <summary>
        ''' [return] starts as Nothing.
        ''' </summary>
        Public Sub New()
            MyBase.New
        End Sub
        
        ''' <summary>
        ''' Wraps a boreholeGeotechUpdateResponse.
        ''' </summary>
        Public Sub New(ByVal [return] As boreholeGeotechUpdateResponse)
            MyBase.New
            ' Assigned unchanged.
            Me.[return] = [return]
        End Sub
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="BoreholeGeotechDelete", WrapperNamespace:="http://svc.miljoeportalBBoringv200.jupiter.geus.dk/", IsWrapped:=true)>  _
    Partial Public Class BoreholeGeotechDeleteRequest
        
        ''' <summary>
        ''' Delete criteria sent as boreholeGeotechDeleteStruktur.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://svc.miljoeportalBBoringv200.jupiter.geus.dk/", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public boreholeGeotechDeleteStruktur As boreholeGeotechDeleteStruktur
        
        ''' <summary>
        ''' Leaves the criteria unset; an unset request sends an empty wrapper.
        ''' </summary>
        Public Sub New()
            MyBase.New
        End Sub
        
        ''' <summary>
        ''' Sets what to delete.
        ''' </summary>
        Public Sub New(ByVal boreholeGeotechDeleteStruktur As boreholeGeotechDeleteStruktur)
            MyBase.New
            ' Stored without checks.
            Me.boreholeGeotechDeleteStruktur = boreholeGeotechDeleteStruktur
        End Sub
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="BoreholeGeotechDeleteResponse", WrapperNamespace:="http://svc.miljoeportalBBoringv200.jupiter.geus.dk/", IsWrapped:=true)>  _
    Partial Public Class BoreholeGeotechDeleteResponse1
        
        ''' <summary>
        ''' Payload from return. The 1 suffix avoids a case-only clash with
        ''' boreholeGeotechDeleteResponse.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://svc.miljoeportalBBoringv200.jupiter.geus.dk/", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public [return] As boreholeGeotechDeleteResponse
        
        ''' <summary>
        ''' [return] is Nothing until filled.
        ''' </summary>
        Public Sub New()
            MyBase.New
        End Sub
        
        ''' <summary>
        ''' Wraps a boreholeGeotechDeleteResponse.
        ''' </summary>
        Public Sub New(ByVal [return] As boreholeGeotechDeleteResponse)
            MyBase.New
            ' Stores the payload.
            Me.[return] = [return]
        End Sub
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="SampleAnalysisReportDelete", WrapperNamespace:="http://svc.miljoeportalBBoringv200.jupiter.geus.dk/", IsWrapped:=true)>  _
    Partial Public Class SampleAnalysisReportDeleteRequest
        
        ''' <summary>
        ''' The sample whose analysis report goes is identified by a sampleIdentifierStruktur, sent
        ''' as an element of the same name inside SampleAnalysisReportDelete.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://svc.miljoeportalBBoringv200.jupiter.geus.dk/", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public sampleIdentifierStruktur As sampleIdentifierStruktur
        
        ''' <summary>
        ''' Field starts as Nothing.
        ''' </summary>
        Public Sub New()
            MyBase.New
        End Sub
        
        ''' <summary>
        ''' Sets the sample identifier at construction.
        ''' </summary>
        Public Sub New(ByVal sampleIdentifierStruktur As sampleIdentifierStruktur)
            MyBase.New
            ' Stored as passed.
            Me.sampleIdentifierStruktur = sampleIdentifierStruktur
        End Sub
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="SampleAnalysisReportDeleteResponse", WrapperNamespace:="http://svc.miljoeportalBBoringv200.jupiter.geus.dk/", IsWrapped:=true)>  _
    Partial Public Class SampleAnalysisReportDeleteResponse1
        
        ''' <summary>
        ''' Read from return. The suffix keeps the class apart from
        ''' sampleAnalysisReportDeleteResponse.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://svc.miljoeportalBBoringv200.jupiter.geus.dk/", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public [return] As sampleAnalysisReportDeleteResponse
        
        ''' <summary>
        ''' [return] starts as Nothing.
        ''' </summary>
        Public Sub New()
            MyBase.New
        End Sub
        
        ''' <summary>
        ''' Wraps a sampleAnalysisReportDeleteResponse.
        ''' </summary>
        Public Sub New(ByVal [return] As sampleAnalysisReportDeleteResponse)
            MyBase.New
            ' Assigned without checks.
            Me.[return] = [return]
        End Sub
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="SampleRejectRequestCreate", WrapperNamespace:="http://svc.miljoeportalBBoringv200.jupiter.geus.dk/", IsWrapped:=true)>  _
    Partial Public Class SampleRejectRequestCreateRequest
        
        ''' <summary>
        ''' Reject request data sent as sampleRejectRequestStruktur. The element name has no Create
        ''' in it, unlike the wrapper SampleRejectRequestCreate.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://svc.miljoeportalBBoringv200.jupiter.geus.dk/", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public sampleRejectRequestStruktur As sampleRejectRequestStruktur
        
        ''' <summary>
        ''' Leaves the data unset.
        ''' </summary>
        Public Sub New()
            MyBase.New
        End Sub
        
        ''' <summary>
        ''' Sets the reject request to create.
        ''' </summary>
        Public Sub New(ByVal sampleRejectRequestStruktur As sampleRejectRequestStruktur)
            MyBase.New
            ' No validation here.
            Me.sampleRejectRequestStruktur = sampleRejectRequestStruktur
        End Sub
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="SampleRejectRequestCreateResponse", WrapperNamespace:="http://svc.miljoeportalBBoringv200.jupiter.geus.dk/", IsWrapped:=true)>  _
    Partial Public Class SampleRejectRequestCreateResponse1
        
        ''' <summary>
        ''' Payload from return. The suffix avoids a clash with sampleRejectRequestCreateResponse.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://svc.miljoeportalBBoringv200.jupiter.geus.dk/", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public [return] As sampleRejectRequestCreateResponse
        
        ''' <summary>
        ''' [return] defaults to Nothing.
        ''' </summary>
        Public Sub New()
            MyBase.New
        End Sub
        
        ''' <summary>
        ''' Wraps a sampleRejectRequestCreateResponse.
        ''' </summary>
        Public Sub New(ByVal [return] As sampleRejectRequestCreateResponse)
            MyBase.New
            ' Stores the payload.
            Me.[return] = [return]
        End Sub
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="SampleRejectRequestRead", WrapperNamespace:="http://svc.miljoeportalBBoringv200.jupiter.geus.dk/", IsWrapped:=true)>  _
    Partial Public Class SampleRejectRequestReadRequest
        
        ''' <summary>
        ''' Read criteria sent as sampleRejectRequestReadStruktur.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://svc.miljoeportalBBoringv200.jupiter.geus.dk/", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public sampleRejectRequestReadStruktur As sampleRejectRequestReadStruktur
        
        ''' <summary>
        ''' Field begins as Nothing.
        ''' </summary>
        Public Sub New()
            MyBase.New
        End Sub
        
        ''' <summary>
        ''' Sets the criteria in one step.
        ''' </summary>
        Public Sub New(ByVal sampleRejectRequestReadStruktur As sampleRejectRequestReadStruktur)
            MyBase.New
            ' Stored as given.
            Me.sampleRejectRequestReadStruktur = sampleRejectRequestReadStruktur
        End Sub
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="SampleRejectRequestReadResponse", WrapperNamespace:="http://svc.miljoeportalBBoringv200.jupiter.geus.dk/", IsWrapped:=true)>  _
    Partial Public Class SampleRejectRequestReadResponse1
        
        ''' <summary>
        ''' Read from return. The suffix separates the class from sampleRejectRequestReadResponse.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://svc.miljoeportalBBoringv200.jupiter.geus.dk/", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public [return] As sampleRejectRequestReadResponse
        
        ''' <summary>
        ''' [return] starts as Nothing.
        ''' </summary>
        Public Sub New()
            MyBase.New
        End Sub
        
        ''' <summary>
        ''' Wraps a sampleRejectRequestReadResponse.
        ''' </summary>
        Public Sub New(ByVal [return] As sampleRejectRequestReadResponse)
            MyBase.New
            ' Assigned unchanged.
            Me.[return] = [return]
        End Sub
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="BoreholeBoreDocCreate", WrapperNamespace:="http://svc.miljoeportalBBoringv200.jupiter.geus.dk/", IsWrapped:=true)>  _
    Partial Public Class BoreholeBoreDocCreateRequest
        
        ''' <summary>
        ''' List of documents to attach. Each array entry becomes its own
        ''' boreholeBoreDocCreateStruktur element directly under BoreholeBoreDocCreate, with no
        ''' container. Two documents give two sibling elements, and a Nothing entry is written nil
        ''' because IsNullable is set. An empty array and Nothing both send a bare wrapper.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://svc.miljoeportalBBoringv200.jupiter.geus.dk/", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute("boreholeBoreDocCreateStruktur", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, IsNullable:=true)>  _
        Public boreholeBoreDocCreateStruktur As boreholeBoreDocStruktur()
        
        ''' <summary>
        ''' The array starts as Nothing, which sends no document elements.
        ''' </summary>
        Public Sub New()
            MyBase.New
        End Sub
        
        ''' <summary>
        ''' Takes all documents to attach at once.
        ''' </summary>
        Public Sub New(ByVal boreholeBoreDocCreateStruktur As boreholeBoreDocStruktur())
            MyBase.New
            ' Keeps the caller's array as the body; entries may be Nothing.
            Me.boreholeBoreDocCreateStruktur = boreholeBoreDocCreateStruktur
        End Sub
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="BoreholeBoreDocCreateResponse", WrapperNamespace:="http://svc.miljoeportalBBoringv200.jupiter.geus.dk/", IsWrapped:=true)>  _
    Partial Public Class BoreholeBoreDocCreateResponse1
        
        ''' <summary>
        ''' Payload from return. The 1 suffix avoids a case-only clash with
        ''' boreholeBoreDocCreateResponse.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://svc.miljoeportalBBoringv200.jupiter.geus.dk/", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public [return] As boreholeBoreDocCreateResponse
        
        ''' <summary>
        ''' [return] is Nothing until filled.
        ''' </summary>
        Public Sub New()
            MyBase.New
        End Sub
        
        ''' <summary>
        ''' Wraps a boreholeBoreDocCreateResponse.
        ''' </summary>
        Public Sub New(ByVal [return] As boreholeBoreDocCreateResponse)
            MyBase.New
            ' Stores the payload.
            Me.[return] = [return]
        End Sub
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="BoreholeBoreDocDelete", WrapperNamespace:="http://svc.miljoeportalBBoringv200.jupiter.geus.dk/", IsWrapped:=true)>  _
    Partial Public Class BoreholeBoreDocDeleteRequest
        
        ''' <summary>
        ''' Plain integers, one per boreholeBoreDocDeleteStruktur element. New Integer() {5, 9} is
        ''' sent as two sibling elements holding 5 and 9 inside BoreholeBoreDocDelete. Integers
        ''' cannot be Nothing, so IsNullable never yields a nil element here. An empty array sends a
        ''' bare wrapper.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://svc.miljoeportalBBoringv200.jupiter.geus.dk/", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute("boreholeBoreDocDeleteStruktur", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, IsNullable:=true)>  _
        Public boreholeBoreDocDeleteStruktur As Integer()
        
        ''' <summary>
        ''' The array starts as Nothing, meaning no ids are sent.
        ''' </summary>
        Public Sub New()
            MyBase.New
        End Sub
        
        ''' <summary>
        ''' Takes the full id list in one call.
        ''' </summary>
        Public Sub New(ByVal boreholeBoreDocDeleteStruktur As Integer())
            MyBase.New
            ' Keeps the caller's array; duplicates are not filtered, so each copy is sent.
            Me.boreholeBoreDocDeleteStruktur = boreholeBoreDocDeleteStruktur
        End Sub
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="BoreholeBoreDocDeleteResponse", WrapperNamespace:="http://svc.miljoeportalBBoringv200.jupiter.geus.dk/", IsWrapped:=true)>  _
    Partial Public Class BoreholeBoreDocDeleteResponse1
        
        ''' <summary>
        ''' Read from return. The suffix keeps the class apart from boreholeBoreDocDeleteResponse.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://svc.miljoeportalBBoringv200.jupiter.geus.dk/", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public [return] As boreholeBoreDocDeleteResponse
        
        ''' <summary>
        ''' [return] starts as Nothing.
        ''' </summary>
        Public Sub New()
            MyBase.New
        End Sub
        
        ''' <summary>
        ''' Wraps a boreholeBoreDocDeleteResponse.
        ''' </summary>
        Public Sub New(ByVal [return] As boreholeBoreDocDeleteResponse)
            MyBase.New
            ' Assigned without checks.
            Me.[return] = [return]
        End Sub
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="BoreholeCreate", WrapperNamespace:="http://svc.miljoeportalBBoringv200.jupiter.geus.dk/", IsWrapped:=true)>  _
    Partial Public Class BoreholeCreateRequest
        
        ''' <summary>
        ''' boreholeCreateStruktur sent under the short element name createStruktur inside
        ''' BoreholeCreate.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://svc.miljoeportalBBoringv200.jupiter.geus.dk/", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public createStruktur As boreholeCreateStruktur
        
        ''' <summary>
        ''' Leaves the borehole data unset; the element is omitted while Nothing.
        ''' </summary>
        Public Sub New()
            MyBase.New
        End Sub
        
        ''' <summary>
        ''' Sets the new borehole data.
        ''' </summary>
        Public Sub New(ByVal createStruktur As boreholeCreateStruktur)
            MyBase.New
            ' No validation here.
            Me.createStruktur = createStruktur
        End Sub
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="BoreholeCreateResponse", WrapperNamespace:="http://svc.miljoeportalBBoringv200.jupiter.geus.dk/", IsWrapped:=true)>  _
    Partial Public Class BoreholeCreateResponse1
        
        ''' <summary>
        ''' Payload from return. The suffix avoids a case-only clash with boreholeCreateResponse.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://svc.miljoeportalBBoringv200.jupiter.geus.dk/", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public [return] As boreholeCreateResponse
        
        ''' <summary>
        ''' [return] defaults to Nothing.
        ''' </summary>
        Public Sub New()
            MyBase.New
        End Sub
        
        ''' <summary>
        ''' Wraps a boreholeCreateResponse.
        ''' </summary>
        Public Sub New(ByVal [return] As boreholeCreateResponse)
            MyBase.New
            ' Stores the payload.
            Me.[return] = [return]
        End Sub
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="BoreholeGeologyLithSampDelete", WrapperNamespace:="http://svc.miljoeportalBBoringv200.jupiter.geus.dk/", IsWrapped:=true)>  _
    Partial Public Class BoreholeGeologyLithSampDeleteRequest
        
        ''' <summary>
        ''' Sent as boreholeLithSampDeleteStruktur. That name omits the Geology word present in the
        ''' BoreholeGeologyLithSampDelete wrapper.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://svc.miljoeportalBBoringv200.jupiter.geus.dk/", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public boreholeLithSampDeleteStruktur As boreholeLithSampDeleteStruktur
        
        ''' <summary>
        ''' Field begins as Nothing.
        ''' </summary>
        Public Sub New()
            MyBase.New
        End Sub
        
        ''' <summary>
        ''' Sets the lithology samples to delete.
        ''' </summary>
        Public Sub New(ByVal boreholeLithSampDeleteStruktur As boreholeLithSampDeleteStruktur)
            MyBase.New
            ' Stored as given.
            Me.boreholeLithSampDeleteStruktur = boreholeLithSampDeleteStruktur
        End Sub
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="BoreholeGeologyLithSampDeleteResponse", WrapperNamespace:="http://svc.miljoeportalBBoringv200.jupiter.geus.dk/", IsWrapped:=true)>  _
    Partial Public Class BoreholeGeologyLithSampDeleteResponse
        
        ''' <summary>
        ''' Payload from return. The class name and boreholeLithSampDeleteResponse differ by more
        ''' than case, so no suffix is needed.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://svc.miljoeportalBBoringv200.jupiter.geus.dk/", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public [return] As boreholeLithSampDeleteResponse
        
        ''' <summary>
        ''' [return] starts as Nothing.
        ''' </summary>
        Public Sub New()
            MyBase.New
        End Sub
        
        ''' <summary>
        ''' Wraps a boreholeLithSampDeleteResponse.
        ''' </summary>
        Public Sub New(ByVal [return] As boreholeLithSampDeleteResponse)
            MyBase.New
            ' Assigned unchanged.
            Me.[return] = [return]
        End Sub
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="BoreholeGeologyMineralsDelete", WrapperNamespace:="http://svc.miljoeportalBBoringv200.jupiter.geus.dk/", IsWrapped:=true)>  _
    Partial Public Class BoreholeGeologyMineralsDeleteRequest
        
        ''' <summary>
        ''' Minerals to delete, sent as boreholeMineralsDeleteStruktur.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://svc.miljoeportalBBoringv200.jupiter.geus.dk/", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public boreholeMineralsDeleteStruktur As boreholeMineralsDeleteStruktur
        
        ''' <summary>
        ''' Leaves the criteria unset.
        ''' </summary>
        Public Sub New()
            MyBase.New
        End Sub
        
        ''' <summary>
        ''' Sets the mineral rows to delete.
        ''' </summary>
        Public Sub New(ByVal boreholeMineralsDeleteStruktur As boreholeMineralsDeleteStruktur)
            MyBase.New
            ' Stored without checks.
            Me.boreholeMineralsDeleteStruktur = boreholeMineralsDeleteStruktur
        End Sub
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="BoreholeGeologyMineralsDeleteResponse", WrapperNamespace:="http://svc.miljoeportalBBoringv200.jupiter.geus.dk/", IsWrapped:=true)>  _
    Partial Public Class BoreholeGeologyMineralsDeleteResponse
        
        ''' <summary>
        ''' Read from return. boreholeMineralsDeleteResponse lacks the Geology word, so no name
        ''' clash arises.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://svc.miljoeportalBBoringv200.jupiter.geus.dk/", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public [return] As boreholeMineralsDeleteResponse
        
        ''' <summary>
        ''' [return] is Nothing until filled.
        ''' </summary>
        Public Sub New()
            MyBase.New
        End Sub
        
        ''' <summary>
        ''' Wraps a boreholeMineralsDeleteResponse.
        ''' </summary>
        Public Sub New(ByVal [return] As boreholeMineralsDeleteResponse)
            MyBase.New
            ' Stores the payload.
            Me.[return] = [return]
        End Sub
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="BoreholeGeologyMinorCompsDelete", WrapperNamespace:="http://svc.miljoeportalBBoringv200.jupiter.geus.dk/", IsWrapped:=true)>  _
    Partial Public Class BoreholeGeologyMinorCompsDeleteRequest
        
        ''' <summary>
        ''' Sent as an element named boreholeMinorCompsDelete, without the Struktur suffix the type
        ''' has. The field name must stay exactly this for the service to find it.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://svc.miljoeportalBBoringv200.jupiter.geus.dk/", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public boreholeMinorCompsDelete As boreholeMinorCompsDeleteStruktur
        
        ''' <summary>
        ''' Field starts as Nothing.
        ''' </summary>
        Public Sub New()
            MyBase.New
        End Sub
        
        ''' <summary>
        ''' Sets the minor components to delete.
        ''' </summary>
        Public Sub New(ByVal boreholeMinorCompsDelete As boreholeMinorCompsDeleteStruktur)
            MyBase.New
            ' Stored as passed.
            Me.boreholeMinorCompsDelete = boreholeMinorCompsDelete
        End Sub
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="BoreholeGeologyMinorCompsDeleteResponse", WrapperNamespace:="http://svc.miljoeportalBBoringv200.jupiter.geus.dk/", IsWrapped:=true)>  _
    Partial Public Class BoreholeGeologyMinorCompsDeleteResponse
        
        ''' <summary>
        ''' Payload from return as a boreholeMinorCompsDeleteResponse.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://svc.miljoeportalBBoringv200.jupiter.geus.dk/", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public [return] As boreholeMinorCompsDeleteResponse
        
        ''' <summary>
        ''' [return] starts as Nothing.
        ''' </summary>
        Public Sub New()
            MyBase.New
        End Sub
        
        ''' <summary>
        ''' Wraps a boreholeMinorCompsDeleteResponse.
        ''' </summary>
        Public Sub New(ByVal [return] As boreholeMinorCompsDeleteResponse)
            MyBase.New
            ' Assigned without checks.
            Me.[return] = [return]
        End Sub
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="BoreholeGeologyAnalysesDelete", WrapperNamespace:="http://svc.miljoeportalBBoringv200.jupiter.geus.dk/", IsWrapped:=true)>  _
    Partial Public Class BoreholeGeologyAnalysesDeleteRequest
        
        ''' <summary>
        ''' Carries a boreholeAnalysesDeleteStruktur under the longer element name
        ''' boreholeGeologyAnalysesDeleteStruktur, which is taken from the field.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://svc.miljoeportalBBoringv200.jupiter.geus.dk/", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public boreholeGeologyAnalysesDeleteStruktur As boreholeAnalysesDeleteStruktur
        
        ''' <summary>
        ''' Leaves the criteria unset.
        ''' </summary>
        Public Sub New()
            MyBase.New
        End Sub
        
        ''' <summary>
        ''' Sets the analyses to delete.
        ''' </summary>
        Public Sub New(ByVal boreholeGeologyAnalysesDeleteStruktur As boreholeAnalysesDeleteStruktur)
            MyBase.New
            ' No validation here.
            Me.boreholeGeologyAnalysesDeleteStruktur = boreholeGeologyAnalysesDeleteStruktur
        End Sub
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="BoreholeGeologyAnalysesDeleteResponse", WrapperNamespace:="http://svc.miljoeportalBBoringv200.jupiter.geus.dk/", IsWrapped:=true)>  _
    Partial Public Class BoreholeGeologyAnalysesDeleteResponse
        
        ''' <summary>
        ''' Read from return as a boreholeAnalysesDeleteResponse.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://svc.miljoeportalBBoringv200.jupiter.geus.dk/", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public [return] As boreholeAnalysesDeleteResponse
        
        ''' <summary>
        ''' [return] defaults to Nothing.
        ''' </summary>
        Public Sub New()
            MyBase.New
        End Sub
        
        ''' <summary>
        ''' Wraps a boreholeAnalysesDeleteResponse.
        ''' </summary>
        Public Sub New(ByVal [return] As boreholeAnalysesDeleteResponse)
            MyBase.New
            ' Stores the payload.
            Me.[return] = [return]
        End Sub
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="BoreholeEnvironmentChronoDelete", WrapperNamespace:="http://svc.miljoeportalBBoringv200.jupiter.geus.dk/", IsWrapped:=true)>  _
    Partial Public Class BoreholeEnvironmentChronoDeleteRequest
        
        ''' <summary>
        ''' Element spelled boreHoleChronoDeleteStruktur, with a capital H. XML names are
        ''' case-sensitive, so normalising the case to borehole would send an element the service
        ''' does not match, even though Visual Basic itself would not notice.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://svc.miljoeportalBBoringv200.jupiter.geus.dk/", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public boreHoleChronoDeleteStruktur As boreholeChronoStratigraphyDeleteStruktur
        
        ''' <summary>
        ''' Field begins as Nothing.
        ''' </summary>
        Public Sub New()
            MyBase.New
        End Sub
        
        ''' <summary>
        ''' Sets the chronostratigraphy rows to delete.
        ''' </summary>
        Public Sub New(ByVal boreHoleChronoDeleteStruktur As boreholeChronoStratigraphyDeleteStruktur)
            MyBase.New
            ' Stored as given.
            Me.boreHoleChronoDeleteStruktur = boreHoleChronoDeleteStruktur
        End Sub
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="BoreholeEnvironmentChronoDeleteResponse", WrapperNamespace:="http://svc.miljoeportalBBoringv200.jupiter.geus.dk/", IsWrapped:=true)>  _
    Partial Public Class BoreholeEnvironmentChronoDeleteResponse
        
        ''' <summary>
        ''' Payload from return as a boreholeChronoStratigraphyDeleteResponse.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://svc.miljoeportalBBoringv200.jupiter.geus.dk/", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public [return] As boreholeChronoStratigraphyDeleteResponse
        
        ''' <summary>
        ''' [return] starts as Nothing.
        ''' </summary>
        Public Sub New()
            MyBase.New
        End Sub
        
        ''' <summary>
        ''' Wraps a boreholeChronoStratigraphyDeleteResponse.
        ''' </summary>
        Public Sub New(ByVal [return] As boreholeChronoStratigraphyDeleteResponse)
            MyBase.New
            ' Assigned unchanged.
            Me.[return] = [return]
        End Sub
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="BoreholeEnvironmentClimateDelete", WrapperNamespace:="http://svc.miljoeportalBBoringv200.jupiter.geus.dk/", IsWrapped:=true)>  _
    Partial Public Class BoreholeEnvironmentClimateDeleteRequest
        
        ''' <summary>
        ''' Sent as boreholeClimateStratigraphyDeleteStruktur inside the
        ''' BoreholeEnvironmentClimateDelete wrapper.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://svc.miljoeportalBBoringv200.jupiter.geus.dk/", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public boreholeClimateStratigraphyDeleteStruktur As boreholeClimateStratigraphyDeleteStruktur
        
        ''' <summary>
        ''' Leaves the criteria unset; the element is omitted while Nothing.
        ''' </summary>
        Public Sub New()
            MyBase.New
        End Sub
        
        ''' <summary>
        ''' Sets the climate rows to delete.
        ''' </summary>
        Public Sub New(ByVal boreholeClimateStratigraphyDeleteStruktur As boreholeClimateStratigraphyDeleteStruktur)
            MyBase.New
            ' Stored without checks.
            Me.boreholeClimateStratigraphyDeleteStruktur = boreholeClimateStratigraphyDeleteStruktur
        End Sub
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="BoreholeEnvironmentClimateDeleteResponse", WrapperNamespace:="http://svc.miljoeportalBBoringv200.jupiter.geus.dk/", IsWrapped:=true)>  _
    Partial Public Class BoreholeEnvironmentClimateDeleteResponse
        
        ''' <summary>
        ''' Read from return as a boreholeClimateStratigraphyDeleteResponse.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://svc.miljoeportalBBoringv200.jupiter.geus.dk/", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public [return] As boreholeClimateStratigraphyDeleteResponse
        
        ''' <summary>
        ''' [return] is Nothing until filled.
        ''' </summary>
        Public Sub New()
            MyBase.New
        End Sub
        
        ''' <summary>
        ''' Wraps a boreholeClimateStratigraphyDeleteResponse.
        ''' </summary>
        Public Sub New(ByVal [return] As boreholeClimateStratigraphyDeleteResponse)
            MyBase.New
            ' Stores the payload.
            Me.[return] = [return]
        End Sub
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="BoreholeEnvironmentDepositDelete", WrapperNamespace:="http://svc.miljoeportalBBoringv200.jupiter.geus.dk/", IsWrapped:=true)>  _
    Partial Public Class BoreholeEnvironmentDepositDeleteRequest
        
        ''' <summary>
        ''' Sent as boreholeDepositEnvironmentDeleteStruktur. The word order differs from the
        ''' wrapper BoreholeEnvironmentDepositDelete.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://svc.miljoeportalBBoringv200.jupiter.geus.dk/", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public boreholeDepositEnvironmentDeleteStruktur As boreholeDepositEnvironmentDeleteStruktur
        
        ''' <summary>
        ''' Field starts as Nothing.
        ''' </summary>
        Public Sub New()
            MyBase.New
        End Sub
        
        ''' <summary>
        ''' Sets the deposit rows to delete.
        ''' </summary>
        Public Sub New(ByVal boreholeDepositEnvironmentDeleteStruktur As boreholeDepositEnvironmentDeleteStruktur)
            MyBase.New
            ' Stored as passed.
            Me.boreholeDepositEnvironmentDeleteStruktur = boreholeDepositEnvironmentDeleteStruktur
        End Sub
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="BoreholeEnvironmentDepositDeleteResponse", WrapperNamespace:="http://svc.miljoeportalBBoringv200.jupiter.geus.dk/", IsWrapped:=true)>  _
    Partial Public Class BoreholeEnvironmentDepositDeleteResponse
        
        ''' <summary>
        ''' Payload from return as a boreholeDepositEnvironmentDeleteResponse.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://svc.miljoeportalBBoringv200.jupiter.geus.dk/", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public [return] As boreholeDepositEnvironmentDeleteResponse
        
        ''' <summary>
        ''' [return] starts as Nothing.
        ''' </summary>
        Public Sub New()
            MyBase.New
        End Sub
        
        ''' <summary>
        ''' Wraps a boreholeDepositEnvironmentDeleteResponse.
        ''' </summary>
        Public Sub New(ByVal [return] As boreholeDepositEnvironmentDeleteResponse)
            MyBase.New
            ' Assigned without checks.
            Me.[return] = [return]
        End Sub
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="BoreholeConstructionIntakeDelete", WrapperNamespace:="http://svc.miljoeportalBBoringv200.jupiter.geus.dk/", IsWrapped:=true)>  _
    Partial Public Class BoreholeConstructionIntakeDeleteRequest
        
        ''' <summary>
        ''' Intake rows to delete, sent as boreholeIntakeDeleteStruktur.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://svc.miljoeportalBBoringv200.jupiter.geus.dk/", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public boreholeIntakeDeleteStruktur As boreholeIntakeDeleteStruktur
        
        ''' <summary>
        ''' Leaves the criteria unset.
        ''' </summary>
        Public Sub New()
            MyBase.New
        End Sub
        
        ''' <summary>
        ''' Sets the intakes to delete.
        ''' </summary>
        Public Sub New(ByVal boreholeIntakeDeleteStruktur As boreholeIntakeDeleteStruktur)
            MyBase.New
            ' No validation here.
            Me.boreholeIntakeDeleteStruktur = boreholeIntakeDeleteStruktur
        End Sub
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="BoreholeConstructionIntakeDeleteResponse", WrapperNamespace:="http://svc.miljoeportalBBoringv200.jupiter.geus.dk/", IsWrapped:=true)>  _
    Partial Public Class BoreholeConstructionIntakeDeleteResponse
        
        ''' <summary>
        ''' Read from return as a boreholeIntakeDeleteResponse.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://svc.miljoeportalBBoringv200.jupiter.geus.dk/", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public [return] As boreholeIntakeDeleteResponse
        
        ''' <summary>
        ''' [return] defaults to Nothing.
        ''' </summary>
        Public Sub New()
            MyBase.New
        End Sub
        
        ''' <summary>
        ''' Wraps a boreholeIntakeDeleteResponse.
        ''' </summary>
        Public Sub New(ByVal [return] As boreholeIntakeDeleteResponse)
            MyBase.New
            ' Stores the payload.
            Me.[return] = [return]
        End Sub
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="BoreholeConstructionScreenDelete", WrapperNamespace:="http://svc.miljoeportalBBoringv200.jupiter.geus.dk/", IsWrapped:=true)>  _
    Partial Public Class BoreholeConstructionScreenDeleteRequest
        
        ''' <summary>
        ''' Screen rows to delete, sent as boreholeScreenDeleteStruktur.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://svc.miljoeportalBBoringv200.jupiter.geus.dk/", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public boreholeScreenDeleteStruktur As boreholeScreenDeleteStruktur
        
        ''' <summary>
        ''' Field begins as Nothing.
        ''' </summary>
        Public Sub New()
            MyBase.New
        End Sub
        
        ''' <summary>
        ''' Sets the screens to delete.
        ''' </summary>
        Public Sub New(ByVal boreholeScreenDeleteStruktur As boreholeScreenDeleteStruktur)
            MyBase.New
            ' Stored as given.
            Me.boreholeScreenDeleteStruktur = boreholeScreenDeleteStruktur
        End Sub
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="BoreholeConstructionScreenDeleteResponse", WrapperNamespace:="http://svc.miljoeportalBBoringv200.jupiter.geus.dk/", IsWrapped:=true)>  _
    Partial Public Class BoreholeConstructionScreenDeleteResponse
        
        ''' <summary>
        ''' Payload from return as a boreholeScreenDeleteResponse.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://svc.miljoeportalBBoringv200.jupiter.geus.dk/", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public [return] As boreholeScreenDeleteResponse
        
        ''' <summary>
        ''' [return] starts as Nothing.
        ''' </summary>
        Public Sub New()
            MyBase.New
        End Sub
        
        ''' <summary>
        ''' Wraps a boreholeScreenDeleteResponse.
        ''' </summary>
        Public Sub New(ByVal [return] As boreholeScreenDeleteResponse)
            MyBase.New
            ' Assigned unchanged.
            Me.[return] = [return]
        End Sub
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="BoreholeConstructionCasingDelete", WrapperNamespace:="http://svc.miljoeportalBBoringv200.jupiter.geus.dk/", IsWrapped:=true)>  _
    Partial Public Class BoreholeConstructionCasingDeleteRequest
        
        ''' <summary>
        ''' Casing rows to delete, sent as boreholeCasingDeleteStruktur.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://svc.miljoeportalBBoringv200.jupiter.geus.dk/", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public boreholeCasingDeleteStruktur As boreholeCasingDeleteStruktur
        
        ''' <summary>
        ''' Leaves the criteria unset; an unset request sends an empty wrapper.
        ''' </summary>
        Public Sub New()
            MyBase.New
        End Sub
        
        ''' <summary>
        ''' Sets the casings to delete.
        ''' </summary>
        Public Sub New(ByVal boreholeCasingDeleteStruktur As boreholeCasingDeleteStruktur)
            MyBase.New
            ' Stored without checks.
            Me.boreholeCasingDeleteStruktur = boreholeCasingDeleteStruktur
        End Sub
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="BoreholeConstructionCasingDeleteResponse", WrapperNamespace:="http://svc.miljoeportalBBoringv200.jupiter.geus.dk/", IsWrapped:=true)>  _
    Partial Public Class BoreholeConstructionCasingDeleteResponse
        
        ''' <summary>
        ''' Read from return as a boreholeCasingDeleteResponse.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://svc.miljoeportalBBoringv200.jupiter.geus.dk/", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public [return] As boreholeCasingDeleteResponse
        
        ''' <summary>
        ''' [return] is Nothing until filled.
        ''' </summary>
        Public Sub New()
            MyBase.New
        End Sub
        
        ''' <summary>
        ''' Wraps a boreholeCasingDeleteResponse.
        ''' </summary>
        Public Sub New(ByVal [return] As boreholeCasingDeleteResponse)
            MyBase.New
            ' Stores the payload.
            Me.[return] = [return]
        End Sub
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="BoreholeConstructionWatlevMPDelete", WrapperNamespace:="http://svc.miljoeportalBBoringv200.jupiter.geus.dk/", IsWrapped:=true)>  _
    Partial Public Class BoreholeConstructionWatlevMPDeleteRequest
        
        ''' <summary>
        ''' Sent as boreholeWatlevMPDeleteStruktur, with lowercase lev in the element name.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://svc.miljoeportalBBoringv200.jupiter.geus.dk/", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public boreholeWatlevMPDeleteStruktur As boreholeWatlevMPDeleteStruktur
        
        ''' <summary>
        ''' Field starts as Nothing.
        ''' </summary>
        Public Sub New()
            MyBase.New
        End Sub
        
        ''' <summary>
        ''' Sets the measuring points to delete.
        ''' </summary>
        Public Sub New(ByVal boreholeWatlevMPDeleteStruktur As boreholeWatlevMPDeleteStruktur)
            MyBase.New
            ' Stored as passed.
            Me.boreholeWatlevMPDeleteStruktur = boreholeWatlevMPDeleteStruktur
        End Sub
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="BoreholeConstructionWatlevMPDeleteResponse", WrapperNamespace:="http://svc.miljoeportalBBoringv200.jupiter.geus.dk/", IsWrapped:=true)>  _
    Partial Public Class BoreholeConstructionWatlevMPDeleteResponse
        
        ''' <summary>
        ''' Payload from return. The type is spelled boreholeWatLevMPDeleteResponse with a capital
        ''' L, which Visual Basic treats the same as lowercase. Only the field name reaches the XML.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://svc.miljoeportalBBoringv200.jupiter.geus.dk/", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public [return] As boreholeWatLevMPDeleteResponse
        
        ''' <summary>
        ''' [return] starts as Nothing.
        ''' </summary>
        Public Sub New()
            MyBase.New
        End Sub
        
        ''' <summary>
        ''' Wraps a boreholeWatLevMPDeleteResponse.
        ''' </summary>
        Public Sub New(ByVal [return] As boreholeWatLevMPDeleteResponse)
            MyBase.New
            ' Assigned without checks.
            Me.[return] = [return]
        End Sub
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="BoreholeConstructionGroutDelete", WrapperNamespace:="http://svc.miljoeportalBBoringv200.jupiter.geus.dk/", IsWrapped:=true)>  _
    Partial Public Class BoreholeConstructionGroutDeleteRequest
        
        ''' <summary>
        ''' Grout rows to delete, sent as boreholeGroutDeleteStruktur.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://svc.miljoeportalBBoringv200.jupiter.geus.dk/", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public boreholeGroutDeleteStruktur As boreholeGroutDeleteStruktur
        
        ''' <summary>
        ''' Leaves the criteria unset.
        ''' </summary>
        Public Sub New()
            MyBase.New
        End Sub
        
        ''' <summary>
        ''' Sets the grout rows to delete.
        ''' </summary>
        Public Sub New(ByVal boreholeGroutDeleteStruktur As boreholeGroutDeleteStruktur)
            MyBase.New
            ' No validation here.
            Me.boreholeGroutDeleteStruktur = boreholeGroutDeleteStruktur
        End Sub
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="BoreholeConstructionGroutDeleteResponse", WrapperNamespace:="http://svc.miljoeportalBBoringv200.jupiter.geus.dk/", IsWrapped:=true)>  _
    Partial Public Class BoreholeConstructionGroutDeleteResponse
        
        ''' <summary>
        ''' Read from return as a boreholeGroutDeleteResponse.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://svc.miljoeportalBBoringv200.jupiter.geus.dk/", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public [return] As boreholeGroutDeleteResponse
        
        ''' <summary>
        ''' [return] defaults to Nothing.
        ''' </summary>
        Public Sub New()
            MyBase.New
        End Sub
        
        ''' <summary>
        ''' Wraps a boreholeGroutDeleteResponse.
        ''' </summary>
        Public Sub New(ByVal [return] As boreholeGroutDeleteResponse)
            MyBase.New
            ' Stores the payload.
            Me.[return] = [return]
        End Sub
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="BoreholeConstructionBorhDiamDelete", WrapperNamespace:="http://svc.miljoeportalBBoringv200.jupiter.geus.dk/", IsWrapped:=true)>  _
    Partial Public Class BoreholeConstructionBorhDiamDeleteRequest
        
        ''' <summary>
        ''' Diameter rows to delete, sent as boreholeBorhDiamDeleteStruktur.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://svc.miljoeportalBBoringv200.jupiter.geus.dk/", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public boreholeBorhDiamDeleteStruktur As boreholeBorhDiamDeleteStruktur
        
        ''' <summary>
        ''' Field begins as Nothing.
        ''' </summary>
        Public Sub New()
            MyBase.New
        End Sub
        
        ''' <summary>
        ''' Sets the diameter rows to delete.
        ''' </summary>
        Public Sub New(ByVal boreholeBorhDiamDeleteStruktur As boreholeBorhDiamDeleteStruktur)
            MyBase.New
            ' Stored as given.
            Me.boreholeBorhDiamDeleteStruktur = boreholeBorhDiamDeleteStruktur
        End Sub
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="BoreholeConstructionBorhDiamDeleteResponse", WrapperNamespace:="http://svc.miljoeportalBBoringv200.jupiter.geus.dk/", IsWrapped:=true)>  _
    Partial Public Class BoreholeConstructionBorhDiamDeleteResponse
        
        ''' <summary>
        ''' Payload from return as a boreholeBorhDiamDeleteResponse.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://svc.miljoeportalBBoringv200.jupiter.geus.dk/", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public [return] As boreholeBorhDiamDeleteResponse
        
        ''' <summary>
        ''' [return] starts as Nothing.
        ''' </summary>
        Public Sub New()
            MyBase.New
        End Sub
        
        ''' <summary>
        ''' Wraps a boreholeBorhDiamDeleteResponse.
        ''' </summary>
        Public Sub New(ByVal [return] As boreholeBorhDiamDeleteResponse)
            MyBase.New
            ' Assigned unchanged.
            Me.[return] = [return]
        End Sub
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="BoreholeConstructionDrilMethDelete", WrapperNamespace:="http://svc.miljoeportalBBoringv200.jupiter.geus.dk/", IsWrapped:=true)>  _
    Partial Public Class BoreholeConstructionDrilMethDeleteRequest
        
        ''' <summary>
        ''' Drilling method rows to delete, sent as boreholeDrilMethDeleteStruktur.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://svc.miljoeportalBBoringv200.jupiter.geus.dk/", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public boreholeDrilMethDeleteStruktur As boreholeDrilMethDeleteStruktur
        
        ''' <summary>
        ''' Leaves the criteria unset; the element is omitted while Nothing.
        ''' </summary>
        Public Sub New()
            MyBase.New
        End Sub
        
        ''' <summary>
        ''' Sets the drilling method rows to delete.
        ''' </summary>
        Public Sub New(ByVal boreholeDrilMethDeleteStruktur As boreholeDrilMethDeleteStruktur)
            MyBase.New
            ' Stored without checks.
            Me.boreholeDrilMethDeleteStruktur = boreholeDrilMethDeleteStruktur
        End Sub
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="BoreholeConstructionDrilMethDeleteResponse", WrapperNamespace:="http://svc.miljoeportalBBoringv200.jupiter.geus.dk/", IsWrapped:=true)>  _
    Partial Public Class BoreholeConstructionDrilMethDeleteResponse
        
        ''' <summary>
        ''' Read from return as a boreholeDrilMethDeleteResponse.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://svc.miljoeportalBBoringv200.jupiter.geus.dk/", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public [return] As boreholeDrilMethDeleteResponse
        
        ''' <summary>
        ''' [return] is Nothing until filled.
        ''' </summary>
        Public Sub New()
            MyBase.New
        End Sub
        
        ''' <summary>
        ''' Wraps a boreholeDrilMethDeleteResponse.
        ''' </summary>
        Public Sub New(ByVal [return] As boreholeDrilMethDeleteResponse)
            MyBase.New
            ' Stores the payload.
            Me.[return] = [return]
        End Sub
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="BoreholeConstructionGravPackDelete", WrapperNamespace:="http://svc.miljoeportalBBoringv200.jupiter.geus.dk/", IsWrapped:=true)>  _
    Partial Public Class BoreholeConstructionGravPackDeleteRequest
        
        ''' <summary>
        ''' Gravel pack rows to delete, sent as boreholeGravPackDeleteStruktur inside the
        ''' BoreholeConstructionGravPackDelete wrapper.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://svc.miljoeportalBBoringv200.jupiter.geus.dk/", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public boreholeGravPackDeleteStruktur As boreholeGravPackDeleteStruktur
        
        ''' <summary>
        ''' Field starts as Nothing.
        ''' </summary>
        Public Sub New()
            MyBase.New
        End Sub
        
        ''' <summary>
        ''' Sets the gravel pack rows to delete.
        ''' </summary>
        Public Sub New(ByVal boreholeGravPackDeleteStruktur As boreholeGravPackDeleteStruktur)
            MyBase.New
            ' Stored as passed.
            Me.boreholeGravPackDeleteStruktur = boreholeGravPackDeleteStruktur
        End Sub
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="BoreholeConstructionGravPackDeleteResponse", WrapperNamespace:="http://svc.miljoeportalBBoringv200.jupiter.geus.dk/", IsWrapped:=true)>  _
    Partial Public Class BoreholeConstructionGravPackDeleteResponse
        
        ''' <summary>
        ''' Payload from return as a boreholeGravPackDeleteResponse. The class and type names differ
        ''' by the Construction word, so no suffix is needed.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://svc.miljoeportalBBoringv200.jupiter.geus.dk/", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public [return] As boreholeGravPackDeleteResponse
        
        ''' <summary>
        ''' [return] starts as Nothing.
        ''' </summary>
        Public Sub New()
            MyBase.New
        End Sub
        
        ''' <summary>
        ''' Wraps a boreholeGravPackDeleteResponse.
        ''' </summary>
        Public Sub New(ByVal [return] As boreholeGravPackDeleteResponse)
            MyBase.New
            ' Assigned without checks.
            Me.[return] = [return]
        End Sub
    End Class
End Namespace
Namespace BBoringTest20
    
    ''' <summary>
    ''' Joins the service contract with IClientChannel. A ChannelFactory(Of BBoringChannel)
    ''' therefore hands back one object that can both call the BBoring operations and be opened,
    ''' closed or aborted as a channel. Callers should close it after use, or abort it if a call has
    ''' faulted it.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")>  _
    Public Interface BBoringChannel
        Inherits BBoring, System.ServiceModel.IClientChannel
    End Interface
End Namespace
