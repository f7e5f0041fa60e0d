Option Strict Off
Option Explicit On


Namespace PCJupiterXLProd
    
    Partial Public Class PCJupiterXLClient
        Inherits System.ServiceModel.ClientBase(Of DBUtilities.PCJupiterXLProd.PCJupiterXL)
        Implements DBUtilities.PCJupiterXLProd.PCJupiterXL
        
        
        ''' <summary>
        ''' Advanced keeps this member out of the default IntelliSense list, so callers see the
        ''' array overload first. It is still callable, and it is the member the array overload
        ''' reaches through the cast.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Function PCJupiterXLProd_PCJupiterXL_pltairsampledocCUDAsync(ByVal request As pltairsampledocCUDRequest) As System.Threading.Tasks.Task(Of pltairsampledocCUDResponse1) Implements PCJupiterXL.pltairsampledocCUDAsync
            ' Channel is the contract proxy held by ClientBase. The task completes with the whole
            ' response message, not only responseAll.
            Return MyBase.Channel.pltairsampledocCUDAsync(request)
        End Function
        
        
        ''' <summary>
        ''' Interface member for the synchronous air sample remark operation. The public array
        ''' overload below reaches it through the cast.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Function PCJupiterXLProd_PCJupiterXL_pltairsampleremarkCUD(ByVal request As pltairsampleremarkCUDRequest) As pltairsampleremarkCUDResponse1 Implements PCJupiterXL.pltairsampleremarkCUD
            ' Passes the request through unchanged and returns the entire response message.
            Return MyBase.Channel.pltairsampleremarkCUD(request)
        End Function
        
        
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Function PCJupiterXLProd_PCJupiterXL_pltairsampleremarkCUDAsync(ByVal request As pltairsampleremarkCUDRequest) As System.Threading.Tasks.Task(Of pltairsampleremarkCUDResponse1) Implements PCJupiterXL.pltairsampleremarkCUDAsync
            Return MyBase.Channel.pltairsampleremarkCUDAsync(request)
        End Function
        
        
        ''' <summary>
        ''' Interface member for chemistry analyses. It is hidden from the default IntelliSense
        ''' list, like the other request-typed members.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Function PCJupiterXLProd_PCJupiterXL_pltchemanalysisCUD(ByVal request As pltchemanalysisCUDRequest) As pltchemanalysisCUDResponse1 Implements PCJupiterXL.pltchemanalysisCUD
            Return MyBase.Channel.pltchemanalysisCUD(request)
        End Function
        
        
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Function PCJupiterXLProd_PCJupiterXL_pltchemanalysisCUDAsync(ByVal request As pltchemanalysisCUDRequest) As System.Threading.Tasks.Task(Of pltchemanalysisCUDResponse1) Implements PCJupiterXL.pltchemanalysisCUDAsync
            Return MyBase.Channel.pltchemanalysisCUDAsync(request)
        End Function
        
        
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Function PCJupiterXLProd_PCJupiterXL_pltchemsampledocCUD(ByVal request As pltchemsampledocCUDRequest) As pltchemsampledocCUDResponse1 Implements PCJupiterXL.pltchemsampledocCUD
            Return MyBase.Channel.pltchemsampledocCUD(request)
        End Function
        
        
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Function PCJupiterXLProd_PCJupiterXL_pltchemsampledocCUDAsync(ByVal request As pltchemsampledocCUDRequest) As System.Threading.Tasks.Task(Of pltchemsampledocCUDResponse1) Implements PCJupiterXL.pltchemsampledocCUDAsync
            Return MyBase.Channel.pltchemsampledocCUDAsync(request)
        End Function
        
        
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Function PCJupiterXLProd_PCJupiterXL_pltchemsampleremarkCUD(ByVal request As pltchemsampleremarkCUDRequest) As pltchemsampleremarkCUDResponse1 Implements PCJupiterXL.pltchemsampleremarkCUD
            Return MyBase.Channel.pltchemsampleremarkCUD(request)
        End Function
        
        
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Function PCJupiterXLProd_PCJupiterXL_pltchemsampleremarkCUDAsync(ByVal request As pltchemsampleremarkCUDRequest) As System.Threading.Tasks.Task(Of pltchemsampleremarkCUDResponse1) Implements PCJupiterXL.pltchemsampleremarkCUDAsync
            Return MyBase.Channel.pltchemsampleremarkCUDAsync(request)
        End Function
        
        
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Function PCJupiterXLProd_PCJupiterXL_poiairanalysisCUD(ByVal request As poiairanalysisCUDRequest) As poiairanalysisCUDResponse1 Implements PCJupiterXL.poiairanalysisCUD
            Return MyBase.Channel.poiairanalysisCUD(request)
        End Function
        
        
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Function PCJupiterXLProd_PCJupiterXL_poiairanalysisCUDAsync(ByVal request As poiairanalysisCUDRequest) As System.Threading.Tasks.Task(Of poiairanalysisCUDResponse1) Implements PCJupiterXL.poiairanalysisCUDAsync
            Return MyBase.Channel.poiairanalysisCUDAsync(request)
        End Function
        
        
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Function PCJupiterXLProd_PCJupiterXL_poiairsampledocCUD(ByVal request As poiairsampledocCUDRequest) As poiairsampledocCUDResponse1 Implements PCJupiterXL.poiairsampledocCUD
            Return MyBase.Channel.poiairsampledocCUD(request)
        End Function
        
        
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Function PCJupiterXLProd_PCJupiterXL_poiairsampledocCUDAsync(ByVal request As poiairsampledocCUDRequest) As System.Threading.Tasks.Task(Of poiairsampledocCUDResponse1) Implements PCJupiterXL.poiairsampledocCUDAsync
            Return MyBase.Channel.poiairsampledocCUDAsync(request)
        End Function
        
        
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Function PCJupiterXLProd_PCJupiterXL_poiairsampleremarkCUD(ByVal request As poiairsampleremarkCUDRequest) As poiairsampleremarkCUDResponse1 Implements PCJupiterXL.poiairsampleremarkCUD
            Return MyBase.Channel.poiairsampleremarkCUD(request)
        End Function
        
        
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Function PCJupiterXLProd_PCJupiterXL_poiairsampleremarkCUDAsync(ByVal request As poiairsampleremarkCUDRequest) As System.Threading.Tasks.Task(Of poiairsampleremarkCUDResponse1) Implements PCJupiterXL.poiairsampleremarkCUDAsync
            Return MyBase.Channel.poiairsampleremarkCUDAsync(request)
        End Function
        
        
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Function PCJupiterXLProd_PCJupiterXL_poisoilanalysisCUD(ByVal request As poisoilanalysisCUDRequest) As poisoilanalysisCUDResponse1 Implements PCJupiterXL.poisoilanalysisCUD
            Return MyBase.Channel.poisoilanalysisCUD(request)
        End Function
        
        
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Function PCJupiterXLProd_PCJupiterXL_poisoilanalysisCUDAsync(ByVal request As poisoilanalysisCUDRequest) As System.Threading.Tasks.Task(Of poisoilanalysisCUDResponse1) Implements PCJupiterXL.poisoilanalysisCUDAsync
            Return MyBase.Channel.poisoilanalysisCUDAsync(request)
        End Function
        
        
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Function PCJupiterXLProd_PCJupiterXL_poisoilsampledocCUD(ByVal request As poisoilsampledocCUDRequest) As poisoilsampledocCUDResponse1 Implements PCJupiterXL.poisoilsampledocCUD
            Return MyBase.Channel.poisoilsampledocCUD(request)
        End Function
        
        
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Function PCJupiterXLProd_PCJupiterXL_poisoilsampledocCUDAsync(ByVal request As poisoilsampledocCUDRequest) As System.Threading.Tasks.Task(Of poisoilsampledocCUDResponse1) Implements PCJupiterXL.poisoilsampledocCUDAsync
            Return MyBase.Channel.poisoilsampledocCUDAsync(request)
        End Function
        
        
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Function PCJupiterXLProd_PCJupiterXL_poisoilsampleremarkCUD(ByVal request As poisoilsampleremarkCUDRequest) As poisoilsampleremarkCUDResponse1 Implements PCJupiterXL.poisoilsampleremarkCUD
            Return MyBase.Channel.poisoilsampleremarkCUD(request)
        End Function
        
        
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Function PCJupiterXLProd_PCJupiterXL_poisoilsampleremarkCUDAsync(ByVal request As poisoilsampleremarkCUDRequest) As System.Threading.Tasks.Task(Of poisoilsampleremarkCUDResponse1) Implements PCJupiterXL.poisoilsampleremarkCUDAsync
            Return MyBase.Channel.poisoilsampleremarkCUDAsync(request)
        End Function
        
        
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Function PCJupiterXLProd_PCJupiterXL_poiwateranalysisCUD(ByVal request As poiwateranalysisCUDRequest) As poiwateranalysisCUDResponse1 Implements PCJupiterXL.poiwateranalysisCUD
            Return MyBase.Channel.poiwateranalysisCUD(request)
        End Function
        
        
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Function PCJupiterXLProd_PCJupiterXL_poiwateranalysisCUDAsync(ByVal request As poiwateranalysisCUDRequest) As System.Threading.Tasks.Task(Of poiwateranalysisCUDResponse1) Implements PCJupiterXL.poiwateranalysisCUDAsync
            Return MyBase.Channel.poiwateranalysisCUDAsync(request)
        End Function
        
        
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Function PCJupiterXLProd_PCJupiterXL_poiwatersampleCUD(ByVal request As poiwatersampleCUDRequest) As poiwatersampleCUDResponse1 Implements PCJupiterXL.poiwatersampleCUD
            Return MyBase.Channel.poiwatersampleCUD(request)
        End Function
        
        
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Function PCJupiterXLProd_PCJupiterXL_poiwatersampleCUDAsync(ByVal request As poiwatersampleCUDRequest) As System.Threading.Tasks.Task(Of poiwatersampleCUDResponse1) Implements PCJupiterXL.poiwatersampleCUDAsync
            Return MyBase.Channel.poiwatersampleCUDAsync(request)
        End Function
        
        
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Function PCJupiterXLProd_PCJupiterXL_poiwatersampledocCUD(ByVal request As poiwatersampledocCUDRequest) As poiwatersampledocCUDResponse1 Implements PCJupiterXL.poiwatersampledocCUD
            Return MyBase.Channel.poiwatersampledocCUD(request)
        End Function
        
        
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Function PCJupiterXLProd_PCJupiterXL_poiwatersampledocCUDAsync(ByVal request As poiwatersampledocCUDRequest) As System.Threading.Tasks.Task(Of poiwatersampledocCUDResponse1) Implements PCJupiterXL.poiwatersampledocCUDAsync
            Return MyBase.Channel.poiwatersampledocCUDAsync(request)
        End Function
        
        
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Function PCJupiterXLProd_PCJupiterXL_poiwatersampleremarkCUD(ByVal request As poiwatersampleremarkCUDRequest) As poiwatersampleremarkCUDResponse1 Implements PCJupiterXL.poiwatersampleremarkCUD
            Return MyBase.Channel.poiwatersampleremarkCUD(request)
        End Function
        
        
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Function PCJupiterXLProd_PCJupiterXL_poiwatersampleremarkCUDAsync(ByVal request As poiwatersampleremarkCUDRequest) As System.Threading.Tasks.Task(Of poiwatersampleremarkCUDResponse1) Implements PCJupiterXL.poiwatersampleremarkCUDAsync
            Return MyBase.Channel.poiwatersampleremarkCUDAsync(request)
        End Function
        
        
        ''' <summary>
        ''' Interface member for substance frequencies. It is hidden from the default IntelliSense
        ''' list like the others.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Function PCJupiterXLProd_PCJupiterXL_substancefrequencyCUD(ByVal request As substancefrequencyCUDRequest) As substancefrequencyCUDResponse1 Implements PCJupiterXL.substancefrequencyCUD
            Return MyBase.Channel.substancefrequencyCUD(request)
        End Function
        
        
    End Class
    
End Namespace
