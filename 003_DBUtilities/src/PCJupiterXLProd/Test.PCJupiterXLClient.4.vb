Option Strict On
Option Explicit On


Namespace PCJupiterXLProd
    
    Partial Public Class PCJupiterXLClient
        Inherits System.ServiceModel.ClientBase(Of DBUtilities.PCJupiterXLProd.PCJupiterXL)
        Implements DBUtilities.PCJupiterXLProd.PCJupiterXL
        
        
        ''' <summary>
        ''' The request-message form is implemented under a prefixed name, which leaves the plain
        ''' name free for the convenience overload. It is marked Advanced so editors may hide it
        ''' from completion lists, but it is still public and callable. Callers that need the whole
        ''' reply message instead of totalResponse can call it directly or go through the interface.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function PCJupiterXLProd_PCJupiterXL_watlevroundCUDAsync(ByVal request As DBUtilities.PCJupiterXLProd.watlevroundCUDRequest) As System.Threading.Tasks.Task(Of DBUtilities.PCJupiterXLProd.watlevroundCUDResponse1) Implements DBUtilities.PCJupiterXLProd.PCJupiterXL.watlevroundCUDAsync
            ' Channel comes from ClientBase, which creates it on first use. Once the client has
            ' faulted, further calls throw instead of reconnecting, so a new client instance is
            ' needed. Faults sent by the service reach the caller as exceptions, not as return
            ' values.
            Return MyBase.Channel.watlevroundCUDAsync(request)
        End Function
        
        
        ''' <summary>
        ''' This is the same prefixed explicit implementation as for water level rounds, applied to
        ''' catchment batches. It returns the full wrrcatchmentCUDResponse1.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function PCJupiterXLProd_PCJupiterXL_wrrcatchmentCUD(ByVal request As DBUtilities.PCJupiterXLProd.wrrcatchmentCUDRequest) As DBUtilities.PCJupiterXLProd.wrrcatchmentCUDResponse1 Implements DBUtilities.PCJupiterXLProd.PCJupiterXL.wrrcatchmentCUD
            Return MyBase.Channel.wrrcatchmentCUD(request)
        End Function
        
        
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function PCJupiterXLProd_PCJupiterXL_wrrcatchmentCUDAsync(ByVal request As DBUtilities.PCJupiterXLProd.wrrcatchmentCUDRequest) As System.Threading.Tasks.Task(Of DBUtilities.PCJupiterXLProd.wrrcatchmentCUDResponse1) Implements DBUtilities.PCJupiterXLProd.PCJupiterXL.wrrcatchmentCUDAsync
            Return MyBase.Channel.wrrcatchmentCUDAsync(request)
        End Function
        
        
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function PCJupiterXLProd_PCJupiterXL_wrrexportCUD(ByVal request As DBUtilities.PCJupiterXLProd.wrrexportCUDRequest) As DBUtilities.PCJupiterXLProd.wrrexportCUDResponse1 Implements DBUtilities.PCJupiterXLProd.PCJupiterXL.wrrexportCUD
            Return MyBase.Channel.wrrexportCUD(request)
        End Function
        
        
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function PCJupiterXLProd_PCJupiterXL_wrrexportCUDAsync(ByVal request As DBUtilities.PCJupiterXLProd.wrrexportCUDRequest) As System.Threading.Tasks.Task(Of DBUtilities.PCJupiterXLProd.wrrexportCUDResponse1) Implements DBUtilities.PCJupiterXLProd.PCJupiterXL.wrrexportCUDAsync
            Return MyBase.Channel.wrrexportCUDAsync(request)
        End Function
        
        
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function PCJupiterXLProd_PCJupiterXL_wrrsupplyCUD(ByVal request As DBUtilities.PCJupiterXLProd.wrrsupplyCUDRequest) As DBUtilities.PCJupiterXLProd.wrrsupplyCUDResponse1 Implements DBUtilities.PCJupiterXLProd.PCJupiterXL.wrrsupplyCUD
            Return MyBase.Channel.wrrsupplyCUD(request)
        End Function
        
        
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function PCJupiterXLProd_PCJupiterXL_wrrsupplyCUDAsync(ByVal request As DBUtilities.PCJupiterXLProd.wrrsupplyCUDRequest) As System.Threading.Tasks.Task(Of DBUtilities.PCJupiterXLProd.wrrsupplyCUDResponse1) Implements DBUtilities.PCJupiterXLProd.PCJupiterXL.wrrsupplyCUDAsync
            Return MyBase.Channel.wrrsupplyCUDAsync(request)
        End Function
        
        
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function PCJupiterXLProd_PCJupiterXL_getCasing(ByVal request As DBUtilities.PCJupiterXLProd.getCasingRequest) As DBUtilities.PCJupiterXLProd.getCasingResponse1 Implements DBUtilities.PCJupiterXLProd.PCJupiterXL.getCasing
            Return MyBase.Channel.getCasing(request)
        End Function
        
        
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function PCJupiterXLProd_PCJupiterXL_getCasingAsync(ByVal request As DBUtilities.PCJupiterXLProd.getCasingRequest) As System.Threading.Tasks.Task(Of DBUtilities.PCJupiterXLProd.getCasingResponse1) Implements DBUtilities.PCJupiterXLProd.PCJupiterXL.getCasingAsync
            Return MyBase.Channel.getCasingAsync(request)
        End Function
        
        
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function PCJupiterXLProd_PCJupiterXL_getCatchPerms(ByVal request As DBUtilities.PCJupiterXLProd.getCatchPermsRequest) As DBUtilities.PCJupiterXLProd.getCatchPermsResponse1 Implements DBUtilities.PCJupiterXLProd.PCJupiterXL.getCatchPerms
            Return MyBase.Channel.getCatchPerms(request)
        End Function
        
        
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function PCJupiterXLProd_PCJupiterXL_getCatchPermsAsync(ByVal request As DBUtilities.PCJupiterXLProd.getCatchPermsRequest) As System.Threading.Tasks.Task(Of DBUtilities.PCJupiterXLProd.getCatchPermsResponse1) Implements DBUtilities.PCJupiterXLProd.PCJupiterXL.getCatchPermsAsync
            Return MyBase.Channel.getCatchPermsAsync(request)
        End Function
        
        
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function PCJupiterXLProd_PCJupiterXL_getDRWFirmRef(ByVal request As DBUtilities.PCJupiterXLProd.getDRWFirmRefRequest) As DBUtilities.PCJupiterXLProd.getDRWFirmRefResponse1 Implements DBUtilities.PCJupiterXLProd.PCJupiterXL.getDRWFirmRef
            Return MyBase.Channel.getDRWFirmRef(request)
        End Function
        
        
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function PCJupiterXLProd_PCJupiterXL_getDRWFirmRefAsync(ByVal request As DBUtilities.PCJupiterXLProd.getDRWFirmRefRequest) As System.Threading.Tasks.Task(Of DBUtilities.PCJupiterXLProd.getDRWFirmRefResponse1) Implements DBUtilities.PCJupiterXLProd.PCJupiterXL.getDRWFirmRefAsync
            Return MyBase.Channel.getDRWFirmRefAsync(request)
        End Function
        
        
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function PCJupiterXLProd_PCJupiterXL_getWRRExport(ByVal request As DBUtilities.PCJupiterXLProd.getWRRExportRequest) As DBUtilities.PCJupiterXLProd.getWRRExportResponse1 Implements DBUtilities.PCJupiterXLProd.PCJupiterXL.getWRRExport
            Return MyBase.Channel.getWRRExport(request)
        End Function
        
        
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function PCJupiterXLProd_PCJupiterXL_getWRRExportAsync(ByVal request As DBUtilities.PCJupiterXLProd.getWRRExportRequest) As System.Threading.Tasks.Task(Of DBUtilities.PCJupiterXLProd.getWRRExportResponse1) Implements DBUtilities.PCJupiterXLProd.PCJupiterXL.getWRRExportAsync
            Return MyBase.Channel.getWRRExportAsync(request)
        End Function
        
        
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function PCJupiterXLProd_PCJupiterXL_getWRRSupply(ByVal request As DBUtilities.PCJupiterXLProd.getWRRSupplyRequest) As DBUtilities.PCJupiterXLProd.getWRRSupplyResponse1 Implements DBUtilities.PCJupiterXLProd.PCJupiterXL.getWRRSupply
            Return MyBase.Channel.getWRRSupply(request)
        End Function
        
        
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function PCJupiterXLProd_PCJupiterXL_getWRRSupplyAsync(ByVal request As DBUtilities.PCJupiterXLProd.getWRRSupplyRequest) As System.Threading.Tasks.Task(Of DBUtilities.PCJupiterXLProd.getWRRSupplyResponse1) Implements DBUtilities.PCJupiterXLProd.PCJupiterXL.getWRRSupplyAsync
            Return MyBase.Channel.getWRRSupplyAsync(request)
        End Function
        
        
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function PCJupiterXLProd_PCJupiterXL_getBoreCatchCond(ByVal request As DBUtilities.PCJupiterXLProd.getBoreCatchCondRequest) As DBUtilities.PCJupiterXLProd.getBoreCatchCondResponse1 Implements DBUtilities.PCJupiterXLProd.PCJupiterXL.getBoreCatchCond
            Return MyBase.Channel.getBoreCatchCond(request)
        End Function
        
        
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function PCJupiterXLProd_PCJupiterXL_getBoreCatchCondAsync(ByVal request As DBUtilities.PCJupiterXLProd.getBoreCatchCondRequest) As System.Threading.Tasks.Task(Of DBUtilities.PCJupiterXLProd.getBoreCatchCondResponse1) Implements DBUtilities.PCJupiterXLProd.PCJupiterXL.getBoreCatchCondAsync
            Return MyBase.Channel.getBoreCatchCondAsync(request)
        End Function
        
        
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function PCJupiterXLProd_PCJupiterXL_getWatlevel(ByVal request As DBUtilities.PCJupiterXLProd.getWatlevelRequest) As DBUtilities.PCJupiterXLProd.getWatlevelResponse1 Implements DBUtilities.PCJupiterXLProd.PCJupiterXL.getWatlevel
            Return MyBase.Channel.getWatlevel(request)
        End Function
        
        
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function PCJupiterXLProd_PCJupiterXL_getWatlevelAsync(ByVal request As DBUtilities.PCJupiterXLProd.getWatlevelRequest) As System.Threading.Tasks.Task(Of DBUtilities.PCJupiterXLProd.getWatlevelResponse1) Implements DBUtilities.PCJupiterXLProd.PCJupiterXL.getWatlevelAsync
            Return MyBase.Channel.getWatlevelAsync(request)
        End Function
        
        
        
        
        
        
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function PCJupiterXLProd_PCJupiterXL_boreholeinjunctionCUD(ByVal request As DBUtilities.PCJupiterXLProd.boreholeinjunctionCUDRequest) As DBUtilities.PCJupiterXLProd.boreholeinjunctionCUDResponse1 Implements DBUtilities.PCJupiterXLProd.PCJupiterXL.boreholeinjunctionCUD
            Return MyBase.Channel.boreholeinjunctionCUD(request)
        End Function
        
        
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function PCJupiterXLProd_PCJupiterXL_boreholeinjunctionCUDAsync(ByVal request As DBUtilities.PCJupiterXLProd.boreholeinjunctionCUDRequest) As System.Threading.Tasks.Task(Of DBUtilities.PCJupiterXLProd.boreholeinjunctionCUDResponse1) Implements DBUtilities.PCJupiterXLProd.PCJupiterXL.boreholeinjunctionCUDAsync
            Return MyBase.Channel.boreholeinjunctionCUDAsync(request)
        End Function
        
        
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function PCJupiterXLProd_PCJupiterXL_drwplantcompanytypeCUD(ByVal request As DBUtilities.PCJupiterXLProd.drwplantcompanytypeCUDRequest) As DBUtilities.PCJupiterXLProd.drwplantcompanytypeCUDResponse1 Implements DBUtilities.PCJupiterXLProd.PCJupiterXL.drwplantcompanytypeCUD
            Return MyBase.Channel.drwplantcompanytypeCUD(request)
        End Function
        
        
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function PCJupiterXLProd_PCJupiterXL_drwplantcompanytypeCUDAsync(ByVal request As DBUtilities.PCJupiterXLProd.drwplantcompanytypeCUDRequest) As System.Threading.Tasks.Task(Of DBUtilities.PCJupiterXLProd.drwplantcompanytypeCUDResponse1) Implements DBUtilities.PCJupiterXLProd.PCJupiterXL.drwplantcompanytypeCUDAsync
            Return MyBase.Channel.drwplantcompanytypeCUDAsync(request)
        End Function
        
        
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function PCJupiterXLProd_PCJupiterXL_drwplantintakeCUD(ByVal request As DBUtilities.PCJupiterXLProd.drwplantintakeCUDRequest) As DBUtilities.PCJupiterXLProd.drwplantintakeCUDResponse1 Implements DBUtilities.PCJupiterXLProd.PCJupiterXL.drwplantintakeCUD
            Return MyBase.Channel.drwplantintakeCUD(request)
        End Function
        
        
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function PCJupiterXLProd_PCJupiterXL_drwplantintakeCUDAsync(ByVal request As DBUtilities.PCJupiterXLProd.drwplantintakeCUDRequest) As System.Threading.Tasks.Task(Of DBUtilities.PCJupiterXLProd.drwplantintakeCUDResponse1) Implements DBUtilities.PCJupiterXLProd.PCJupiterXL.drwplantintakeCUDAsync
            Return MyBase.Channel.drwplantintakeCUDAsync(request)
        End Function
        
        
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function PCJupiterXLProd_PCJupiterXL_frequencymodificationCUD(ByVal request As DBUtilities.PCJupiterXLProd.frequencymodificationCUDRequest) As DBUtilities.PCJupiterXLProd.frequencymodificationCUDResponse1 Implements DBUtilities.PCJupiterXLProd.PCJupiterXL.frequencymodificationCUD
            Return MyBase.Channel.frequencymodificationCUD(request)
        End Function
        
        
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function PCJupiterXLProd_PCJupiterXL_frequencymodificationCUDAsync(ByVal request As DBUtilities.PCJupiterXLProd.frequencymodificationCUDRequest) As System.Threading.Tasks.Task(Of DBUtilities.PCJupiterXLProd.frequencymodificationCUDResponse1) Implements DBUtilities.PCJupiterXLProd.PCJupiterXL.frequencymodificationCUDAsync
            Return MyBase.Channel.frequencymodificationCUDAsync(request)
        End Function
        
        
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function PCJupiterXLProd_PCJupiterXL_grwairanalysisCUD(ByVal request As DBUtilities.PCJupiterXLProd.grwairanalysisCUDRequest) As DBUtilities.PCJupiterXLProd.grwairanalysisCUDResponse1 Implements DBUtilities.PCJupiterXLProd.PCJupiterXL.grwairanalysisCUD
            Return MyBase.Channel.grwairanalysisCUD(request)
        End Function
        
        
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function PCJupiterXLProd_PCJupiterXL_grwairanalysisCUDAsync(ByVal request As DBUtilities.PCJupiterXLProd.grwairanalysisCUDRequest) As System.Threading.Tasks.Task(Of DBUtilities.PCJupiterXLProd.grwairanalysisCUDResponse1) Implements DBUtilities.PCJupiterXLProd.PCJupiterXL.grwairanalysisCUDAsync
            Return MyBase.Channel.grwairanalysisCUDAsync(request)
        End Function
        
        
        ''' <summary>
        ''' This is the prefixed explicit implementation for grwairsampledoc batches. It returns the
        ''' whole reply message, not only totalResponse.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function PCJupiterXLProd_PCJupiterXL_grwairsampledocCUD(ByVal request As DBUtilities.PCJupiterXLProd.grwairsampledocCUDRequest) As DBUtilities.PCJupiterXLProd.grwairsampledocCUDResponse1 Implements DBUtilities.PCJupiterXLProd.PCJupiterXL.grwairsampledocCUD
            Return MyBase.Channel.grwairsampledocCUD(request)
        End Function
        
        
        ''' <summary>
        ''' This is the task-based request-message form for grwairsampledoc. It passes the channel's
        ''' task through unchanged.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function PCJupiterXLProd_PCJupiterXL_grwairsampledocCUDAsync(ByVal request As DBUtilities.PCJupiterXLProd.grwairsampledocCUDRequest) As System.Threading.Tasks.Task(Of DBUtilities.PCJupiterXLProd.grwairsampledocCUDResponse1) Implements DBUtilities.PCJupiterXLProd.PCJupiterXL.grwairsampledocCUDAsync
            Return MyBase.Channel.grwairsampledocCUDAsync(request)
        End Function
        
    End Class
    
End Namespace
