Option Strict On
Option Explicit On

Namespace PCJupiterXLProd
Partial Public Class PCJupiterXLClient
    Inherits System.ServiceModel.ClientBase(Of DBUtilities.PCJupiterXLProd.PCJupiterXL)
    Implements DBUtilities.PCJupiterXLProd.PCJupiterXL


    ''' <summary>
    ''' The attribute hides this from IntelliSense. It exists to satisfy the contract interface and
    ''' is reached through the interface cast in the array overloads, not called by name.
    ''' </summary>
    <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>
    Public Function PCJupiterXLProd_PCJupiterXL_grwairsampleremarkCUD(ByVal request As DBUtilities.PCJupiterXLProd.grwairsampleremarkCUDRequest) As DBUtilities.PCJupiterXLProd.grwairsampleremarkCUDResponse1 Implements DBUtilities.PCJupiterXLProd.PCJupiterXL.grwairsampleremarkCUD
        ' ClientBase opens the channel on first use if it is not open yet. A SOAP fault from the
        ' service arrives here as a FaultException, and a transport failure as a
        ' CommunicationException or a TimeoutException.
        Return MyBase.Channel.grwairsampleremarkCUD(request)
    End Function


    ''' <summary>
    ''' Hidden for the same reason as the synchronous counterpart; only the interface route should
    ''' call it.
    ''' </summary>
    <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>
    Public Function PCJupiterXLProd_PCJupiterXL_grwairsampleremarkCUDAsync(ByVal request As DBUtilities.PCJupiterXLProd.grwairsampleremarkCUDRequest) As System.Threading.Tasks.Task(Of DBUtilities.PCJupiterXLProd.grwairsampleremarkCUDResponse1) Implements DBUtilities.PCJupiterXLProd.PCJupiterXL.grwairsampleremarkCUDAsync
        ' The channel's task is returned unawaited, so faults and timeouts surface when the caller
        ' awaits it, not at this call.
        Return MyBase.Channel.grwairsampleremarkCUDAsync(request)
    End Function


    ''' <summary>
    ''' Explicit contract implementation for chemical analyses; it forwards the message unchanged to
    ''' the channel.
    ''' </summary>
    <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>
    Public Function PCJupiterXLProd_PCJupiterXL_grwchemanalysisCUD(ByVal request As DBUtilities.PCJupiterXLProd.grwchemanalysisCUDRequest) As DBUtilities.PCJupiterXLProd.grwchemanalysisCUDResponse1 Implements DBUtilities.PCJupiterXLProd.PCJupiterXL.grwchemanalysisCUD
        Return MyBase.Channel.grwchemanalysisCUD(request)
    End Function


    <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>
    Public Function PCJupiterXLProd_PCJupiterXL_grwchemanalysisCUDAsync(ByVal request As DBUtilities.PCJupiterXLProd.grwchemanalysisCUDRequest) As System.Threading.Tasks.Task(Of DBUtilities.PCJupiterXLProd.grwchemanalysisCUDResponse1) Implements DBUtilities.PCJupiterXLProd.PCJupiterXL.grwchemanalysisCUDAsync
        Return MyBase.Channel.grwchemanalysisCUDAsync(request)
    End Function


    ''' <summary>
    ''' Explicit contract implementation for chemical-sample documents, reached only through the
    ''' interface cast below.
    ''' </summary>
    <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>
    Public Function PCJupiterXLProd_PCJupiterXL_grwchemsampledocCUD(ByVal request As DBUtilities.PCJupiterXLProd.grwchemsampledocCUDRequest) As DBUtilities.PCJupiterXLProd.grwchemsampledocCUDResponse1 Implements DBUtilities.PCJupiterXLProd.PCJupiterXL.grwchemsampledocCUD
        Return MyBase.Channel.grwchemsampledocCUD(request)
    End Function


    <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>
    Public Function PCJupiterXLProd_PCJupiterXL_grwchemsampledocCUDAsync(ByVal request As DBUtilities.PCJupiterXLProd.grwchemsampledocCUDRequest) As System.Threading.Tasks.Task(Of DBUtilities.PCJupiterXLProd.grwchemsampledocCUDResponse1) Implements DBUtilities.PCJupiterXLProd.PCJupiterXL.grwchemsampledocCUDAsync
        Return MyBase.Channel.grwchemsampledocCUDAsync(request)
    End Function


    ''' <summary>
    ''' Explicit contract implementation for sample remarks; the message type, not the array,
    ''' crosses the channel.
    ''' </summary>
    <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>
    Public Function PCJupiterXLProd_PCJupiterXL_grwsampleremarkCUD(ByVal request As DBUtilities.PCJupiterXLProd.grwsampleremarkCUDRequest) As DBUtilities.PCJupiterXLProd.grwsampleremarkCUDResponse1 Implements DBUtilities.PCJupiterXLProd.PCJupiterXL.grwsampleremarkCUD
        Return MyBase.Channel.grwsampleremarkCUD(request)
    End Function


    <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>
    Public Function PCJupiterXLProd_PCJupiterXL_grwsampleremarkCUDAsync(ByVal request As DBUtilities.PCJupiterXLProd.grwsampleremarkCUDRequest) As System.Threading.Tasks.Task(Of DBUtilities.PCJupiterXLProd.grwsampleremarkCUDResponse1) Implements DBUtilities.PCJupiterXLProd.PCJupiterXL.grwsampleremarkCUDAsync
        Return MyBase.Channel.grwsampleremarkCUDAsync(request)
    End Function


    ''' <summary>
    ''' Explicit contract implementation for soil analyses, forwarding to the channel without
    ''' touching the message.
    ''' </summary>
    <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>
    Public Function PCJupiterXLProd_PCJupiterXL_grwsoilanalysisCUD(ByVal request As DBUtilities.PCJupiterXLProd.grwsoilanalysisCUDRequest) As DBUtilities.PCJupiterXLProd.grwsoilanalysisCUDResponse1 Implements DBUtilities.PCJupiterXLProd.PCJupiterXL.grwsoilanalysisCUD
        Return MyBase.Channel.grwsoilanalysisCUD(request)
    End Function


    <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>
    Public Function PCJupiterXLProd_PCJupiterXL_grwsoilanalysisCUDAsync(ByVal request As DBUtilities.PCJupiterXLProd.grwsoilanalysisCUDRequest) As System.Threading.Tasks.Task(Of DBUtilities.PCJupiterXLProd.grwsoilanalysisCUDResponse1) Implements DBUtilities.PCJupiterXLProd.PCJupiterXL.grwsoilanalysisCUDAsync
        Return MyBase.Channel.grwsoilanalysisCUDAsync(request)
    End Function


    ''' <summary>
    ''' Explicit contract implementation for soil-sample documents.
    ''' </summary>
    <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>
    Public Function PCJupiterXLProd_PCJupiterXL_grwsoilsampledocCUD(ByVal request As DBUtilities.PCJupiterXLProd.grwsoilsampledocCUDRequest) As DBUtilities.PCJupiterXLProd.grwsoilsampledocCUDResponse1 Implements DBUtilities.PCJupiterXLProd.PCJupiterXL.grwsoilsampledocCUD
        Return MyBase.Channel.grwsoilsampledocCUD(request)
    End Function


    <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>
    Public Function PCJupiterXLProd_PCJupiterXL_grwsoilsampledocCUDAsync(ByVal request As DBUtilities.PCJupiterXLProd.grwsoilsampledocCUDRequest) As System.Threading.Tasks.Task(Of DBUtilities.PCJupiterXLProd.grwsoilsampledocCUDResponse1) Implements DBUtilities.PCJupiterXLProd.PCJupiterXL.grwsoilsampledocCUDAsync
        Return MyBase.Channel.grwsoilsampledocCUDAsync(request)
    End Function


    ''' <summary>
    ''' Explicit contract implementation for soil-sample remarks.
    ''' </summary>
    <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>
    Public Function PCJupiterXLProd_PCJupiterXL_grwsoilsampleremarkCUD(ByVal request As DBUtilities.PCJupiterXLProd.grwsoilsampleremarkCUDRequest) As DBUtilities.PCJupiterXLProd.grwsoilsampleremarkCUDResponse1 Implements DBUtilities.PCJupiterXLProd.PCJupiterXL.grwsoilsampleremarkCUD
        Return MyBase.Channel.grwsoilsampleremarkCUD(request)
    End Function


    <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>
    Public Function PCJupiterXLProd_PCJupiterXL_grwsoilsampleremarkCUDAsync(ByVal request As DBUtilities.PCJupiterXLProd.grwsoilsampleremarkCUDRequest) As System.Threading.Tasks.Task(Of DBUtilities.PCJupiterXLProd.grwsoilsampleremarkCUDResponse1) Implements DBUtilities.PCJupiterXLProd.PCJupiterXL.grwsoilsampleremarkCUDAsync
        Return MyBase.Channel.grwsoilsampleremarkCUDAsync(request)
    End Function


    ''' <summary>
    ''' Explicit contract implementation for injunction measures.
    ''' </summary>
    <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>
    Public Function PCJupiterXLProd_PCJupiterXL_injunctionmeasureCUD(ByVal request As DBUtilities.PCJupiterXLProd.injunctionmeasureCUDRequest) As DBUtilities.PCJupiterXLProd.injunctionmeasureCUDResponse1 Implements DBUtilities.PCJupiterXLProd.PCJupiterXL.injunctionmeasureCUD
        Return MyBase.Channel.injunctionmeasureCUD(request)
    End Function


    <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>
    Public Function PCJupiterXLProd_PCJupiterXL_injunctionmeasureCUDAsync(ByVal request As DBUtilities.PCJupiterXLProd.injunctionmeasureCUDRequest) As System.Threading.Tasks.Task(Of DBUtilities.PCJupiterXLProd.injunctionmeasureCUDResponse1) Implements DBUtilities.PCJupiterXLProd.PCJupiterXL.injunctionmeasureCUDAsync
        Return MyBase.Channel.injunctionmeasureCUDAsync(request)
    End Function


    ''' <summary>
    ''' Explicit contract implementation for intake catchments.
    ''' </summary>
    <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>
    Public Function PCJupiterXLProd_PCJupiterXL_intakecatchmentCUD(ByVal request As DBUtilities.PCJupiterXLProd.intakecatchmentCUDRequest) As DBUtilities.PCJupiterXLProd.intakecatchmentCUDResponse1 Implements DBUtilities.PCJupiterXLProd.PCJupiterXL.intakecatchmentCUD
        Return MyBase.Channel.intakecatchmentCUD(request)
    End Function


    <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>
    Public Function PCJupiterXLProd_PCJupiterXL_intakecatchmentCUDAsync(ByVal request As DBUtilities.PCJupiterXLProd.intakecatchmentCUDRequest) As System.Threading.Tasks.Task(Of DBUtilities.PCJupiterXLProd.intakecatchmentCUDResponse1) Implements DBUtilities.PCJupiterXLProd.PCJupiterXL.intakecatchmentCUDAsync
        Return MyBase.Channel.intakecatchmentCUDAsync(request)
    End Function


    ''' <summary>
    ''' Explicit contract implementation for locality boreholes. The operation name is used as
    ''' spelled in the contract, so renaming it would break the interface match.
    ''' </summary>
    <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>
    Public Function PCJupiterXLProd_PCJupiterXL_localityborholeCUD(ByVal request As DBUtilities.PCJupiterXLProd.localityborholeCUDRequest) As DBUtilities.PCJupiterXLProd.localityborholeCUDResponse1 Implements DBUtilities.PCJupiterXLProd.PCJupiterXL.localityborholeCUD
        Return MyBase.Channel.localityborholeCUD(request)
    End Function


    <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>
    Public Function PCJupiterXLProd_PCJupiterXL_localityborholeCUDAsync(ByVal request As DBUtilities.PCJupiterXLProd.localityborholeCUDRequest) As System.Threading.Tasks.Task(Of DBUtilities.PCJupiterXLProd.localityborholeCUDResponse1) Implements DBUtilities.PCJupiterXLProd.PCJupiterXL.localityborholeCUDAsync
        Return MyBase.Channel.localityborholeCUDAsync(request)
    End Function


    ''' <summary>
    ''' Explicit contract implementation for locality geotechnical documents.
    ''' </summary>
    <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>
    Public Function PCJupiterXLProd_PCJupiterXL_localitygeotechdocCUD(ByVal request As DBUtilities.PCJupiterXLProd.localitygeotechdocCUDRequest) As DBUtilities.PCJupiterXLProd.localitygeotechdocCUDResponse1 Implements DBUtilities.PCJupiterXLProd.PCJupiterXL.localitygeotechdocCUD
        Return MyBase.Channel.localitygeotechdocCUD(request)
    End Function


    <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>
    Public Function PCJupiterXLProd_PCJupiterXL_localitygeotechdocCUDAsync(ByVal request As DBUtilities.PCJupiterXLProd.localitygeotechdocCUDRequest) As System.Threading.Tasks.Task(Of DBUtilities.PCJupiterXLProd.localitygeotechdocCUDResponse1) Implements DBUtilities.PCJupiterXLProd.PCJupiterXL.localitygeotechdocCUDAsync
        Return MyBase.Channel.localitygeotechdocCUDAsync(request)
    End Function


    ''' <summary>
    ''' Explicit contract implementation for locality sample sites.
    ''' </summary>
    <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>
    Public Function PCJupiterXLProd_PCJupiterXL_localitysamplesiteCUD(ByVal request As DBUtilities.PCJupiterXLProd.localitysamplesiteCUDRequest) As DBUtilities.PCJupiterXLProd.localitysamplesiteCUDResponse1 Implements DBUtilities.PCJupiterXLProd.PCJupiterXL.localitysamplesiteCUD
        Return MyBase.Channel.localitysamplesiteCUD(request)
    End Function


    <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>
    Public Function PCJupiterXLProd_PCJupiterXL_localitysamplesiteCUDAsync(ByVal request As DBUtilities.PCJupiterXLProd.localitysamplesiteCUDRequest) As System.Threading.Tasks.Task(Of DBUtilities.PCJupiterXLProd.localitysamplesiteCUDResponse1) Implements DBUtilities.PCJupiterXLProd.PCJupiterXL.localitysamplesiteCUDAsync
        Return MyBase.Channel.localitysamplesiteCUDAsync(request)
    End Function


    ''' <summary>
    ''' Explicit contract implementation for measuring stations.
    ''' </summary>
    <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>
    Public Function PCJupiterXLProd_PCJupiterXL_measuringstationCUD(ByVal request As DBUtilities.PCJupiterXLProd.measuringstationCUDRequest) As DBUtilities.PCJupiterXLProd.measuringstationCUDResponse1 Implements DBUtilities.PCJupiterXLProd.PCJupiterXL.measuringstationCUD
        Return MyBase.Channel.measuringstationCUD(request)
    End Function


    <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>
    Public Function PCJupiterXLProd_PCJupiterXL_measuringstationCUDAsync(ByVal request As DBUtilities.PCJupiterXLProd.measuringstationCUDRequest) As System.Threading.Tasks.Task(Of DBUtilities.PCJupiterXLProd.measuringstationCUDResponse1) Implements DBUtilities.PCJupiterXLProd.PCJupiterXL.measuringstationCUDAsync
        Return MyBase.Channel.measuringstationCUDAsync(request)
    End Function


    ''' <summary>
    ''' Explicit contract implementation for plant injunctions.
    ''' </summary>
    <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>
    Public Function PCJupiterXLProd_PCJupiterXL_plantinjunctionCUD(ByVal request As DBUtilities.PCJupiterXLProd.plantinjunctionCUDRequest) As DBUtilities.PCJupiterXLProd.plantinjunctionCUDResponse1 Implements DBUtilities.PCJupiterXLProd.PCJupiterXL.plantinjunctionCUD
        Return MyBase.Channel.plantinjunctionCUD(request)
    End Function


    <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>
    Public Function PCJupiterXLProd_PCJupiterXL_plantinjunctionCUDAsync(ByVal request As DBUtilities.PCJupiterXLProd.plantinjunctionCUDRequest) As System.Threading.Tasks.Task(Of DBUtilities.PCJupiterXLProd.plantinjunctionCUDResponse1) Implements DBUtilities.PCJupiterXLProd.PCJupiterXL.plantinjunctionCUDAsync
        Return MyBase.Channel.plantinjunctionCUDAsync(request)
    End Function


    ''' <summary>
    ''' Explicit contract implementation for plant air analyses.
    ''' </summary>
    <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>
    Public Function PCJupiterXLProd_PCJupiterXL_pltairanalysisCUD(ByVal request As DBUtilities.PCJupiterXLProd.pltairanalysisCUDRequest) As DBUtilities.PCJupiterXLProd.pltairanalysisCUDResponse1 Implements DBUtilities.PCJupiterXLProd.PCJupiterXL.pltairanalysisCUD
        Return MyBase.Channel.pltairanalysisCUD(request)
    End Function


    <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>
    Public Function PCJupiterXLProd_PCJupiterXL_pltairanalysisCUDAsync(ByVal request As DBUtilities.PCJupiterXLProd.pltairanalysisCUDRequest) As System.Threading.Tasks.Task(Of DBUtilities.PCJupiterXLProd.pltairanalysisCUDResponse1) Implements DBUtilities.PCJupiterXLProd.PCJupiterXL.pltairanalysisCUDAsync
        Return MyBase.Channel.pltairanalysisCUDAsync(request)
    End Function


    ''' <summary>
    ''' Explicit contract implementation for plant air-sample documents, forwarding the message
    ''' unchanged to the channel.
    ''' </summary>
    <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>
    Public Function PCJupiterXLProd_PCJupiterXL_pltairsampledocCUD(ByVal request As DBUtilities.PCJupiterXLProd.pltairsampledocCUDRequest) As DBUtilities.PCJupiterXLProd.pltairsampledocCUDResponse1 Implements DBUtilities.PCJupiterXLProd.PCJupiterXL.pltairsampledocCUD
        Return MyBase.Channel.pltairsampledocCUD(request)
    End Function

End Class
End Namespace
