' Contract pieces of the JupiterWrite service that the generated client beside this file calls and that
' its Reference files do not hold; written from the client's calls in svcutil's style.
' The messages and types that the Test contract shares with this one to the letter stand once, in
' JupiterWriteTest12/JupiterWrite.vb (the project imports that namespace); those left here use this
' namespace's own elementError, watlevel and other Reference types, or differ (the contract).
Namespace JupiterWrite12

    ''' <summary>
    ''' The client-side service contract: each operation takes one request message class and returns
    ''' one response message class, and XmlSerializer reads and writes the bodies. ConfigurationName
    ''' is the contract name an endpoint in the application configuration must give, and Namespace
    ''' is the target namespace of the messages.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ServiceModel.ServiceContractAttribute([Namespace]:="urn:oio:dk.geus.jupiter.jupiterWriteV120", ConfigurationName:="JupiterWrite12.JupiterWrite")>  _
    Public Interface JupiterWrite
        
        ''' <summary>
        ''' Every operation carries the same two attributes. Action "" sends the request with an
        ''' empty SOAP action, and ReplyAction "*" accepts a reply whatever action it carries.
        ''' XmlSerializerFormat with SupportFaults makes XmlSerializer handle the message bodies and
        ''' also the SOAP fault details.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function getDRWFirmInMunicipalityByContactTypePw(ByVal request As getDRWFirmInMunicipalityByContactTypePwRequest) As getDRWFirmInMunicipalityByContactTypePwResponse
        
        <System.ServiceModel.OperationContractAttribute(Action:="", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function userPriviledges(ByVal request As userPriviledgesRequest) As userPriviledgesResponse1
        
        <System.ServiceModel.OperationContractAttribute(Action:="", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function insertAdministratorPw(ByVal request As insertAdministratorPwRequest) As insertAdministratorPwResponse
        
        <System.ServiceModel.OperationContractAttribute(Action:="", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function getSingleDRWFirmPw(ByVal request As getSingleDRWFirmPwRequest) As getSingleDRWFirmPwResponse1
        
        <System.ServiceModel.OperationContractAttribute(Action:="", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function getDRWFirmInMunicipalityPw(ByVal request As getDRWFirmInMunicipalityPwRequest) As getDRWFirmInMunicipalityPwResponse
        
        ''' <summary>
        ''' Its reply, insertDRWPlantPwResponse1, carries one newPlantIdRet, while updateDRWPlantPw
        ''' and deleteDRWPlantPw reply with lists of elementError items.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function insertDRWPlantPw(ByVal request As insertDRWPlantPwRequest) As insertDRWPlantPwResponse1
        
        <System.ServiceModel.OperationContractAttribute(Action:="", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function insertDRWPlantCompanyTypePw(ByVal request As insertDRWPlantCompanyTypePwRequest) As insertDRWPlantCompanyTypePwResponse
        
        <System.ServiceModel.OperationContractAttribute(Action:="", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function insertDRWChemSamplePw(ByVal request As insertDRWChemSamplePwRequest) As insertDRWChemSamplePwResponse1
        
        <System.ServiceModel.OperationContractAttribute(Action:="", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function insertDRWChemAnalysisPw(ByVal request As insertDRWChemAnalysisPwRequest) As insertDRWChemAnalysisPwResponse
        
        ''' <summary>
        ''' Sends one watlevel in an insertWatLevelPw wrapper and gets back the elementError items
        ''' of insertWatLevelPwResponse. updateWatLevelPw sends the same type.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function insertWatLevelPw(ByVal request As insertWatLevelPwRequest) As insertWatLevelPwResponse
        
        ''' <summary>
        ''' Replies with a list of elementError items in insertWatLevMpPwResponse.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function insertWatLevMpPw(ByVal request As insertWatLevMpPwRequest) As insertWatLevMpPwResponse
        
        ''' <summary>
        ''' Replies with elementError items in insertBoreCatchCondPwResponse, as its update and
        ''' delete counterparts do.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function insertBoreCatchCondPw(ByVal request As insertBoreCatchCondPwRequest) As insertBoreCatchCondPwResponse
        
        <System.ServiceModel.OperationContractAttribute(Action:="", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function insertCatchPermPw(ByVal request As insertCatchPermPwRequest) As insertCatchPermPwResponse1
        
        ''' <summary>
        ''' Replies with one newDrwFirmRet in insertDRWFirmPwResponse1, whereas updateDRWFirmPw and
        ''' deleteDRWFirmPw reply with elementError lists.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function insertDRWFirmPw(ByVal request As insertDRWFirmPwRequest) As insertDRWFirmPwResponse1
        
        ''' <summary>
        ''' Unlike insertDRWFirmPw, this insert returns no new...Ret object: its reply holds only
        ''' elementError items.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function insertDRWFirmRefPw(ByVal request As insertDRWFirmRefPwRequest) As insertDRWFirmRefPwResponse
        
        ''' <summary>
        ''' Sends one drwPlantLandReg and gets one newDrwPlantLandRegRet back.
        ''' updateDRWPlantLandRegPw sends the same type but receives elementError items.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function insertDRWPlantLandRegPw(ByVal request As insertDRWPlantLandRegPwRequest) As insertDRWPlantLandRegPwResponse1
        
        ''' <summary>
        ''' Replies with a single newDrwPlantIntakeRet in insertDRWPlantIntakePwResponse1.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function insertDRWPlantIntakePw(ByVal request As insertDRWPlantIntakePwRequest) As insertDRWPlantIntakePwResponse1
        
        ''' <summary>
        ''' Replies with elementError items in insertDRWSampleRemarkPwResponse.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function insertDRWSampleRemarkPw(ByVal request As insertDRWSampleRemarkPwRequest) As insertDRWSampleRemarkPwResponse
        
        ''' <summary>
        ''' Replies with elementError items in insertFieldWatCondPwResponse.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function insertFieldWatCondPw(ByVal request As insertFieldWatCondPwRequest) As insertFieldWatCondPwResponse
        
        ''' <summary>
        ''' Sends one fieldWatSoilType in the insertFieldWatSoilTypePw wrapper, and the reply is a
        ''' list of elementError items.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function insertFieldWatSoilTypePw(ByVal request As insertFieldWatSoilTypePwRequest) As insertFieldWatSoilTypePwResponse
        
        ''' <summary>
        ''' Sends one grwChemAnalysis and receives the elementError items of
        ''' insertGRWChemAnalysisPwResponse.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function insertGRWChemAnalysisPw(ByVal request As insertGRWChemAnalysisPwRequest) As insertGRWChemAnalysisPwResponse
        
        ''' <summary>
        ''' Replies with one newGrwChemSampleRet, a type declared near the end of this namespace
        ''' block under the same XML namespace.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function insertGRWChemSamplePw(ByVal request As insertGRWChemSamplePwRequest) As insertGRWChemSamplePwResponse1
        
        ''' <summary>
        ''' Replies with elementError items in insertGRWSampleRemarkPwResponse.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function insertGRWSampleRemarkPw(ByVal request As insertGRWSampleRemarkPwRequest) As insertGRWSampleRemarkPwResponse
        
        ''' <summary>
        ''' Replies with elementError items in insertIntakeCatchmentPwResponse.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function insertIntakeCatchmentPw(ByVal request As insertIntakeCatchmentPwRequest) As insertIntakeCatchmentPwResponse
        
        ''' <summary>
        ''' Replies with one newMeasuringStationRet in insertMeasuringStationPwResponse1.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function insertMeasuringStationPw(ByVal request As insertMeasuringStationPwRequest) As insertMeasuringStationPwResponse1
        
        ''' <summary>
        ''' Spelled SupplAnalyses here and in updateSupplAnalysesParamPw, but SupplAnalyse in
        ''' deleteSupplAnalyseParamPw. The wrapper names on the wire carry the same spellings, so
        ''' each operation keeps its own.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function insertSupplAnalysesParamPw(ByVal request As insertSupplAnalysesParamPwRequest) As insertSupplAnalysesParamPwResponse
        
        ''' <summary>
        ''' Replies with elementError items in insertTreatmentPlantPwResponse.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function insertTreatmentPlantPw(ByVal request As insertTreatmentPlantPwRequest) As insertTreatmentPlantPwResponse
        
        ''' <summary>
        ''' Sends one wrrCatchment and gets back one newWrrCatchmentRet in
        ''' insertWRRCatchmentPwResponse1.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function insertWRRCatchmentPw(ByVal request As insertWRRCatchmentPwRequest) As insertWRRCatchmentPwResponse1
        
        ''' <summary>
        ''' Replies with elementError items in insertWRRExportPwResponse.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function insertWRRExportPw(ByVal request As insertWRRExportPwRequest) As insertWRRExportPwResponse
        
        ''' <summary>
        ''' Sends one wrrFeeBill, and the reply lists elementError items.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function insertWRRFeeBillPw(ByVal request As insertWRRFeeBillPwRequest) As insertWRRFeeBillPwResponse
        
        ''' <summary>
        ''' Replies with elementError items in insertWRRSupplyPwResponse.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function insertWRRSupplyPw(ByVal request As insertWRRSupplyPwRequest) As insertWRRSupplyPwResponse
        
        ''' <summary>
        ''' Sends one wrrWatCourDrain and gets back one newWrrWatCourDrainRet.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function insertWRRWatCourDrainPw(ByVal request As insertWRRWatCourDrainPwRequest) As insertWRRWatCourDrainPwResponse1
        
        ''' <summary>
        ''' Replies with elementError items in insertWRRWatCourInfluPwResponse.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function insertWRRWatCourInfluPw(ByVal request As insertWRRWatCourInfluPwRequest) As insertWRRWatCourInfluPwResponse
        
        ''' <summary>
        ''' Every update from here through updateWRRWatCourInfluPw replies with a list of
        ''' elementError items. That holds even where the matching insert returns a new...Ret
        ''' object.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function updateAdministratorPw(ByVal request As updateAdministratorPwRequest) As updateAdministratorPwResponse
        
        ''' <summary>
        ''' Replies with elementError items only. The newPlantIdRet comes back from insertDRWPlantPw
        ''' alone.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function updateDRWPlantPw(ByVal request As updateDRWPlantPwRequest) As updateDRWPlantPwResponse
        
        <System.ServiceModel.OperationContractAttribute(Action:="", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function updateDRWPlantCompanyTypePw(ByVal request As updateDRWPlantCompanyTypePwRequest) As updateDRWPlantCompanyTypePwResponse
        
        <System.ServiceModel.OperationContractAttribute(Action:="", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function updateDRWChemSamplePw(ByVal request As updateDRWChemSamplePwRequest) As updateDRWChemSamplePwResponse
        
        <System.ServiceModel.OperationContractAttribute(Action:="", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function updateDRWChemAnalysisPw(ByVal request As updateDRWChemAnalysisPwRequest) As updateDRWChemAnalysisPwResponse
        
        ''' <summary>
        ''' Sends the same watLevel element as insertWatLevelPw, wrapped in updateWatLevelPw
        ''' instead.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function updateWatLevelPw(ByVal request As updateWatLevelPwRequest) As updateWatLevelPwResponse
        
        <System.ServiceModel.OperationContractAttribute(Action:="", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function updateWatLevMpPw(ByVal request As updateWatLevMpPwRequest) As updateWatLevMpPwResponse
        
        <System.ServiceModel.OperationContractAttribute(Action:="", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function updateBoreCatchCondPw(ByVal request As updateBoreCatchCondPwRequest) As updateBoreCatchCondPwResponse
        
        <System.ServiceModel.OperationContractAttribute(Action:="", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function updateCatchPermPw(ByVal request As updateCatchPermPwRequest) As updateCatchPermPwResponse
        
        ''' <summary>
        ''' Replies with elementError items, unlike insertDRWFirmPw with its newDrwFirmRet.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function updateDRWFirmPw(ByVal request As updateDRWFirmPwRequest) As updateDRWFirmPwResponse
        
        <System.ServiceModel.OperationContractAttribute(Action:="", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function updateDRWFirmRefPw(ByVal request As updateDRWFirmRefPwRequest) As updateDRWFirmRefPwResponse
        
        ''' <summary>
        ''' Sends a drwPlantLandReg in the updateDRWPlantLandRegPw wrapper, and no
        ''' newDrwPlantLandRegRet comes back.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function updateDRWPlantLandRegPw(ByVal request As updateDRWPlantLandRegPwRequest) As updateDRWPlantLandRegPwResponse
        
        ''' <summary>
        ''' Replies with elementError items, where insertDRWPlantIntakePw returns a
        ''' newDrwPlantIntakeRet.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function updateDRWPlantIntakePw(ByVal request As updateDRWPlantIntakePwRequest) As updateDRWPlantIntakePwResponse
        
        <System.ServiceModel.OperationContractAttribute(Action:="", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function updateDRWSampleRemarkPw(ByVal request As updateDRWSampleRemarkPwRequest) As updateDRWSampleRemarkPwResponse
        
        <System.ServiceModel.OperationContractAttribute(Action:="", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function updateFieldWatCondPw(ByVal request As updateFieldWatCondPwRequest) As updateFieldWatCondPwResponse
        
        ''' <summary>
        ''' Sends a fieldWatSoilType wrapped in updateFieldWatSoilTypePw.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function updateFieldWatSoilTypePw(ByVal request As updateFieldWatSoilTypePwRequest) As updateFieldWatSoilTypePwResponse
        
        ''' <summary>
        ''' Sends a grwChemAnalysis wrapped in updateGRWChemAnalysisPw.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function updateGRWChemAnalysisPw(ByVal request As updateGRWChemAnalysisPwRequest) As updateGRWChemAnalysisPwResponse
        
        ''' <summary>
        ''' Replies with elementError items rather than the newGrwChemSampleRet of the insert.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function updateGRWChemSamplePw(ByVal request As updateGRWChemSamplePwRequest) As updateGRWChemSamplePwResponse
        
        <System.ServiceModel.OperationContractAttribute(Action:="", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function updateGRWSampleRemarkPw(ByVal request As updateGRWSampleRemarkPwRequest) As updateGRWSampleRemarkPwResponse
        
        <System.ServiceModel.OperationContractAttribute(Action:="", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function updateIntakeCatchmentPw(ByVal request As updateIntakeCatchmentPwRequest) As updateIntakeCatchmentPwResponse
        
        ''' <summary>
        ''' Replies with elementError items rather than the newMeasuringStationRet of the insert.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function updateMeasuringStationPw(ByVal request As updateMeasuringStationPwRequest) As updateMeasuringStationPwResponse
        
        <System.ServiceModel.OperationContractAttribute(Action:="", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function updateSupplAnalysesParamPw(ByVal request As updateSupplAnalysesParamPwRequest) As updateSupplAnalysesParamPwResponse
        
        <System.ServiceModel.OperationContractAttribute(Action:="", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function updateTreatmentPlantPw(ByVal request As updateTreatmentPlantPwRequest) As updateTreatmentPlantPwResponse
        
        ''' <summary>
        ''' Sends a wrrCatchment in the updateWRRCatchmentPw wrapper, and the reply is an
        ''' elementError list.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function updateWRRCatchmentPw(ByVal request As updateWRRCatchmentPwRequest) As updateWRRCatchmentPwResponse
        
        <System.ServiceModel.OperationContractAttribute(Action:="", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function updateWRRExportPw(ByVal request As updateWRRExportPwRequest) As updateWRRExportPwResponse
        
        ''' <summary>
        ''' Sends a wrrFeeBill in the updateWRRFeeBillPw wrapper.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function updateWRRFeeBillPw(ByVal request As updateWRRFeeBillPwRequest) As updateWRRFeeBillPwResponse
        
        <System.ServiceModel.OperationContractAttribute(Action:="", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function updateWRRSupplyPw(ByVal request As updateWRRSupplyPwRequest) As updateWRRSupplyPwResponse
        
        ''' <summary>
        ''' Sends a wrrWatCourDrain wrapped in updateWRRWatCourDrainPw. Unlike the insert, no
        ''' newWrrWatCourDrainRet comes back.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function updateWRRWatCourDrainPw(ByVal request As updateWRRWatCourDrainPwRequest) As updateWRRWatCourDrainPwResponse
        
        <System.ServiceModel.OperationContractAttribute(Action:="", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function updateWRRWatCourInfluPw(ByVal request As updateWRRWatCourInfluPwRequest) As updateWRRWatCourInfluPwResponse
        
        ''' <summary>
        ''' Every delete, through deleteWRRWatCourInfluPw, replies with a list of elementError items
        ''' as well.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function deleteAdministratorPw(ByVal request As deleteAdministratorPwRequest) As deleteAdministratorPwResponse
        
        <System.ServiceModel.OperationContractAttribute(Action:="", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function deleteBoreCatchCondPw(ByVal request As deleteBoreCatchCondPwRequest) As deleteBoreCatchCondPwResponse
        
        <System.ServiceModel.OperationContractAttribute(Action:="", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function deleteCatchPermPw(ByVal request As deleteCatchPermPwRequest) As deleteCatchPermPwResponse
        
        <System.ServiceModel.OperationContractAttribute(Action:="", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function deleteDRWChemAnalysisPw(ByVal request As deleteDRWChemAnalysisPwRequest) As deleteDRWChemAnalysisPwResponse
        
        <System.ServiceModel.OperationContractAttribute(Action:="", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function deleteDRWChemSamplePw(ByVal request As deleteDRWChemSamplePwRequest) As deleteDRWChemSamplePwResponse
        
        <System.ServiceModel.OperationContractAttribute(Action:="", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function deleteDRWFirmPw(ByVal request As deleteDRWFirmPwRequest) As deleteDRWFirmPwResponse
        
        <System.ServiceModel.OperationContractAttribute(Action:="", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function deleteDRWFirmRefPw(ByVal request As deleteDRWFirmRefPwRequest) As deleteDRWFirmRefPwResponse
        
        <System.ServiceModel.OperationContractAttribute(Action:="", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function deleteDRWPlantPw(ByVal request As deleteDRWPlantPwRequest) As deleteDRWPlantPwResponse
        
        <System.ServiceModel.OperationContractAttribute(Action:="", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function deleteDRWPlantCompanyTypePw(ByVal request As deleteDRWPlantCompanyTypePwRequest) As deleteDRWPlantCompanyTypePwResponse
        
        <System.ServiceModel.OperationContractAttribute(Action:="", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function deleteDRWPlantIntakePw(ByVal request As deleteDRWPlantIntakePwRequest) As deleteDRWPlantIntakePwResponse
        
        <System.ServiceModel.OperationContractAttribute(Action:="", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function deleteDRWPlantLandRegPw(ByVal request As deleteDRWPlantLandRegPwRequest) As deleteDRWPlantLandRegPwResponse
        
        <System.ServiceModel.OperationContractAttribute(Action:="", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function deleteDRWSampleRemarkPw(ByVal request As deleteDRWSampleRemarkPwRequest) As deleteDRWSampleRemarkPwResponse
        
        <System.ServiceModel.OperationContractAttribute(Action:="", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function deleteFieldWatCondPw(ByVal request As deleteFieldWatCondPwRequest) As deleteFieldWatCondPwResponse
        
        <System.ServiceModel.OperationContractAttribute(Action:="", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function deleteFieldWatSoilTypePw(ByVal request As deleteFieldWatSoilTypePwRequest) As deleteFieldWatSoilTypePwResponse
        
        <System.ServiceModel.OperationContractAttribute(Action:="", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function deleteGRWChemAnalysisPw(ByVal request As deleteGRWChemAnalysisPwRequest) As deleteGRWChemAnalysisPwResponse
        
        <System.ServiceModel.OperationContractAttribute(Action:="", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function deleteGRWChemSamplePw(ByVal request As deleteGRWChemSamplePwRequest) As deleteGRWChemSamplePwResponse
        
        <System.ServiceModel.OperationContractAttribute(Action:="", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function deleteGRWSampleRemarkPw(ByVal request As deleteGRWSampleRemarkPwRequest) As deleteGRWSampleRemarkPwResponse
        
        <System.ServiceModel.OperationContractAttribute(Action:="", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function deleteIntakeCatchmentPw(ByVal request As deleteIntakeCatchmentPwRequest) As deleteIntakeCatchmentPwResponse
        
        <System.ServiceModel.OperationContractAttribute(Action:="", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function deleteMeasuringStationPw(ByVal request As deleteMeasuringStationPwRequest) As deleteMeasuringStationPwResponse
        
        ''' <summary>
        ''' SupplAnalyse lacks the s of insertSupplAnalysesParamPw. Its reply wrapper,
        ''' deleteSupplAnalyseParamPwResponse, is spelled the same way, so changing either name
        ''' changes the element expected on the wire.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function deleteSupplAnalyseParamPw(ByVal request As deleteSupplAnalyseParamPwRequest) As deleteSupplAnalyseParamPwResponse
        
        <System.ServiceModel.OperationContractAttribute(Action:="", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function deleteTreatmentPlantPw(ByVal request As deleteTreatmentPlantPwRequest) As deleteTreatmentPlantPwResponse
        
        ''' <summary>
        ''' Watlevel has a lower-case l here and in the deleteWatlevelPwResponse wrapper. XML names
        ''' are case-sensitive, so changing the case changes the element name expected in the reply.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function deleteWatlevelPw(ByVal request As deleteWatlevelPwRequest) As deleteWatlevelPwResponse
        
        ''' <summary>
        ''' Likewise WatlevMp with a lower-case l, where the insert and update write WatLevMp.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function deleteWatlevMpPw(ByVal request As deleteWatlevMpPwRequest) As deleteWatlevMpPwResponse
        
        <System.ServiceModel.OperationContractAttribute(Action:="", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function deleteWRRCatchmentPw(ByVal request As deleteWRRCatchmentPwRequest) As deleteWRRCatchmentPwResponse
        
        <System.ServiceModel.OperationContractAttribute(Action:="", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function deleteWRRExportPw(ByVal request As deleteWRRExportPwRequest) As deleteWRRExportPwResponse
        
        <System.ServiceModel.OperationContractAttribute(Action:="", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function deleteWRRFeeBillPw(ByVal request As deleteWRRFeeBillPwRequest) As deleteWRRFeeBillPwResponse
        
        <System.ServiceModel.OperationContractAttribute(Action:="", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function deleteWRRSupplyPw(ByVal request As deleteWRRSupplyPwRequest) As deleteWRRSupplyPwResponse
        
        <System.ServiceModel.OperationContractAttribute(Action:="", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function deleteWRRWatCourDrainPw(ByVal request As deleteWRRWatCourDrainPwRequest) As deleteWRRWatCourDrainPwResponse
        
        <System.ServiceModel.OperationContractAttribute(Action:="", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function deleteWRRWatCourInfluPw(ByVal request As deleteWRRWatCourInfluPwRequest) As deleteWRRWatCourInfluPwResponse
        
        <System.ServiceModel.OperationContractAttribute(Action:="", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function getDRWFirmPw(ByVal request As getDRWFirmPwRequest) As getDRWFirmPwResponse
        
        ''' <summary>
        ''' Replies with one selectResult in selectPwResponse1.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function selectPw(ByVal request As selectPwRequest) As selectPwResponse1
    End Interface
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="insertDRWPlantPwResponse", WrapperNamespace:="urn:oio:dk.geus.jupiter.jupiterWriteV120", IsWrapped:=true)>  _
    Partial Public Class insertDRWPlantPwResponse1
        
        ''' <summary>
        ''' Read from the single return element inside the insertDRWPlantPwResponse wrapper.
        ''' XmlElement with no name takes the element name from the field, and the brackets only
        ''' escape the keyword Return. Form Unqualified expects that element without a namespace,
        ''' although the wrapper is in the jupiterWriteV120 namespace.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="urn:oio:dk.geus.jupiter.jupiterWriteV120", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public [return] As newPlantIdRet
        
        Public Sub New()
            MyBase.New
        End Sub
        
        ''' <summary>
        ''' Lets code build a reply object with its newPlantIdRet in one step.
        ''' </summary>
        Public Sub New(ByVal [return] As newPlantIdRet)
            MyBase.New
            ' Me. is needed because the parameter shares the field's name. Without it the
            ' parameter would be assigned to itself and the field would stay Nothing.
            Me.[return] = [return]
        End Sub
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="insertWatLevelPw", WrapperNamespace:="urn:oio:dk.geus.jupiter.jupiterWriteV120", IsWrapped:=true)>  _
    Partial Public Class insertWatLevelPwRequest
        
        ''' <summary>
        ''' The watlevel travels as an unqualified element named watLevel, after the field rather
        ''' than the type (capital L). It sits inside the insertWatLevelPw wrapper, whose name is
        ''' the operation's, not this class's.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="urn:oio:dk.geus.jupiter.jupiterWriteV120", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public watLevel As watlevel
        
        ''' <summary>
        ''' Leaves watLevel Nothing. The element is not marked nullable, so XmlSerializer then
        ''' writes no watLevel element and the request goes out as an empty wrapper.
        ''' </summary>
        Public Sub New()
            MyBase.New
        End Sub
        
        ''' <summary>
        ''' The one argument becomes the whole request body, as Order 0 marks the only body member.
        ''' </summary>
        Public Sub New(ByVal watLevel As watlevel)
            MyBase.New
            ' As in the reply classes, Me. tells the field apart from the parameter of the same
            ' name.
            Me.watLevel = watLevel
        End Sub
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="insertWatLevelPwResponse", WrapperNamespace:="urn:oio:dk.geus.jupiter.jupiterWriteV120", IsWrapped:=true)>  _
    Partial Public Class insertWatLevelPwResponse
        
        ''' <summary>
        ''' Each return element directly under insertWatLevelPwResponse becomes one array item, with
        ''' no extra element around the list. IsNullable lets an item sent as xsi:nil arrive as
        ''' Nothing, so code reading the items should allow for empty slots.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="urn:oio:dk.geus.jupiter.jupiterWriteV120", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute("return", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, IsNullable:=true)>  _
        Public [return] As elementError()
        
        ''' <summary>
        ''' [return] starts as Nothing, and For Each over a Nothing array throws
        ''' NullReferenceException, so readers of a reply test the field first.
        ''' </summary>
        Public Sub New()
            MyBase.New
        End Sub
        
        ''' <summary>
        ''' Keeps the given array object, not a copy, so later changes to its items show through
        ''' [return].
        ''' </summary>
        Public Sub New(ByVal [return] As elementError())
            MyBase.New
            Me.[return] = [return]
        End Sub
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="insertWatLevMpPwResponse", WrapperNamespace:="urn:oio:dk.geus.jupiter.jupiterWriteV120", IsWrapped:=true)>  _
    Partial Public Class insertWatLevMpPwResponse
        
        ''' <summary>
        ''' Same shape as the watlevel reply: zero or more unqualified return elements under
        ''' insertWatLevMpPwResponse. Each is read into one elementError, and nil ones become
        ''' Nothing.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="urn:oio:dk.geus.jupiter.jupiterWriteV120", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute("return", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, IsNullable:=true)>  _
        Public [return] As elementError()
        
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Sub New(ByVal [return] As elementError())
            MyBase.New
            Me.[return] = [return]
        End Sub
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="insertBoreCatchCondPwResponse", WrapperNamespace:="urn:oio:dk.geus.jupiter.jupiterWriteV120", IsWrapped:=true)>  _
    Partial Public Class insertBoreCatchCondPwResponse
        
        ''' <summary>
        ''' Zero or more return elements under insertBoreCatchCondPwResponse fill this array in the
        ''' order the reply lists them.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="urn:oio:dk.geus.jupiter.jupiterWriteV120", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute("return", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, IsNullable:=true)>  _
        Public [return] As elementError()
        
        Public Sub New()
            MyBase.New
        End Sub
        
        ''' <summary>
        ''' IsWrapped on the class puts this array inside one insertBoreCatchCondPwResponse element
        ''' rather than directly in the SOAP body.
        ''' </summary>
        Public Sub New(ByVal [return] As elementError())
            MyBase.New
            Me.[return] = [return]
        End Sub
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="insertDRWFirmPwResponse", WrapperNamespace:="urn:oio:dk.geus.jupiter.jupiterWriteV120", IsWrapped:=true)>  _
    Partial Public Class insertDRWFirmPwResponse1
        
        ''' <summary>
        ''' One return element under insertDRWFirmPwResponse, read into a newDrwFirmRet. If the
        ''' reply lacks it, [return] stays Nothing.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="urn:oio:dk.geus.jupiter.jupiterWriteV120", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public [return] As newDrwFirmRet
        
        Public Sub New()
            MyBase.New
        End Sub
        
        ''' <summary>
        ''' Partial on the class lets a separate declaration add members to it without editing this
        ''' one.
        ''' </summary>
        Public Sub New(ByVal [return] As newDrwFirmRet)
            MyBase.New
            Me.[return] = [return]
        End Sub
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="insertDRWFirmRefPwResponse", WrapperNamespace:="urn:oio:dk.geus.jupiter.jupiterWriteV120", IsWrapped:=true)>  _
    Partial Public Class insertDRWFirmRefPwResponse
        
        ''' <summary>
        ''' One elementError per return element under insertDRWFirmRefPwResponse; this insert gets
        ''' no new...Ret object.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="urn:oio:dk.geus.jupiter.jupiterWriteV120", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute("return", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, IsNullable:=true)>  _
        Public [return] As elementError()
        
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Sub New(ByVal [return] As elementError())
            MyBase.New
            Me.[return] = [return]
        End Sub
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="insertDRWPlantLandRegPw", WrapperNamespace:="urn:oio:dk.geus.jupiter.jupiterWriteV120", IsWrapped:=true)>  _
    Partial Public Class insertDRWPlantLandRegPwRequest
        
        ''' <summary>
        ''' Carries one drwPlantLandReg as an unqualified drwPlantLandReg element inside
        ''' insertDRWPlantLandRegPw. The update request further down sends the same type and element
        ''' name under its own wrapper.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="urn:oio:dk.geus.jupiter.jupiterWriteV120", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public drwPlantLandReg As drwPlantLandReg
        
        ''' <summary>
        ''' With drwPlantLandReg left Nothing, no element is written for it, since the element is
        ''' not nullable.
        ''' </summary>
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Sub New(ByVal drwPlantLandReg As drwPlantLandReg)
            MyBase.New
            Me.drwPlantLandReg = drwPlantLandReg
        End Sub
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="insertDRWPlantLandRegPwResponse", WrapperNamespace:="urn:oio:dk.geus.jupiter.jupiterWriteV120", IsWrapped:=true)>  _
    Partial Public Class insertDRWPlantLandRegPwResponse1
        
        ''' <summary>
        ''' One return element under insertDRWPlantLandRegPwResponse, read as a
        ''' newDrwPlantLandRegRet. The class name ends in 1, but the wire name comes from
        ''' WrapperName alone.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="urn:oio:dk.geus.jupiter.jupiterWriteV120", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public [return] As newDrwPlantLandRegRet
        
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Sub New(ByVal [return] As newDrwPlantLandRegRet)
            MyBase.New
            Me.[return] = [return]
        End Sub
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="insertDRWPlantIntakePwResponse", WrapperNamespace:="urn:oio:dk.geus.jupiter.jupiterWriteV120", IsWrapped:=true)>  _
    Partial Public Class insertDRWPlantIntakePwResponse1
        
        ''' <summary>
        ''' One newDrwPlantIntakeRet from the return element under insertDRWPlantIntakePwResponse.
        ''' Renaming the class would not change the wire name, which WrapperName fixes.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="urn:oio:dk.geus.jupiter.jupiterWriteV120", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public [return] As newDrwPlantIntakeRet
        
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Sub New(ByVal [return] As newDrwPlantIntakeRet)
            MyBase.New
            Me.[return] = [return]
        End Sub
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="insertDRWSampleRemarkPwResponse", WrapperNamespace:="urn:oio:dk.geus.jupiter.jupiterWriteV120", IsWrapped:=true)>  _
    Partial Public Class insertDRWSampleRemarkPwResponse
        
        ''' <summary>
        ''' Return elements under insertDRWSampleRemarkPwResponse, one elementError each. A nil item
        ''' keeps its slot as Nothing, so the array length always equals the number of return
        ''' elements.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="urn:oio:dk.geus.jupiter.jupiterWriteV120", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute("return", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, IsNullable:=true)>  _
        Public [return] As elementError()
        
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Sub New(ByVal [return] As elementError())
            MyBase.New
            Me.[return] = [return]
        End Sub
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="insertFieldWatCondPwResponse", WrapperNamespace:="urn:oio:dk.geus.jupiter.jupiterWriteV120", IsWrapped:=true)>  _
    Partial Public Class insertFieldWatCondPwResponse
        
        ''' <summary>
        ''' The elementError items of insertFieldWatCondPwResponse, in the order the reply lists
        ''' them.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="urn:oio:dk.geus.jupiter.jupiterWriteV120", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute("return", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, IsNullable:=true)>  _
        Public [return] As elementError()
        
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Sub New(ByVal [return] As elementError())
            MyBase.New
            Me.[return] = [return]
        End Sub
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="insertFieldWatSoilTypePw", WrapperNamespace:="urn:oio:dk.geus.jupiter.jupiterWriteV120", IsWrapped:=true)>  _
    Partial Public Class insertFieldWatSoilTypePwRequest
        
        ''' <summary>
        ''' One fieldWatSoilType, written as an unqualified fieldWatSoilType element inside
        ''' insertFieldWatSoilTypePw.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="urn:oio:dk.geus.jupiter.jupiterWriteV120", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public fieldWatSoilType As fieldWatSoilType
        
        Public Sub New()
            MyBase.New
        End Sub
        
        ''' <summary>
        ''' Pass the record to send; the same type also goes into updateFieldWatSoilTypePwRequest.
        ''' </summary>
        Public Sub New(ByVal fieldWatSoilType As fieldWatSoilType)
            MyBase.New
            Me.fieldWatSoilType = fieldWatSoilType
        End Sub
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="insertFieldWatSoilTypePwResponse", WrapperNamespace:="urn:oio:dk.geus.jupiter.jupiterWriteV120", IsWrapped:=true)>  _
    Partial Public Class insertFieldWatSoilTypePwResponse
        
        ''' <summary>
        ''' The elementError list of insertFieldWatSoilTypePwResponse, one item per return element.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="urn:oio:dk.geus.jupiter.jupiterWriteV120", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute("return", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, IsNullable:=true)>  _
        Public [return] As elementError()
        
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Sub New(ByVal [return] As elementError())
            MyBase.New
            Me.[return] = [return]
        End Sub
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="insertGRWChemAnalysisPw", WrapperNamespace:="urn:oio:dk.geus.jupiter.jupiterWriteV120", IsWrapped:=true)>  _
    Partial Public Class insertGRWChemAnalysisPwRequest
        
        ''' <summary>
        ''' One grwChemAnalysis, written unqualified inside insertGRWChemAnalysisPw. grwChemAnalysis
        ''' is one of the types named in pcJupiterTable's XmlInclude list.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="urn:oio:dk.geus.jupiter.jupiterWriteV120", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public grwChemAnalysis As grwChemAnalysis
        
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Sub New(ByVal grwChemAnalysis As grwChemAnalysis)
            MyBase.New
            Me.grwChemAnalysis = grwChemAnalysis
        End Sub
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="insertGRWChemAnalysisPwResponse", WrapperNamespace:="urn:oio:dk.geus.jupiter.jupiterWriteV120", IsWrapped:=true)>  _
    Partial Public Class insertGRWChemAnalysisPwResponse
        
        ''' <summary>
        ''' Return elements of insertGRWChemAnalysisPwResponse, each an elementError or Nothing when
        ''' sent as nil.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="urn:oio:dk.geus.jupiter.jupiterWriteV120", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute("return", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, IsNullable:=true)>  _
        Public [return] As elementError()
        
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Sub New(ByVal [return] As elementError())
            MyBase.New
            Me.[return] = [return]
        End Sub
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="insertGRWChemSamplePwResponse", WrapperNamespace:="urn:oio:dk.geus.jupiter.jupiterWriteV120", IsWrapped:=true)>  _
    Partial Public Class insertGRWChemSamplePwResponse1
        
        ''' <summary>
        ''' One newGrwChemSampleRet from the return element of insertGRWChemSamplePwResponse. That
        ''' type is declared at the end of this namespace block with the same XML namespace.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="urn:oio:dk.geus.jupiter.jupiterWriteV120", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public [return] As newGrwChemSampleRet
        
        Public Sub New()
            MyBase.New
        End Sub
        
        ''' <summary>
        ''' Builds the reply object around a given newGrwChemSampleRet.
        ''' </summary>
        Public Sub New(ByVal [return] As newGrwChemSampleRet)
            MyBase.New
            Me.[return] = [return]
        End Sub
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="insertGRWSampleRemarkPwResponse", WrapperNamespace:="urn:oio:dk.geus.jupiter.jupiterWriteV120", IsWrapped:=true)>  _
    Partial Public Class insertGRWSampleRemarkPwResponse
        
        ''' <summary>
        ''' The elementError items of insertGRWSampleRemarkPwResponse; the element name return is
        ''' given explicitly here, where the single-object replies take it from the field.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="urn:oio:dk.geus.jupiter.jupiterWriteV120", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute("return", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, IsNullable:=true)>  _
        Public [return] As elementError()
        
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Sub New(ByVal [return] As elementError())
            MyBase.New
            Me.[return] = [return]
        End Sub
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="insertIntakeCatchmentPwResponse", WrapperNamespace:="urn:oio:dk.geus.jupiter.jupiterWriteV120", IsWrapped:=true)>  _
    Partial Public Class insertIntakeCatchmentPwResponse
        
        ''' <summary>
        ''' Zero or more elementError items from insertIntakeCatchmentPwResponse.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="urn:oio:dk.geus.jupiter.jupiterWriteV120", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute("return", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, IsNullable:=true)>  _
        Public [return] As elementError()
        
        Public Sub New()
            MyBase.New
        End Sub
        
        ''' <summary>
        ''' The array is stored as given; an empty array and Nothing are different values for code
        ''' that reads Length.
        ''' </summary>
        Public Sub New(ByVal [return] As elementError())
            MyBase.New
            Me.[return] = [return]
        End Sub
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="insertMeasuringStationPwResponse", WrapperNamespace:="urn:oio:dk.geus.jupiter.jupiterWriteV120", IsWrapped:=true)>  _
    Partial Public Class insertMeasuringStationPwResponse1
        
        ''' <summary>
        ''' One newMeasuringStationRet read from the return element inside
        ''' insertMeasuringStationPwResponse.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="urn:oio:dk.geus.jupiter.jupiterWriteV120", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public [return] As newMeasuringStationRet
        
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Sub New(ByVal [return] As newMeasuringStationRet)
            MyBase.New
            Me.[return] = [return]
        End Sub
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="insertSupplAnalysesParamPwResponse", WrapperNamespace:="urn:oio:dk.geus.jupiter.jupiterWriteV120", IsWrapped:=true)>  _
    Partial Public Class insertSupplAnalysesParamPwResponse
        
        ''' <summary>
        ''' elementError items of insertSupplAnalysesParamPwResponse, a wrapper spelled with
        ''' SupplAnalyses like its operation.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="urn:oio:dk.geus.jupiter.jupiterWriteV120", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute("return", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, IsNullable:=true)>  _
        Public [return] As elementError()
        
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Sub New(ByVal [return] As elementError())
            MyBase.New
            Me.[return] = [return]
        End Sub
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="insertTreatmentPlantPwResponse", WrapperNamespace:="urn:oio:dk.geus.jupiter.jupiterWriteV120", IsWrapped:=true)>  _
    Partial Public Class insertTreatmentPlantPwResponse
        
        ''' <summary>
        ''' elementError items under insertTreatmentPlantPwResponse, with nil items kept as Nothing.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="urn:oio:dk.geus.jupiter.jupiterWriteV120", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute("return", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, IsNullable:=true)>  _
        Public [return] As elementError()
        
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Sub New(ByVal [return] As elementError())
            MyBase.New
            Me.[return] = [return]
        End Sub
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="insertWRRCatchmentPw", WrapperNamespace:="urn:oio:dk.geus.jupiter.jupiterWriteV120", IsWrapped:=true)>  _
    Partial Public Class insertWRRCatchmentPwRequest
        
        ''' <summary>
        ''' One wrrCatchment, written as the unqualified wrrCatchment element inside
        ''' insertWRRCatchmentPw.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="urn:oio:dk.geus.jupiter.jupiterWriteV120", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public wrrCatchment As wrrCatchment
        
        ''' <summary>
        ''' Leaves wrrCatchment Nothing, in which case the request carries an empty
        ''' insertWRRCatchmentPw wrapper.
        ''' </summary>
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Sub New(ByVal wrrCatchment As wrrCatchment)
            MyBase.New
            Me.wrrCatchment = wrrCatchment
        End Sub
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="insertWRRCatchmentPwResponse", WrapperNamespace:="urn:oio:dk.geus.jupiter.jupiterWriteV120", IsWrapped:=true)>  _
    Partial Public Class insertWRRCatchmentPwResponse1
        
        ''' <summary>
        ''' One newWrrCatchmentRet from the return element of insertWRRCatchmentPwResponse. The
        ''' update of the same record replies with elementError items instead.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="urn:oio:dk.geus.jupiter.jupiterWriteV120", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public [return] As newWrrCatchmentRet
        
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Sub New(ByVal [return] As newWrrCatchmentRet)
            MyBase.New
            Me.[return] = [return]
        End Sub
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="insertWRRExportPwResponse", WrapperNamespace:="urn:oio:dk.geus.jupiter.jupiterWriteV120", IsWrapped:=true)>  _
    Partial Public Class insertWRRExportPwResponse
        
        ''' <summary>
        ''' elementError items under insertWRRExportPwResponse.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="urn:oio:dk.geus.jupiter.jupiterWriteV120", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute("return", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, IsNullable:=true)>  _
        Public [return] As elementError()
        
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Sub New(ByVal [return] As elementError())
            MyBase.New
            Me.[return] = [return]
        End Sub
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="insertWRRFeeBillPw", WrapperNamespace:="urn:oio:dk.geus.jupiter.jupiterWriteV120", IsWrapped:=true)>  _
    Partial Public Class insertWRRFeeBillPwRequest
        
        ''' <summary>
        ''' One wrrFeeBill, sent unqualified inside the insertWRRFeeBillPw wrapper.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="urn:oio:dk.geus.jupiter.jupiterWriteV120", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public wrrFeeBill As wrrFeeBill
        
        Public Sub New()
            MyBase.New
        End Sub
        
        ''' <summary>
        ''' Pass the fee bill to send; updateWRRFeeBillPwRequest takes the same type.
        ''' </summary>
        Public Sub New(ByVal wrrFeeBill As wrrFeeBill)
            MyBase.New
            Me.wrrFeeBill = wrrFeeBill
        End Sub
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="insertWRRFeeBillPwResponse", WrapperNamespace:="urn:oio:dk.geus.jupiter.jupiterWriteV120", IsWrapped:=true)>  _
    Partial Public Class insertWRRFeeBillPwResponse
        
        ''' <summary>
        ''' elementError items under insertWRRFeeBillPwResponse.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="urn:oio:dk.geus.jupiter.jupiterWriteV120", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute("return", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, IsNullable:=true)>  _
        Public [return] As elementError()
        
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Sub New(ByVal [return] As elementError())
            MyBase.New
            Me.[return] = [return]
        End Sub
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="insertWRRSupplyPwResponse", WrapperNamespace:="urn:oio:dk.geus.jupiter.jupiterWriteV120", IsWrapped:=true)>  _
    Partial Public Class insertWRRSupplyPwResponse
        
        ''' <summary>
        ''' elementError items under insertWRRSupplyPwResponse, in reply order.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="urn:oio:dk.geus.jupiter.jupiterWriteV120", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute("return", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, IsNullable:=true)>  _
        Public [return] As elementError()
        
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Sub New(ByVal [return] As elementError())
            MyBase.New
            Me.[return] = [return]
        End Sub
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="insertWRRWatCourDrainPw", WrapperNamespace:="urn:oio:dk.geus.jupiter.jupiterWriteV120", IsWrapped:=true)>  _
    Partial Public Class insertWRRWatCourDrainPwRequest
        
        ''' <summary>
        ''' One wrrWatCourDrain, written as an unqualified wrrWatCourDrain element inside
        ''' insertWRRWatCourDrainPw.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="urn:oio:dk.geus.jupiter.jupiterWriteV120", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public wrrWatCourDrain As wrrWatCourDrain
        
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Sub New(ByVal wrrWatCourDrain As wrrWatCourDrain)
            MyBase.New
            Me.wrrWatCourDrain = wrrWatCourDrain
        End Sub
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="insertWRRWatCourDrainPwResponse", WrapperNamespace:="urn:oio:dk.geus.jupiter.jupiterWriteV120", IsWrapped:=true)>  _
    Partial Public Class insertWRRWatCourDrainPwResponse1
        
        ''' <summary>
        ''' One newWrrWatCourDrainRet from the return element under insertWRRWatCourDrainPwResponse.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="urn:oio:dk.geus.jupiter.jupiterWriteV120", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public [return] As newWrrWatCourDrainRet
        
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Sub New(ByVal [return] As newWrrWatCourDrainRet)
            MyBase.New
            Me.[return] = [return]
        End Sub
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="insertWRRWatCourInfluPwResponse", WrapperNamespace:="urn:oio:dk.geus.jupiter.jupiterWriteV120", IsWrapped:=true)>  _
    Partial Public Class insertWRRWatCourInfluPwResponse
        
        ''' <summary>
        ''' elementError items under insertWRRWatCourInfluPwResponse.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="urn:oio:dk.geus.jupiter.jupiterWriteV120", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute("return", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, IsNullable:=true)>  _
        Public [return] As elementError()
        
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Sub New(ByVal [return] As elementError())
            MyBase.New
            Me.[return] = [return]
        End Sub
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="updateAdministratorPwResponse", WrapperNamespace:="urn:oio:dk.geus.jupiter.jupiterWriteV120", IsWrapped:=true)>  _
    Partial Public Class updateAdministratorPwResponse
        
        ''' <summary>
        ''' Return elements under updateAdministratorPwResponse, one elementError each. A reply with
        ''' three of them, the second sent as xsi:nil, gives a three-item array whose item 1 is
        ''' Nothing.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="urn:oio:dk.geus.jupiter.jupiterWriteV120", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute("return", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, IsNullable:=true)>  _
        Public [return] As elementError()
        
        ''' <summary>
        ''' DebuggerStepThrough on the class makes the debugger step over this constructor and the
        ''' other members rather than into them.
        ''' </summary>
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Sub New(ByVal [return] As elementError())
            MyBase.New
            Me.[return] = [return]
        End Sub
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="updateDRWPlantPwResponse", WrapperNamespace:="urn:oio:dk.geus.jupiter.jupiterWriteV120", IsWrapped:=true)>  _
    Partial Public Class updateDRWPlantPwResponse
        
        ''' <summary>
        ''' A plant update answers only with elementError items read from updateDRWPlantPwResponse,
        ''' never with the newPlantIdRet of the insert.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="urn:oio:dk.geus.jupiter.jupiterWriteV120", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute("return", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, IsNullable:=true)>  _
        Public [return] As elementError()
        
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Sub New(ByVal [return] As elementError())
            MyBase.New
            Me.[return] = [return]
        End Sub
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="updateDRWPlantCompanyTypePwResponse", WrapperNamespace:="urn:oio:dk.geus.jupiter.jupiterWriteV120", IsWrapped:=true)>  _
    Partial Public Class updateDRWPlantCompanyTypePwResponse
        
        ''' <summary>
        ''' Items of updateDRWPlantCompanyTypePwResponse: the wrapper is in the jupiterWriteV120
        ''' namespace, while the return elements carry no namespace.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="urn:oio:dk.geus.jupiter.jupiterWriteV120", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute("return", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, IsNullable:=true)>  _
        Public [return] As elementError()
        
        ''' <summary>
        ''' EditorBrowsable Advanced on the class keeps it out of IntelliSense lists unless advanced
        ''' members are shown, as with every message class here.
        ''' </summary>
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Sub New(ByVal [return] As elementError())
            MyBase.New
            Me.[return] = [return]
        End Sub
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="updateDRWChemSamplePwResponse", WrapperNamespace:="urn:oio:dk.geus.jupiter.jupiterWriteV120", IsWrapped:=true)>  _
    Partial Public Class updateDRWChemSamplePwResponse
        
        ''' <summary>
        ''' elementError items under updateDRWChemSamplePwResponse.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="urn:oio:dk.geus.jupiter.jupiterWriteV120", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute("return", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, IsNullable:=true)>  _
        Public [return] As elementError()
        
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Sub New(ByVal [return] As elementError())
            MyBase.New
            Me.[return] = [return]
        End Sub
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="updateDRWChemAnalysisPwResponse", WrapperNamespace:="urn:oio:dk.geus.jupiter.jupiterWriteV120", IsWrapped:=true)>  _
    Partial Public Class updateDRWChemAnalysisPwResponse
        
        ''' <summary>
        ''' elementError items under updateDRWChemAnalysisPwResponse.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="urn:oio:dk.geus.jupiter.jupiterWriteV120", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute("return", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, IsNullable:=true)>  _
        Public [return] As elementError()
        
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Sub New(ByVal [return] As elementError())
            MyBase.New
            Me.[return] = [return]
        End Sub
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="updateWatLevelPw", WrapperNamespace:="urn:oio:dk.geus.jupiter.jupiterWriteV120", IsWrapped:=true)>  _
    Partial Public Class updateWatLevelPwRequest
        
        ''' <summary>
        ''' The same element as in insertWatLevelPwRequest, watLevel of type watlevel, but inside
        ''' the updateWatLevelPw wrapper. With the SOAP action empty for both operations, that
        ''' wrapper name is the only difference between the two request bodies.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="urn:oio:dk.geus.jupiter.jupiterWriteV120", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public watLevel As watlevel
        
        Public Sub New()
            MyBase.New
        End Sub
        
        ''' <summary>
        ''' Pass the watlevel to send. Nothing gives an empty wrapper, as the field is not nullable.
        ''' </summary>
        Public Sub New(ByVal watLevel As watlevel)
            MyBase.New
            Me.watLevel = watLevel
        End Sub
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="updateWatLevelPwResponse", WrapperNamespace:="urn:oio:dk.geus.jupiter.jupiterWriteV120", IsWrapped:=true)>  _
    Partial Public Class updateWatLevelPwResponse
        
        ''' <summary>
        ''' elementError items under updateWatLevelPwResponse.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="urn:oio:dk.geus.jupiter.jupiterWriteV120", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute("return", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, IsNullable:=true)>  _
        Public [return] As elementError()
        
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Sub New(ByVal [return] As elementError())
            MyBase.New
            Me.[return] = [return]
        End Sub
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="updateWatLevMpPwResponse", WrapperNamespace:="urn:oio:dk.geus.jupiter.jupiterWriteV120", IsWrapped:=true)>  _
    Partial Public Class updateWatLevMpPwResponse
        
        ''' <summary>
        ''' elementError items under updateWatLevMpPwResponse, spelled with a capital L unlike the
        ''' delete's wrapper.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="urn:oio:dk.geus.jupiter.jupiterWriteV120", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute("return", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, IsNullable:=true)>  _
        Public [return] As elementError()
        
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Sub New(ByVal [return] As elementError())
            MyBase.New
            Me.[return] = [return]
        End Sub
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="updateBoreCatchCondPwResponse", WrapperNamespace:="urn:oio:dk.geus.jupiter.jupiterWriteV120", IsWrapped:=true)>  _
    Partial Public Class updateBoreCatchCondPwResponse
        
        ''' <summary>
        ''' elementError items under updateBoreCatchCondPwResponse.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="urn:oio:dk.geus.jupiter.jupiterWriteV120", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute("return", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, IsNullable:=true)>  _
        Public [return] As elementError()
        
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Sub New(ByVal [return] As elementError())
            MyBase.New
            Me.[return] = [return]
        End Sub
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="updateCatchPermPwResponse", WrapperNamespace:="urn:oio:dk.geus.jupiter.jupiterWriteV120", IsWrapped:=true)>  _
    Partial Public Class updateCatchPermPwResponse
        
        ''' <summary>
        ''' elementError items under updateCatchPermPwResponse.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="urn:oio:dk.geus.jupiter.jupiterWriteV120", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute("return", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, IsNullable:=true)>  _
        Public [return] As elementError()
        
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Sub New(ByVal [return] As elementError())
            MyBase.New
            Me.[return] = [return]
        End Sub
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="updateDRWFirmPwResponse", WrapperNamespace:="urn:oio:dk.geus.jupiter.jupiterWriteV120", IsWrapped:=true)>  _
    Partial Public Class updateDRWFirmPwResponse
        
        ''' <summary>
        ''' elementError items under updateDRWFirmPwResponse, with no newDrwFirmRet as the insert
        ''' has.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="urn:oio:dk.geus.jupiter.jupiterWriteV120", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute("return", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, IsNullable:=true)>  _
        Public [return] As elementError()
        
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Sub New(ByVal [return] As elementError())
            MyBase.New
            Me.[return] = [return]
        End Sub
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="updateDRWFirmRefPwResponse", WrapperNamespace:="urn:oio:dk.geus.jupiter.jupiterWriteV120", IsWrapped:=true)>  _
    Partial Public Class updateDRWFirmRefPwResponse
        
        ''' <summary>
        ''' elementError items under updateDRWFirmRefPwResponse.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="urn:oio:dk.geus.jupiter.jupiterWriteV120", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute("return", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, IsNullable:=true)>  _
        Public [return] As elementError()
        
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Sub New(ByVal [return] As elementError())
            MyBase.New
            Me.[return] = [return]
        End Sub
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="updateDRWPlantLandRegPw", WrapperNamespace:="urn:oio:dk.geus.jupiter.jupiterWriteV120", IsWrapped:=true)>  _
    Partial Public Class updateDRWPlantLandRegPwRequest
        
        ''' <summary>
        ''' One drwPlantLandReg, the same element name and type as the insert request, inside
        ''' updateDRWPlantLandRegPw.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="urn:oio:dk.geus.jupiter.jupiterWriteV120", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public drwPlantLandReg As drwPlantLandReg
        
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Sub New(ByVal drwPlantLandReg As drwPlantLandReg)
            MyBase.New
            Me.drwPlantLandReg = drwPlantLandReg
        End Sub
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="updateDRWPlantLandRegPwResponse", WrapperNamespace:="urn:oio:dk.geus.jupiter.jupiterWriteV120", IsWrapped:=true)>  _
    Partial Public Class updateDRWPlantLandRegPwResponse
        
        ''' <summary>
        ''' elementError items under updateDRWPlantLandRegPwResponse.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="urn:oio:dk.geus.jupiter.jupiterWriteV120", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute("return", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, IsNullable:=true)>  _
        Public [return] As elementError()
        
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Sub New(ByVal [return] As elementError())
            MyBase.New
            Me.[return] = [return]
        End Sub
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="updateDRWPlantIntakePwResponse", WrapperNamespace:="urn:oio:dk.geus.jupiter.jupiterWriteV120", IsWrapped:=true)>  _
    Partial Public Class updateDRWPlantIntakePwResponse
        
        ''' <summary>
        ''' elementError items under updateDRWPlantIntakePwResponse.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="urn:oio:dk.geus.jupiter.jupiterWriteV120", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute("return", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, IsNullable:=true)>  _
        Public [return] As elementError()
        
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Sub New(ByVal [return] As elementError())
            MyBase.New
            Me.[return] = [return]
        End Sub
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="updateDRWSampleRemarkPwResponse", WrapperNamespace:="urn:oio:dk.geus.jupiter.jupiterWriteV120", IsWrapped:=true)>  _
    Partial Public Class updateDRWSampleRemarkPwResponse
        
        ''' <summary>
        ''' elementError items under updateDRWSampleRemarkPwResponse.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="urn:oio:dk.geus.jupiter.jupiterWriteV120", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute("return", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, IsNullable:=true)>  _
        Public [return] As elementError()
        
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Sub New(ByVal [return] As elementError())
            MyBase.New
            Me.[return] = [return]
        End Sub
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="updateFieldWatCondPwResponse", WrapperNamespace:="urn:oio:dk.geus.jupiter.jupiterWriteV120", IsWrapped:=true)>  _
    Partial Public Class updateFieldWatCondPwResponse
        
        ''' <summary>
        ''' elementError items under updateFieldWatCondPwResponse.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="urn:oio:dk.geus.jupiter.jupiterWriteV120", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute("return", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, IsNullable:=true)>  _
        Public [return] As elementError()
        
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Sub New(ByVal [return] As elementError())
            MyBase.New
            Me.[return] = [return]
        End Sub
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="updateFieldWatSoilTypePw", WrapperNamespace:="urn:oio:dk.geus.jupiter.jupiterWriteV120", IsWrapped:=true)>  _
    Partial Public Class updateFieldWatSoilTypePwRequest
        
        ''' <summary>
        ''' One fieldWatSoilType inside updateFieldWatSoilTypePw, the same element that the insert
        ''' request writes.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="urn:oio:dk.geus.jupiter.jupiterWriteV120", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public fieldWatSoilType As fieldWatSoilType
        
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Sub New(ByVal fieldWatSoilType As fieldWatSoilType)
            MyBase.New
            Me.fieldWatSoilType = fieldWatSoilType
        End Sub
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="updateFieldWatSoilTypePwResponse", WrapperNamespace:="urn:oio:dk.geus.jupiter.jupiterWriteV120", IsWrapped:=true)>  _
    Partial Public Class updateFieldWatSoilTypePwResponse
        
        ''' <summary>
        ''' elementError items under updateFieldWatSoilTypePwResponse.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="urn:oio:dk.geus.jupiter.jupiterWriteV120", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute("return", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, IsNullable:=true)>  _
        Public [return] As elementError()
        
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Sub New(ByVal [return] As elementError())
            MyBase.New
            Me.[return] = [return]
        End Sub
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="updateGRWChemAnalysisPw", WrapperNamespace:="urn:oio:dk.geus.jupiter.jupiterWriteV120", IsWrapped:=true)>  _
    Partial Public Class updateGRWChemAnalysisPwRequest
        
        ''' <summary>
        ''' One grwChemAnalysis inside updateGRWChemAnalysisPw, written unqualified as in the insert
        ''' request.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="urn:oio:dk.geus.jupiter.jupiterWriteV120", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public grwChemAnalysis As grwChemAnalysis
        
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Sub New(ByVal grwChemAnalysis As grwChemAnalysis)
            MyBase.New
            Me.grwChemAnalysis = grwChemAnalysis
        End Sub
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="updateGRWChemAnalysisPwResponse", WrapperNamespace:="urn:oio:dk.geus.jupiter.jupiterWriteV120", IsWrapped:=true)>  _
    Partial Public Class updateGRWChemAnalysisPwResponse
        
        ''' <summary>
        ''' elementError items under updateGRWChemAnalysisPwResponse.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="urn:oio:dk.geus.jupiter.jupiterWriteV120", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute("return", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, IsNullable:=true)>  _
        Public [return] As elementError()
        
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Sub New(ByVal [return] As elementError())
            MyBase.New
            Me.[return] = [return]
        End Sub
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="updateGRWChemSamplePwResponse", WrapperNamespace:="urn:oio:dk.geus.jupiter.jupiterWriteV120", IsWrapped:=true)>  _
    Partial Public Class updateGRWChemSamplePwResponse
        
        ''' <summary>
        ''' elementError items under updateGRWChemSamplePwResponse, not the newGrwChemSampleRet of
        ''' the insert.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="urn:oio:dk.geus.jupiter.jupiterWriteV120", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute("return", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, IsNullable:=true)>  _
        Public [return] As elementError()
        
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Sub New(ByVal [return] As elementError())
            MyBase.New
            Me.[return] = [return]
        End Sub
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="updateGRWSampleRemarkPwResponse", WrapperNamespace:="urn:oio:dk.geus.jupiter.jupiterWriteV120", IsWrapped:=true)>  _
    Partial Public Class updateGRWSampleRemarkPwResponse
        
        ''' <summary>
        ''' elementError items under updateGRWSampleRemarkPwResponse.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="urn:oio:dk.geus.jupiter.jupiterWriteV120", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute("return", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, IsNullable:=true)>  _
        Public [return] As elementError()
        
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Sub New(ByVal [return] As elementError())
            MyBase.New
            Me.[return] = [return]
        End Sub
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="updateIntakeCatchmentPwResponse", WrapperNamespace:="urn:oio:dk.geus.jupiter.jupiterWriteV120", IsWrapped:=true)>  _
    Partial Public Class updateIntakeCatchmentPwResponse
        
        ''' <summary>
        ''' elementError items under updateIntakeCatchmentPwResponse.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="urn:oio:dk.geus.jupiter.jupiterWriteV120", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute("return", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, IsNullable:=true)>  _
        Public [return] As elementError()
        
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Sub New(ByVal [return] As elementError())
            MyBase.New
            Me.[return] = [return]
        End Sub
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="updateMeasuringStationPwResponse", WrapperNamespace:="urn:oio:dk.geus.jupiter.jupiterWriteV120", IsWrapped:=true)>  _
    Partial Public Class updateMeasuringStationPwResponse
        
        ''' <summary>
        ''' elementError items under updateMeasuringStationPwResponse, not the
        ''' newMeasuringStationRet of the insert.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="urn:oio:dk.geus.jupiter.jupiterWriteV120", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute("return", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, IsNullable:=true)>  _
        Public [return] As elementError()
        
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Sub New(ByVal [return] As elementError())
            MyBase.New
            Me.[return] = [return]
        End Sub
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="updateSupplAnalysesParamPwResponse", WrapperNamespace:="urn:oio:dk.geus.jupiter.jupiterWriteV120", IsWrapped:=true)>  _
    Partial Public Class updateSupplAnalysesParamPwResponse
        
        ''' <summary>
        ''' elementError items under updateSupplAnalysesParamPwResponse.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="urn:oio:dk.geus.jupiter.jupiterWriteV120", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute("return", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, IsNullable:=true)>  _
        Public [return] As elementError()
        
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Sub New(ByVal [return] As elementError())
            MyBase.New
            Me.[return] = [return]
        End Sub
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="updateTreatmentPlantPwResponse", WrapperNamespace:="urn:oio:dk.geus.jupiter.jupiterWriteV120", IsWrapped:=true)>  _
    Partial Public Class updateTreatmentPlantPwResponse
        
        ''' <summary>
        ''' elementError items under updateTreatmentPlantPwResponse.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="urn:oio:dk.geus.jupiter.jupiterWriteV120", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute("return", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, IsNullable:=true)>  _
        Public [return] As elementError()
        
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Sub New(ByVal [return] As elementError())
            MyBase.New
            Me.[return] = [return]
        End Sub
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="updateWRRCatchmentPw", WrapperNamespace:="urn:oio:dk.geus.jupiter.jupiterWriteV120", IsWrapped:=true)>  _
    Partial Public Class updateWRRCatchmentPwRequest
        
        ''' <summary>
        ''' One wrrCatchment inside updateWRRCatchmentPw, the same element the insert request
        ''' writes.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="urn:oio:dk.geus.jupiter.jupiterWriteV120", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public wrrCatchment As wrrCatchment
        
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Sub New(ByVal wrrCatchment As wrrCatchment)
            MyBase.New
            Me.wrrCatchment = wrrCatchment
        End Sub
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="updateWRRCatchmentPwResponse", WrapperNamespace:="urn:oio:dk.geus.jupiter.jupiterWriteV120", IsWrapped:=true)>  _
    Partial Public Class updateWRRCatchmentPwResponse
        
        ''' <summary>
        ''' elementError items under updateWRRCatchmentPwResponse.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="urn:oio:dk.geus.jupiter.jupiterWriteV120", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute("return", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, IsNullable:=true)>  _
        Public [return] As elementError()
        
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Sub New(ByVal [return] As elementError())
            MyBase.New
            Me.[return] = [return]
        End Sub
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="updateWRRExportPwResponse", WrapperNamespace:="urn:oio:dk.geus.jupiter.jupiterWriteV120", IsWrapped:=true)>  _
    Partial Public Class updateWRRExportPwResponse
        
        ''' <summary>
        ''' elementError items under updateWRRExportPwResponse.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="urn:oio:dk.geus.jupiter.jupiterWriteV120", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute("return", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, IsNullable:=true)>  _
        Public [return] As elementError()
        
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Sub New(ByVal [return] As elementError())
            MyBase.New
            Me.[return] = [return]
        End Sub
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="updateWRRFeeBillPw", WrapperNamespace:="urn:oio:dk.geus.jupiter.jupiterWriteV120", IsWrapped:=true)>  _
    Partial Public Class updateWRRFeeBillPwRequest
        
        ''' <summary>
        ''' One wrrFeeBill inside updateWRRFeeBillPw.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="urn:oio:dk.geus.jupiter.jupiterWriteV120", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public wrrFeeBill As wrrFeeBill
        
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Sub New(ByVal wrrFeeBill As wrrFeeBill)
            MyBase.New
            Me.wrrFeeBill = wrrFeeBill
        End Sub
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="updateWRRFeeBillPwResponse", WrapperNamespace:="urn:oio:dk.geus.jupiter.jupiterWriteV120", IsWrapped:=true)>  _
    Partial Public Class updateWRRFeeBillPwResponse
        
        ''' <summary>
        ''' elementError items under updateWRRFeeBillPwResponse.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="urn:oio:dk.geus.jupiter.jupiterWriteV120", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute("return", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, IsNullable:=true)>  _
        Public [return] As elementError()
        
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Sub New(ByVal [return] As elementError())
            MyBase.New
            Me.[return] = [return]
        End Sub
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="updateWRRSupplyPwResponse", WrapperNamespace:="urn:oio:dk.geus.jupiter.jupiterWriteV120", IsWrapped:=true)>  _
    Partial Public Class updateWRRSupplyPwResponse
        
        ''' <summary>
        ''' elementError items under updateWRRSupplyPwResponse.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="urn:oio:dk.geus.jupiter.jupiterWriteV120", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute("return", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, IsNullable:=true)>  _
        Public [return] As elementError()
        
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Sub New(ByVal [return] As elementError())
            MyBase.New
            Me.[return] = [return]
        End Sub
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="updateWRRWatCourDrainPw", WrapperNamespace:="urn:oio:dk.geus.jupiter.jupiterWriteV120", IsWrapped:=true)>  _
    Partial Public Class updateWRRWatCourDrainPwRequest
        
        ''' <summary>
        ''' One wrrWatCourDrain inside updateWRRWatCourDrainPw.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="urn:oio:dk.geus.jupiter.jupiterWriteV120", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public wrrWatCourDrain As wrrWatCourDrain
        
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Sub New(ByVal wrrWatCourDrain As wrrWatCourDrain)
            MyBase.New
            Me.wrrWatCourDrain = wrrWatCourDrain
        End Sub
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="updateWRRWatCourDrainPwResponse", WrapperNamespace:="urn:oio:dk.geus.jupiter.jupiterWriteV120", IsWrapped:=true)>  _
    Partial Public Class updateWRRWatCourDrainPwResponse
        
        ''' <summary>
        ''' elementError items under updateWRRWatCourDrainPwResponse, not the newWrrWatCourDrainRet
        ''' of the insert.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="urn:oio:dk.geus.jupiter.jupiterWriteV120", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute("return", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, IsNullable:=true)>  _
        Public [return] As elementError()
        
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Sub New(ByVal [return] As elementError())
            MyBase.New
            Me.[return] = [return]
        End Sub
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="updateWRRWatCourInfluPwResponse", WrapperNamespace:="urn:oio:dk.geus.jupiter.jupiterWriteV120", IsWrapped:=true)>  _
    Partial Public Class updateWRRWatCourInfluPwResponse
        
        ''' <summary>
        ''' elementError items under updateWRRWatCourInfluPwResponse.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="urn:oio:dk.geus.jupiter.jupiterWriteV120", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute("return", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, IsNullable:=true)>  _
        Public [return] As elementError()
        
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Sub New(ByVal [return] As elementError())
            MyBase.New
            Me.[return] = [return]
        End Sub
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="deleteAdministratorPwResponse", WrapperNamespace:="urn:oio:dk.geus.jupiter.jupiterWriteV120", IsWrapped:=true)>  _
    Partial Public Class deleteAdministratorPwResponse
        
        ''' <summary>
        ''' Return elements under deleteAdministratorPwResponse, one elementError each, with nil
        ''' items kept as Nothing.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="urn:oio:dk.geus.jupiter.jupiterWriteV120", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute("return", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, IsNullable:=true)>  _
        Public [return] As elementError()
        
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Sub New(ByVal [return] As elementError())
            MyBase.New
            Me.[return] = [return]
        End Sub
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="deleteBoreCatchCondPwResponse", WrapperNamespace:="urn:oio:dk.geus.jupiter.jupiterWriteV120", IsWrapped:=true)>  _
    Partial Public Class deleteBoreCatchCondPwResponse
        
        ''' <summary>
        ''' elementError items under deleteBoreCatchCondPwResponse.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="urn:oio:dk.geus.jupiter.jupiterWriteV120", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute("return", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, IsNullable:=true)>  _
        Public [return] As elementError()
        
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Sub New(ByVal [return] As elementError())
            MyBase.New
            Me.[return] = [return]
        End Sub
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="deleteCatchPermPwResponse", WrapperNamespace:="urn:oio:dk.geus.jupiter.jupiterWriteV120", IsWrapped:=true)>  _
    Partial Public Class deleteCatchPermPwResponse
        
        ''' <summary>
        ''' elementError items under deleteCatchPermPwResponse.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="urn:oio:dk.geus.jupiter.jupiterWriteV120", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute("return", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, IsNullable:=true)>  _
        Public [return] As elementError()
        
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Sub New(ByVal [return] As elementError())
            MyBase.New
            Me.[return] = [return]
        End Sub
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="deleteDRWChemAnalysisPwResponse", WrapperNamespace:="urn:oio:dk.geus.jupiter.jupiterWriteV120", IsWrapped:=true)>  _
    Partial Public Class deleteDRWChemAnalysisPwResponse
        
        ''' <summary>
        ''' elementError items under deleteDRWChemAnalysisPwResponse.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="urn:oio:dk.geus.jupiter.jupiterWriteV120", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute("return", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, IsNullable:=true)>  _
        Public [return] As elementError()
        
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Sub New(ByVal [return] As elementError())
            MyBase.New
            Me.[return] = [return]
        End Sub
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="deleteDRWChemSamplePwResponse", WrapperNamespace:="urn:oio:dk.geus.jupiter.jupiterWriteV120", IsWrapped:=true)>  _
    Partial Public Class deleteDRWChemSamplePwResponse
        
        ''' <summary>
        ''' elementError items under deleteDRWChemSamplePwResponse.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="urn:oio:dk.geus.jupiter.jupiterWriteV120", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute("return", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, IsNullable:=true)>  _
        Public [return] As elementError()
        
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Sub New(ByVal [return] As elementError())
            MyBase.New
            Me.[return] = [return]
        End Sub
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="deleteDRWFirmPwResponse", WrapperNamespace:="urn:oio:dk.geus.jupiter.jupiterWriteV120", IsWrapped:=true)>  _
    Partial Public Class deleteDRWFirmPwResponse
        
        ''' <summary>
        ''' elementError items under deleteDRWFirmPwResponse.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="urn:oio:dk.geus.jupiter.jupiterWriteV120", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute("return", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, IsNullable:=true)>  _
        Public [return] As elementError()
        
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Sub New(ByVal [return] As elementError())
            MyBase.New
            Me.[return] = [return]
        End Sub
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="deleteDRWFirmRefPwResponse", WrapperNamespace:="urn:oio:dk.geus.jupiter.jupiterWriteV120", IsWrapped:=true)>  _
    Partial Public Class deleteDRWFirmRefPwResponse
        
        ''' <summary>
        ''' elementError items under deleteDRWFirmRefPwResponse.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="urn:oio:dk.geus.jupiter.jupiterWriteV120", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute("return", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, IsNullable:=true)>  _
        Public [return] As elementError()
        
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Sub New(ByVal [return] As elementError())
            MyBase.New
            Me.[return] = [return]
        End Sub
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="deleteDRWPlantPwResponse", WrapperNamespace:="urn:oio:dk.geus.jupiter.jupiterWriteV120", IsWrapped:=true)>  _
    Partial Public Class deleteDRWPlantPwResponse
        
        ''' <summary>
        ''' elementError items under deleteDRWPlantPwResponse.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="urn:oio:dk.geus.jupiter.jupiterWriteV120", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute("return", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, IsNullable:=true)>  _
        Public [return] As elementError()
        
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Sub New(ByVal [return] As elementError())
            MyBase.New
            Me.[return] = [return]
        End Sub
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="deleteDRWPlantCompanyTypePwResponse", WrapperNamespace:="urn:oio:dk.geus.jupiter.jupiterWriteV120", IsWrapped:=true)>  _
    Partial Public Class deleteDRWPlantCompanyTypePwResponse
        
        ''' <summary>
        ''' elementError items under deleteDRWPlantCompanyTypePwResponse.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="urn:oio:dk.geus.jupiter.jupiterWriteV120", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute("return", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, IsNullable:=true)>  _
        Public [return] As elementError()
        
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Sub New(ByVal [return] As elementError())
            MyBase.New
            Me.[return] = [return]
        End Sub
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="deleteDRWPlantIntakePwResponse", WrapperNamespace:="urn:oio:dk.geus.jupiter.jupiterWriteV120", IsWrapped:=true)>  _
    Partial Public Class deleteDRWPlantIntakePwResponse
        
        ''' <summary>
        ''' elementError items under deleteDRWPlantIntakePwResponse.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="urn:oio:dk.geus.jupiter.jupiterWriteV120", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute("return", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, IsNullable:=true)>  _
        Public [return] As elementError()
        
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Sub New(ByVal [return] As elementError())
            MyBase.New
            Me.[return] = [return]
        End Sub
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="deleteDRWPlantLandRegPwResponse", WrapperNamespace:="urn:oio:dk.geus.jupiter.jupiterWriteV120", IsWrapped:=true)>  _
    Partial Public Class deleteDRWPlantLandRegPwResponse
        
        ''' <summary>
        ''' elementError items under deleteDRWPlantLandRegPwResponse.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="urn:oio:dk.geus.jupiter.jupiterWriteV120", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute("return", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, IsNullable:=true)>  _
        Public [return] As elementError()
        
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Sub New(ByVal [return] As elementError())
            MyBase.New
            Me.[return] = [return]
        End Sub
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="deleteDRWSampleRemarkPwResponse", WrapperNamespace:="urn:oio:dk.geus.jupiter.jupiterWriteV120", IsWrapped:=true)>  _
    Partial Public Class deleteDRWSampleRemarkPwResponse
        
        ''' <summary>
        ''' elementError items under deleteDRWSampleRemarkPwResponse.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="urn:oio:dk.geus.jupiter.jupiterWriteV120", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute("return", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, IsNullable:=true)>  _
        Public [return] As elementError()
        
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Sub New(ByVal [return] As elementError())
            MyBase.New
            Me.[return] = [return]
        End Sub
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="deleteFieldWatCondPwResponse", WrapperNamespace:="urn:oio:dk.geus.jupiter.jupiterWriteV120", IsWrapped:=true)>  _
    Partial Public Class deleteFieldWatCondPwResponse
        
        ''' <summary>
        ''' elementError items under deleteFieldWatCondPwResponse.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="urn:oio:dk.geus.jupiter.jupiterWriteV120", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute("return", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, IsNullable:=true)>  _
        Public [return] As elementError()
        
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Sub New(ByVal [return] As elementError())
            MyBase.New
            Me.[return] = [return]
        End Sub
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="deleteFieldWatSoilTypePwResponse", WrapperNamespace:="urn:oio:dk.geus.jupiter.jupiterWriteV120", IsWrapped:=true)>  _
    Partial Public Class deleteFieldWatSoilTypePwResponse
        
        ''' <summary>
        ''' elementError items under deleteFieldWatSoilTypePwResponse.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="urn:oio:dk.geus.jupiter.jupiterWriteV120", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute("return", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, IsNullable:=true)>  _
        Public [return] As elementError()
        
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Sub New(ByVal [return] As elementError())
            MyBase.New
            Me.[return] = [return]
        End Sub
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="deleteGRWChemAnalysisPwResponse", WrapperNamespace:="urn:oio:dk.geus.jupiter.jupiterWriteV120", IsWrapped:=true)>  _
    Partial Public Class deleteGRWChemAnalysisPwResponse
        
        ''' <summary>
        ''' elementError items under deleteGRWChemAnalysisPwResponse.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="urn:oio:dk.geus.jupiter.jupiterWriteV120", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute("return", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, IsNullable:=true)>  _
        Public [return] As elementError()
        
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Sub New(ByVal [return] As elementError())
            MyBase.New
            Me.[return] = [return]
        End Sub
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="deleteGRWChemSamplePwResponse", WrapperNamespace:="urn:oio:dk.geus.jupiter.jupiterWriteV120", IsWrapped:=true)>  _
    Partial Public Class deleteGRWChemSamplePwResponse
        
        ''' <summary>
        ''' elementError items under deleteGRWChemSamplePwResponse.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="urn:oio:dk.geus.jupiter.jupiterWriteV120", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute("return", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, IsNullable:=true)>  _
        Public [return] As elementError()
        
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Sub New(ByVal [return] As elementError())
            MyBase.New
            Me.[return] = [return]
        End Sub
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="deleteGRWSampleRemarkPwResponse", WrapperNamespace:="urn:oio:dk.geus.jupiter.jupiterWriteV120", IsWrapped:=true)>  _
    Partial Public Class deleteGRWSampleRemarkPwResponse
        
        ''' <summary>
        ''' elementError items under deleteGRWSampleRemarkPwResponse.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="urn:oio:dk.geus.jupiter.jupiterWriteV120", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute("return", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, IsNullable:=true)>  _
        Public [return] As elementError()
        
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Sub New(ByVal [return] As elementError())
            MyBase.New
            Me.[return] = [return]
        End Sub
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="deleteIntakeCatchmentPwResponse", WrapperNamespace:="urn:oio:dk.geus.jupiter.jupiterWriteV120", IsWrapped:=true)>  _
    Partial Public Class deleteIntakeCatchmentPwResponse
        
        ''' <summary>
        ''' elementError items under deleteIntakeCatchmentPwResponse.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="urn:oio:dk.geus.jupiter.jupiterWriteV120", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute("return", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, IsNullable:=true)>  _
        Public [return] As elementError()
        
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Sub New(ByVal [return] As elementError())
            MyBase.New
            Me.[return] = [return]
        End Sub
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="deleteMeasuringStationPwResponse", WrapperNamespace:="urn:oio:dk.geus.jupiter.jupiterWriteV120", IsWrapped:=true)>  _
    Partial Public Class deleteMeasuringStationPwResponse
        
        ''' <summary>
        ''' elementError items under deleteMeasuringStationPwResponse.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="urn:oio:dk.geus.jupiter.jupiterWriteV120", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute("return", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, IsNullable:=true)>  _
        Public [return] As elementError()
        
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Sub New(ByVal [return] As elementError())
            MyBase.New
            Me.[return] = [return]
        End Sub
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="deleteSupplAnalyseParamPwResponse", WrapperNamespace:="urn:oio:dk.geus.jupiter.jupiterWriteV120", IsWrapped:=true)>  _
    Partial Public Class deleteSupplAnalyseParamPwResponse
        
        ''' <summary>
        ''' elementError items under deleteSupplAnalyseParamPwResponse, the wrapper spelled without
        ''' the s of the insert and update.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="urn:oio:dk.geus.jupiter.jupiterWriteV120", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute("return", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, IsNullable:=true)>  _
        Public [return] As elementError()
        
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Sub New(ByVal [return] As elementError())
            MyBase.New
            Me.[return] = [return]
        End Sub
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="deleteTreatmentPlantPwResponse", WrapperNamespace:="urn:oio:dk.geus.jupiter.jupiterWriteV120", IsWrapped:=true)>  _
    Partial Public Class deleteTreatmentPlantPwResponse
        
        ''' <summary>
        ''' elementError items under deleteTreatmentPlantPwResponse.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="urn:oio:dk.geus.jupiter.jupiterWriteV120", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute("return", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, IsNullable:=true)>  _
        Public [return] As elementError()
        
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Sub New(ByVal [return] As elementError())
            MyBase.New
            Me.[return] = [return]
        End Sub
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="deleteWatlevelPwResponse", WrapperNamespace:="urn:oio:dk.geus.jupiter.jupiterWriteV120", IsWrapped:=true)>  _
    Partial Public Class deleteWatlevelPwResponse
        
        ''' <summary>
        ''' elementError items under deleteWatlevelPwResponse, lower-case l as in its operation.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="urn:oio:dk.geus.jupiter.jupiterWriteV120", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute("return", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, IsNullable:=true)>  _
        Public [return] As elementError()
        
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Sub New(ByVal [return] As elementError())
            MyBase.New
            Me.[return] = [return]
        End Sub
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="deleteWatlevMpPwResponse", WrapperNamespace:="urn:oio:dk.geus.jupiter.jupiterWriteV120", IsWrapped:=true)>  _
    Partial Public Class deleteWatlevMpPwResponse
        
        ''' <summary>
        ''' elementError items under deleteWatlevMpPwResponse, lower-case l as in its operation.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="urn:oio:dk.geus.jupiter.jupiterWriteV120", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute("return", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, IsNullable:=true)>  _
        Public [return] As elementError()
        
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Sub New(ByVal [return] As elementError())
            MyBase.New
            Me.[return] = [return]
        End Sub
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="deleteWRRCatchmentPwResponse", WrapperNamespace:="urn:oio:dk.geus.jupiter.jupiterWriteV120", IsWrapped:=true)>  _
    Partial Public Class deleteWRRCatchmentPwResponse
        
        ''' <summary>
        ''' elementError items under deleteWRRCatchmentPwResponse.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="urn:oio:dk.geus.jupiter.jupiterWriteV120", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute("return", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, IsNullable:=true)>  _
        Public [return] As elementError()
        
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Sub New(ByVal [return] As elementError())
            MyBase.New
            Me.[return] = [return]
        End Sub
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="deleteWRRExportPwResponse", WrapperNamespace:="urn:oio:dk.geus.jupiter.jupiterWriteV120", IsWrapped:=true)>  _
    Partial Public Class deleteWRRExportPwResponse
        
        ''' <summary>
        ''' elementError items under deleteWRRExportPwResponse.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="urn:oio:dk.geus.jupiter.jupiterWriteV120", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute("return", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, IsNullable:=true)>  _
        Public [return] As elementError()
        
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Sub New(ByVal [return] As elementError())
            MyBase.New
            Me.[return] = [return]
        End Sub
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="deleteWRRFeeBillPwResponse", WrapperNamespace:="urn:oio:dk.geus.jupiter.jupiterWriteV120", IsWrapped:=true)>  _
    Partial Public Class deleteWRRFeeBillPwResponse
        
        ''' <summary>
        ''' elementError items under deleteWRRFeeBillPwResponse.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="urn:oio:dk.geus.jupiter.jupiterWriteV120", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute("return", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, IsNullable:=true)>  _
        Public [return] As elementError()
        
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Sub New(ByVal [return] As elementError())
            MyBase.New
            Me.[return] = [return]
        End Sub
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="deleteWRRSupplyPwResponse", WrapperNamespace:="urn:oio:dk.geus.jupiter.jupiterWriteV120", IsWrapped:=true)>  _
    Partial Public Class deleteWRRSupplyPwResponse
        
        ''' <summary>
        ''' elementError items under deleteWRRSupplyPwResponse.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="urn:oio:dk.geus.jupiter.jupiterWriteV120", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute("return", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, IsNullable:=true)>  _
        Public [return] As elementError()
        
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Sub New(ByVal [return] As elementError())
            MyBase.New
            Me.[return] = [return]
        End Sub
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="deleteWRRWatCourDrainPwResponse", WrapperNamespace:="urn:oio:dk.geus.jupiter.jupiterWriteV120", IsWrapped:=true)>  _
    Partial Public Class deleteWRRWatCourDrainPwResponse
        
        ''' <summary>
        ''' elementError items under deleteWRRWatCourDrainPwResponse.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="urn:oio:dk.geus.jupiter.jupiterWriteV120", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute("return", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, IsNullable:=true)>  _
        Public [return] As elementError()
        
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Sub New(ByVal [return] As elementError())
            MyBase.New
            Me.[return] = [return]
        End Sub
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="deleteWRRWatCourInfluPwResponse", WrapperNamespace:="urn:oio:dk.geus.jupiter.jupiterWriteV120", IsWrapped:=true)>  _
    Partial Public Class deleteWRRWatCourInfluPwResponse
        
        ''' <summary>
        ''' elementError items under deleteWRRWatCourInfluPwResponse.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="urn:oio:dk.geus.jupiter.jupiterWriteV120", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute("return", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, IsNullable:=true)>  _
        Public [return] As elementError()
        
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Sub New(ByVal [return] As elementError())
            MyBase.New
            Me.[return] = [return]
        End Sub
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="selectPwResponse", WrapperNamespace:="urn:oio:dk.geus.jupiter.jupiterWriteV120", IsWrapped:=true)>  _
    Partial Public Class selectPwResponse1
        
        ''' <summary>
        ''' One selectResult from the unqualified return element inside selectPwResponse; the field
        ''' stays Nothing if the reply lacks it.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="urn:oio:dk.geus.jupiter.jupiterWriteV120", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public [return] As selectResult
        
        Public Sub New()
            MyBase.New
        End Sub
        
        ''' <summary>
        ''' Builds the reply object around a given selectResult.
        ''' </summary>
        Public Sub New(ByVal [return] As selectResult)
            MyBase.New
            Me.[return] = [return]
        End Sub
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="urn:oio:dk.geus.jupiter.jupiterWriteV120")>  _
    Partial Public Class newGrwChemSampleRet
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="urn:oio:dk.geus.jupiter.jupiterWriteV120")>  _
    Partial Public Class newPlantIdRet
    End Class
    
    <System.Xml.Serialization.XmlIncludeAttribute(GetType(drwPlantLandReg)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(fieldWatSoilType)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(grwChemAnalysis)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(watlevel)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(wrrCatchment)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(wrrFeeBill)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(wrrWatCourDrain)),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.1590.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="urn:oio:dk.geus.jupiter.jupiterWriteV120")>  _
    Partial Public Class pcJupiterTable
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' The XmlInclude list on the class lets XmlSerializer accept the seven named types where a
        ''' pcJupiterTable is expected, marking each with xsi:type. This event reports property
        ''' changes to listeners through INotifyPropertyChanged.
        ''' </summary>
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        ''' <summary>
        ''' Protected, so only members of this class and of derived classes raise the event.
        ''' </summary>
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            ' A new PropertyChangedEventArgs is built on each call. With no handler attached,
            ' RaiseEvent does nothing, so a call before anyone subscribes is harmless.
            RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End Sub
    End Class
End Namespace
