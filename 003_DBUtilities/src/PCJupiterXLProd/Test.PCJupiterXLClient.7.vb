Imports DBUtilities.PCJupiterXLProd
Imports System.ServiceModel

Namespace PCJupiterXLProd
Partial Public Class PCJupiterXLClient
    Inherits System.ServiceModel.ClientBase(Of DBUtilities.PCJupiterXLProd.PCJupiterXL)
    Implements DBUtilities.PCJupiterXLProd.PCJupiterXL

    ''' <summary>
    ''' PCJupiterXLClient exposes each service operation in two forms. Methods with the
    ''' PCJupiterXLProd_PCJupiterXL_ prefix implement the PCJupiterXL interface and pass the full
    ''' request message straight to Me.Channel. The plain-named overloads build that message from
    ''' bare arguments and return either an unwrapped result or the whole response task.
    ''' EditorBrowsableState.Advanced hides the prefixed methods from default IntelliSense, so
    ''' callers see the simpler overloads first.
    ''' </summary>
    <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>
    Public Function PCJupiterXLProd_PCJupiterXL_substancefrequencyCUDAsync(ByVal request As DBUtilities.PCJupiterXLProd.substancefrequencyCUDRequest) As System.Threading.Tasks.Task(Of DBUtilities.PCJupiterXLProd.substancefrequencyCUDResponse1) Implements DBUtilities.PCJupiterXLProd.PCJupiterXL.substancefrequencyCUDAsync
        Return Me.Channel.substancefrequencyCUDAsync(request)
    End Function


    <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>
    Public Function PCJupiterXLProd_PCJupiterXL_treatmentplantCUD(ByVal request As DBUtilities.PCJupiterXLProd.treatmentplantCUDRequest) As DBUtilities.PCJupiterXLProd.treatmentplantCUDResponse1 Implements DBUtilities.PCJupiterXLProd.PCJupiterXL.treatmentplantCUD
        Return Me.Channel.treatmentplantCUD(request)
    End Function


    <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>
    Public Function PCJupiterXLProd_PCJupiterXL_treatmentplantCUDAsync(ByVal request As DBUtilities.PCJupiterXLProd.treatmentplantCUDRequest) As System.Threading.Tasks.Task(Of DBUtilities.PCJupiterXLProd.treatmentplantCUDResponse1) Implements DBUtilities.PCJupiterXLProd.PCJupiterXL.treatmentplantCUDAsync
        Return Me.Channel.treatmentplantCUDAsync(request)
    End Function


    <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>
    Public Function PCJupiterXLProd_PCJupiterXL_getSingleDRWPlant(ByVal request As DBUtilities.PCJupiterXLProd.getSingleDRWPlantRequest) As DBUtilities.PCJupiterXLProd.getSingleDRWPlantResponse1 Implements DBUtilities.PCJupiterXLProd.PCJupiterXL.getSingleDRWPlant
        Return Me.Channel.getSingleDRWPlant(request)
    End Function


    <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>
    Public Function PCJupiterXLProd_PCJupiterXL_getSingleDRWPlantAsync(ByVal request As DBUtilities.PCJupiterXLProd.getSingleDRWPlantRequest) As System.Threading.Tasks.Task(Of DBUtilities.PCJupiterXLProd.getSingleDRWPlantResponse1) Implements DBUtilities.PCJupiterXLProd.PCJupiterXL.getSingleDRWPlantAsync
        Return Me.Channel.getSingleDRWPlantAsync(request)
    End Function






    <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>
    Public Function PCJupiterXLProd_PCJupiterXL_getDRWPlantCompanyType(ByVal request As DBUtilities.PCJupiterXLProd.getDRWPlantCompanyTypeRequest) As DBUtilities.PCJupiterXLProd.getDRWPlantCompanyTypeResponse1 Implements DBUtilities.PCJupiterXLProd.PCJupiterXL.getDRWPlantCompanyType
        Return Me.Channel.getDRWPlantCompanyType(request)
    End Function


    <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>
    Public Function PCJupiterXLProd_PCJupiterXL_getDRWPlantCompanyTypeAsync(ByVal request As DBUtilities.PCJupiterXLProd.getDRWPlantCompanyTypeRequest) As System.Threading.Tasks.Task(Of DBUtilities.PCJupiterXLProd.getDRWPlantCompanyTypeResponse1) Implements DBUtilities.PCJupiterXLProd.PCJupiterXL.getDRWPlantCompanyTypeAsync
        Return Me.Channel.getDRWPlantCompanyTypeAsync(request)
    End Function


    <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>
    Public Function PCJupiterXLProd_PCJupiterXL_getDRWPlantIntakePlant(ByVal request As DBUtilities.PCJupiterXLProd.getDRWPlantIntakePlantRequest) As DBUtilities.PCJupiterXLProd.getDRWPlantIntakePlantResponse1 Implements DBUtilities.PCJupiterXLProd.PCJupiterXL.getDRWPlantIntakePlant
        Return Me.Channel.getDRWPlantIntakePlant(request)
    End Function


    <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>
    Public Function PCJupiterXLProd_PCJupiterXL_getDRWPlantIntakePlantAsync(ByVal request As DBUtilities.PCJupiterXLProd.getDRWPlantIntakePlantRequest) As System.Threading.Tasks.Task(Of DBUtilities.PCJupiterXLProd.getDRWPlantIntakePlantResponse1) Implements DBUtilities.PCJupiterXLProd.PCJupiterXL.getDRWPlantIntakePlantAsync
        Return Me.Channel.getDRWPlantIntakePlantAsync(request)
    End Function


    <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>
    Public Function PCJupiterXLProd_PCJupiterXL_getDRWPlantIntakeBor(ByVal request As DBUtilities.PCJupiterXLProd.getDRWPlantIntakeBorRequest) As DBUtilities.PCJupiterXLProd.getDRWPlantIntakeBorResponse1 Implements DBUtilities.PCJupiterXLProd.PCJupiterXL.getDRWPlantIntakeBor
        Return Me.Channel.getDRWPlantIntakeBor(request)
    End Function


    <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>
    Public Function PCJupiterXLProd_PCJupiterXL_getDRWPlantIntakeBorAsync(ByVal request As DBUtilities.PCJupiterXLProd.getDRWPlantIntakeBorRequest) As System.Threading.Tasks.Task(Of DBUtilities.PCJupiterXLProd.getDRWPlantIntakeBorResponse1) Implements DBUtilities.PCJupiterXLProd.PCJupiterXL.getDRWPlantIntakeBorAsync
        Return Me.Channel.getDRWPlantIntakeBorAsync(request)
    End Function


    <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>
    Public Function PCJupiterXLProd_PCJupiterXL_getSingleBorehole(ByVal request As DBUtilities.PCJupiterXLProd.getSingleBoreholeRequest) As DBUtilities.PCJupiterXLProd.getSingleBoreholeResponse1 Implements DBUtilities.PCJupiterXLProd.PCJupiterXL.getSingleBorehole
        Return Me.Channel.getSingleBorehole(request)
    End Function


    <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>
    Public Function PCJupiterXLProd_PCJupiterXL_getSingleBoreholeAsync(ByVal request As DBUtilities.PCJupiterXLProd.getSingleBoreholeRequest) As System.Threading.Tasks.Task(Of DBUtilities.PCJupiterXLProd.getSingleBoreholeResponse1) Implements DBUtilities.PCJupiterXLProd.PCJupiterXL.getSingleBoreholeAsync
        Return Me.Channel.getSingleBoreholeAsync(request)
    End Function


    <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>
    Public Function PCJupiterXLProd_PCJupiterXL_getIntakeCatchment(ByVal request As DBUtilities.PCJupiterXLProd.getIntakeCatchmentRequest) As DBUtilities.PCJupiterXLProd.getIntakeCatchmentResponse1 Implements DBUtilities.PCJupiterXLProd.PCJupiterXL.getIntakeCatchment
        Return Me.Channel.getIntakeCatchment(request)
    End Function


    <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>
    Public Function PCJupiterXLProd_PCJupiterXL_getIntakeCatchmentAsync(ByVal request As DBUtilities.PCJupiterXLProd.getIntakeCatchmentRequest) As System.Threading.Tasks.Task(Of DBUtilities.PCJupiterXLProd.getIntakeCatchmentResponse1) Implements DBUtilities.PCJupiterXLProd.PCJupiterXL.getIntakeCatchmentAsync
        Return Me.Channel.getIntakeCatchmentAsync(request)
    End Function


End Class
End Namespace
