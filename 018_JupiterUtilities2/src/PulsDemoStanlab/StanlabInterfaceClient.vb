' A WCF client proxy for a service contract with four synchronous operations that check the
' service is alive and save, find and deactivate analysis results. Each operation comes in two
' forms. The request/response form implements the interface and forwards the message object to the
' channel that ClientBase creates. The convenience form copies loose arguments into a new request,
' calls the interface form through a cast of Me, and then unpacks the response into a return value
' or ByRef parameters. The constructors decide where the binding and address come from.
Namespace PulsDemoStanlab
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")>  _
    Public Class StanlabInterfaceClient
        Inherits System.ServiceModel.ClientBase(Of JupiterUtilities2.PulsDemoStanlab.StanlabInterface)
        Implements JupiterUtilities2.PulsDemoStanlab.StanlabInterface
        
        ''' <summary>
        ''' Uses the endpoint configured for this contract in the application's configuration file,
        ''' so that file must define one.
        ''' </summary>
        Public Sub New()
            MyBase.New
        End Sub
        
        ''' <summary>
        ''' Selects a named endpoint element from configuration, which supplies both the binding and
        ''' the address.
        ''' </summary>
        Public Sub New(ByVal endpointConfigurationName As String)
            MyBase.New(endpointConfigurationName)
        End Sub
        
        ''' <summary>
        ''' Takes the binding from the named configuration, while the given address string replaces
        ''' the configured address.
        ''' </summary>
        Public Sub New(ByVal endpointConfigurationName As String, ByVal remoteAddress As String)
            MyBase.New(endpointConfigurationName, remoteAddress)
        End Sub
        
        Public Sub New(ByVal endpointConfigurationName As String, ByVal remoteAddress As System.ServiceModel.EndpointAddress)
            MyBase.New(endpointConfigurationName, remoteAddress)
        End Sub
        
        ''' <summary>
        ''' Builds the client entirely in code from a binding and an address, with no configuration
        ''' file involved.
        ''' </summary>
        Public Sub New(ByVal binding As System.ServiceModel.Channels.Binding, ByVal remoteAddress As System.ServiceModel.EndpointAddress)
            MyBase.New(binding, remoteAddress)
        End Sub
        
        ''' <summary>
        ''' This message-contract form is hidden from IntelliSense by the Advanced attribute, and
        ''' the convenience overload below routes through it.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function IsAlive(ByVal request As JupiterUtilities2.PulsDemoStanlab.IsAliveRequest) As JupiterUtilities2.PulsDemoStanlab.IsAliveResponse Implements JupiterUtilities2.PulsDemoStanlab.StanlabInterface.IsAlive
            Return Me.Channel.IsAlive(request)
        End Function
        
        Public Function IsAlive( _
                    ByVal MessageHeader As JupiterUtilities2.PulsDemoStanlab.MessageHeaderType,  _
                    ByVal MessageBody As JupiterUtilities2.PulsDemoStanlab.MessageBodyType,  _
                    ByRef ResultReason As String,  _
                    ByRef ResultDetail As String,  _
                    ByRef ResultActor As String) As String
            ' Each call builds a fresh request, so no request state is kept on the client between
            ' calls.
            Dim inValue As JupiterUtilities2.PulsDemoStanlab.IsAliveRequest = New JupiterUtilities2.PulsDemoStanlab.IsAliveRequest()
            inValue.MessageHeader = MessageHeader
            inValue.MessageBody = MessageBody
            ' Casting to the interface ensures that the request/response implementation above
            ' handles the call, rather than this overload resolving back to itself.
            Dim retVal As JupiterUtilities2.PulsDemoStanlab.IsAliveResponse = CType(Me,JupiterUtilities2.PulsDemoStanlab.StanlabInterface).IsAlive(inValue)
            ' The three descriptive fields come back through ByRef parameters, and the result code
            ' alone is the function's return value.
            ResultReason = retVal.ResultReason
            ResultDetail = retVal.ResultDetail
            ResultActor = retVal.ResultActor
            Return retVal.ResultCode
        End Function
        
        ''' <summary>
        ''' Forwards the whole request to the channel unchanged, and any fault or communication
        ''' error from the call propagates to the caller.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function SaveResults(ByVal request As JupiterUtilities2.PulsDemoStanlab.SaveResultsRequest) As JupiterUtilities2.PulsDemoStanlab.SaveResultsResponse Implements JupiterUtilities2.PulsDemoStanlab.StanlabInterface.SaveResults
            Return Me.Channel.SaveResults(request)
        End Function
        
        ''' <summary>
        ''' AnalysisStructure is both input and output: the array sent to the service is replaced by
        ''' the one the service returns.
        ''' </summary>
        Public Sub SaveResults(ByVal SystemText As String, ByVal AnalysisTypeText As String, ByRef AnalysisStructure() As JupiterUtilities2.PulsDemoStanlab.AnalysisStructureType)
            Dim inValue As JupiterUtilities2.PulsDemoStanlab.SaveResultsRequest = New JupiterUtilities2.PulsDemoStanlab.SaveResultsRequest()
            inValue.SystemText = SystemText
            inValue.AnalysisTypeText = AnalysisTypeText
            inValue.AnalysisStructure = AnalysisStructure
            Dim retVal As JupiterUtilities2.PulsDemoStanlab.SaveResultsResponse = CType(Me,JupiterUtilities2.PulsDemoStanlab.StanlabInterface).SaveResults(inValue)
            ' After this line the caller's variable refers to the response array, and that array
            ' is Nothing if the response carried none.
            AnalysisStructure = retVal.AnalysisStructure
        End Sub
        
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function FindResults(ByVal request As JupiterUtilities2.PulsDemoStanlab.FindResultsRequest) As JupiterUtilities2.PulsDemoStanlab.FindResultsResponse Implements JupiterUtilities2.PulsDemoStanlab.StanlabInterface.FindResults
            Return Me.Channel.FindResults(request)
        End Function
        
        ''' <summary>
        ''' Every filter is copied onto the request as given, and no argument is validated or
        ''' defaulted here.
        ''' </summary>
        Public Function FindResults( _
                    ByVal SystemText As String,  _
                    ByVal AnalysisTypeText As String,  _
                    ByVal AnalysisIdentifier() As String,  _
                    ByVal ReportReference() As String,  _
                    ByVal PointSourceReference() As String,  _
                    ByVal Sc1079AnalysisSiteCode() As String,  _
                    ByVal StartDateTime() As Date,  _
                    ByVal FromDate As Date,  _
                    ByVal ToDate As Date,  _
                    ByVal IncludeOnlyAnalysisIndicator As Boolean,  _
                    ByVal FindOrderedByStructure As JupiterUtilities2.PulsDemoStanlab.FindExecutorStructureType,  _
                    ByVal FindExecutedByStructure As JupiterUtilities2.PulsDemoStanlab.FindExecutorStructureType,  _
                    ByVal FindAnalysisResponsibleStructure As JupiterUtilities2.PulsDemoStanlab.FindExecutorStructureType,  _
                    ByVal FindSampleStructure() As String,  _
                    ByVal FindAnalysisResultStructure As JupiterUtilities2.PulsDemoStanlab.FindAnalysisResultStructureType) As JupiterUtilities2.PulsDemoStanlab.AnalysisStructureType()
            Dim inValue As JupiterUtilities2.PulsDemoStanlab.FindResultsRequest = New JupiterUtilities2.PulsDemoStanlab.FindResultsRequest()
            inValue.SystemText = SystemText
            inValue.AnalysisTypeText = AnalysisTypeText
            inValue.AnalysisIdentifier = AnalysisIdentifier
            inValue.ReportReference = ReportReference
            inValue.PointSourceReference = PointSourceReference
            inValue.Sc1079AnalysisSiteCode = Sc1079AnalysisSiteCode
            inValue.StartDateTime = StartDateTime
            ' FromDate and ToDate are value types, so they always have a value; leaving them unset
            ' passes Date.MinValue rather than an empty value.
            inValue.FromDate = FromDate
            inValue.ToDate = ToDate
            inValue.IncludeOnlyAnalysisIndicator = IncludeOnlyAnalysisIndicator
            inValue.FindOrderedByStructure = FindOrderedByStructure
            inValue.FindExecutedByStructure = FindExecutedByStructure
            inValue.FindAnalysisResponsibleStructure = FindAnalysisResponsibleStructure
            inValue.FindSampleStructure = FindSampleStructure
            inValue.FindAnalysisResultStructure = FindAnalysisResultStructure
            ' Only AnalysisStructure is taken from the response, and any other content of the
            ' response is not passed back to the caller.
            Dim retVal As JupiterUtilities2.PulsDemoStanlab.FindResultsResponse = CType(Me,JupiterUtilities2.PulsDemoStanlab.StanlabInterface).FindResults(inValue)
            Return retVal.AnalysisStructure
        End Function
        
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function DeactivateResults(ByVal request As JupiterUtilities2.PulsDemoStanlab.DeactivateResultsRequest) As JupiterUtilities2.PulsDemoStanlab.DeactivateResultsResponse Implements JupiterUtilities2.PulsDemoStanlab.StanlabInterface.DeactivateResults
            Return Me.Channel.DeactivateResults(request)
        End Function
        
        ''' <summary>
        ''' Identifies the results to deactivate by analysis identifiers and result identifiers, and
        ''' returns the analysis structures from the response.
        ''' </summary>
        Public Function DeactivateResults(ByVal SystemText As String, ByVal AnalysisTypeText As String, ByVal AnalysisIdentifier() As String, ByVal AnalysisResultIdentifier() As String) As JupiterUtilities2.PulsDemoStanlab.AnalysisStructureType()
            Dim inValue As JupiterUtilities2.PulsDemoStanlab.DeactivateResultsRequest = New JupiterUtilities2.PulsDemoStanlab.DeactivateResultsRequest()
            inValue.SystemText = SystemText
            inValue.AnalysisTypeText = AnalysisTypeText
            inValue.AnalysisIdentifier = AnalysisIdentifier
            inValue.AnalysisResultIdentifier = AnalysisResultIdentifier
            ' Goes through the interface form like the other overloads, so a fault raised by the
            ' service surfaces here as an exception.
            Dim retVal As JupiterUtilities2.PulsDemoStanlab.DeactivateResultsResponse = CType(Me,JupiterUtilities2.PulsDemoStanlab.StanlabInterface).DeactivateResults(inValue)
            Return retVal.AnalysisStructure
        End Function
    End Class
End Namespace
