' Defines the XML data types and WCF message contracts for a lab-analysis results service,
' covering the IsAlive, SaveResults, FindResults and DeactivateResults request/response pairs. The
' three data classes keep each value in a private field behind a property whose setter stores the
' value and then calls RaisePropertyChanged, so any bound listener hears of every assignment. The
' message contract classes are plain public-field holders, and their wrapper names, namespaces and
' Order values decide element names and sequence on the wire. AnalysisStructureType nests
' ExecutorStructureType three times, and it is the payload SaveResultsRequest sends and all three
' non-IsAlive responses return. Optional date-times are paired with a Specified flag that the XML
' serializer consults before writing them.
Imports System.CodeDom.Compiler
Imports System.ComponentModel
Imports System.ServiceModel
Imports System.Xml.Serialization

Namespace PulsDemoStanlab
  
  ''' <summary>
  ''' Describes one party that AnalysisStructureType reuses for three roles: who ordered, who
  ''' executed and who is responsible for an analysis. Every property is an XML element with an
  ''' explicit Order, so children are written and expected in the sequence 0 to 5. XmlSerializer
  ''' rejects a type where only some element members carry Order, so any new serialized property
  ''' needs the next Order value.
  ''' </summary>
  <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.1590.0"),  _
   System.SerializableAttribute(),  _
   System.Diagnostics.DebuggerStepThroughAttribute(),  _
   System.ComponentModel.DesignerCategoryAttribute("code"),  _
   System.Xml.Serialization.XmlTypeAttribute([Namespace]:="urn:oio:miljoeportal:stanlab:1.0.0")>  _
  Public Class ExecutorStructureType
    Inherits Object
    Implements System.ComponentModel.INotifyPropertyChanged
    
    Private personalNameField As String
    
    ''' <summary>
    ''' Held as String because the serializer maps the schema's nonNegativeInteger type to text; the
    ''' setter does not check that the text is a number.
    ''' </summary>
    Private sc1025InstitutionCodeField As String
    
    Private cVRnumberIdentifierField As String
    
    Private productionUnitIdentifierField As String
    
    Private updatedByUserNameField As String
    
    Private updatedDateTimeField As Date
    
    ''' <summary>
    ''' Stays False until a caller sets UpdatedDateTimeSpecified, and while it is False the
    ''' serializer leaves out the UpdatedDateTime element even if a date was assigned; on reading,
    ''' the serializer sets it True only when the element was present.
    ''' </summary>
    Private updatedDateTimeFieldSpecified As Boolean
    
    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute(Order:=0)>  _
    Public Property PersonalName() As String
      Get
        Return Me.personalNameField
      End Get
      Set
        Me.personalNameField = value
        ' Raised on every assignment, even when the new value equals the old one. The literal must
        ' match the property name exactly for bindings to refresh, so renaming the property
        ' without changing this string silently stops its change notification.
        Me.RaisePropertyChanged("PersonalName")
      End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute([Namespace]:="urn:oio:au:dmu:stancode:1.0.0",  _
     DataType:="nonNegativeInteger", Order:=1)>  _
    Public Property Sc1025InstitutionCode() As String
      Get
        Return Me.sc1025InstitutionCodeField
      End Get
      Set
        Me.sc1025InstitutionCodeField = value
        ' The element takes the namespace given on the attribute rather than the type's own
        ' namespace, so a reader must match both the element name and that namespace.
        Me.RaisePropertyChanged("Sc1025InstitutionCode")
      End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute([Namespace]:="http://rep.oio.dk/cvr.dk/xml/schemas/2005/03/22/",  _
     Order:=2)>  _
    Public Property CVRnumberIdentifier() As String
      Get
        ' Both identifier properties share a namespace separate from the rest of the type, and
        ' their values are free text with no format check here.
        Return Me.cVRnumberIdentifierField
      End Get
      Set
        Me.cVRnumberIdentifierField = value
        Me.RaisePropertyChanged("CVRnumberIdentifier")
      End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute([Namespace]:="http://rep.oio.dk/cvr.dk/xml/schemas/2005/03/22/",  _
     Order:=3)>  _
    Public Property ProductionUnitIdentifier() As String
      Get
        Return Me.productionUnitIdentifierField
      End Get
      Set
        Me.productionUnitIdentifierField = value
        Me.RaisePropertyChanged("ProductionUnitIdentifier")
      End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute(Order:=4)>  _
    Public Property UpdatedByUserName() As String
      Get
        Return Me.updatedByUserNameField
      End Get
      Set
        Me.updatedByUserNameField = value
        Me.RaisePropertyChanged("UpdatedByUserName")
      End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute(Order:=5)>  _
    Public Property UpdatedDateTime() As Date
      Get
        Return Me.updatedDateTimeField
      End Get
      Set
        ' Assigning a date does not set UpdatedDateTimeSpecified, so code building a message must
        ' set both, or the date is never sent.
        Me.updatedDateTimeField = value
        Me.RaisePropertyChanged("UpdatedDateTime")
      End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property UpdatedDateTimeSpecified() As Boolean
      Get
        ' XmlIgnore keeps this flag out of the XML itself; the serializer finds it by the
        ' Specified name suffix and uses it only to decide whether UpdatedDateTime is written.
        Return Me.updatedDateTimeFieldSpecified
      End Get
      Set
        Me.updatedDateTimeFieldSpecified = value
        Me.RaisePropertyChanged("UpdatedDateTimeSpecified")
      End Set
    End Property
    
    ''' <summary>
    ''' RaisePropertyChanged reads this event through the compiler-made PropertyChangedEvent field,
    ''' which holds Nothing while no handler is attached.
    ''' </summary>
    Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
    
    Protected Sub RaisePropertyChanged(ByVal propertyName As String)
      ' Copying the delegate to a local first means a handler removed on another thread between
      ' the test and the call cannot turn the call into an invocation of Nothing.
      Dim propertyChangedHandler As System.ComponentModel.PropertyChangedEventHandler = Me.PropertyChangedEvent
      ' With no subscribers the method does nothing, so the setters behave the same with or
      ' without bindings.
      If (Not (propertyChangedHandler) Is Nothing) Then
        propertyChangedHandler(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
      End If
    End Sub
  End Class
  
  '''<remarks/>
  <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.1590.0"),  _
   System.SerializableAttribute(),  _
   System.Diagnostics.DebuggerStepThroughAttribute(),  _
   System.ComponentModel.DesignerCategoryAttribute("code"),  _
   System.Xml.Serialization.XmlTypeAttribute([Namespace]:="urn:oio:miljoeportal:stanlab:1.0.0")>  _
  Public Class AnalysisStructureType
    Inherits Object
    Implements System.ComponentModel.INotifyPropertyChanged
    
    ''' <summary>
    ''' One lab analysis: identifiers, a site code, a time span, a comment, three party records, one
    ''' sample, a list of results and a last-edit stamp, sequenced as elements 0 to 13.
    ''' SaveResultsRequest sends arrays of this type and the save, find and deactivate responses
    ''' return them, so any change here alters the payload of every one of those operations.
    ''' </summary>
    Private analysisIdentifierField As String
    
    ''' <summary>
    ''' Text reference to the analysis this one replaces; the class only carries it and enforces no
    ''' link between the two analyses.
    ''' </summary>
    Private replacesAnalysisReferenceField As String
    
    Private reportReferenceField As String
    
    Private sc1079AnalysisSiteCodeField As String
    
    ''' <summary>
    ''' Has no Specified partner, so StartDateTime is always written, and an unset value goes out as
    ''' Date.MinValue.
    ''' </summary>
    Private startDateTimeField As Date
    
    Private endDateTimeField As Date
    
    ''' <summary>
    ''' Controls whether EndDateTime is written, the same way updatedDateTimeFieldSpecified controls
    ''' the update stamp.
    ''' </summary>
    Private endDateTimeFieldSpecified As Boolean
    
    Private commentTextField As String
    
    ''' <summary>
    ''' Each of the three party fields holds its own object reference, so assigning one object to
    ''' several roles shares it, and a later edit then shows under every one of those roles.
    ''' </summary>
    Private orderedByStructureField As ExecutorStructureType
    
    Private executedByStructureField As ExecutorStructureType
    
    Private analysisResponsibleStructureField As ExecutorStructureType
    
    Private sampleStructureField As SampleStructureType
    
    ''' <summary>
    ''' Serialized as repeated AnalysisResultStructure elements directly inside the analysis, with
    ''' no wrapper element; both Nothing and an empty array produce no result elements.
    ''' </summary>
    Private analysisResultStructureField() As AnalysisResultStructureType
    
    Private updatedByUserNameField As String
    
    Private updatedDateTimeField As Date
    
    Private updatedDateTimeFieldSpecified As Boolean
    
    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute(Order:=0)>  _
    Public Property AnalysisIdentifier() As String
      Get
        ' Order 0 makes the identifier the first child element of the analysis.
        Return Me.analysisIdentifierField
      End Get
      Set
        Me.analysisIdentifierField = value
        Me.RaisePropertyChanged("AnalysisIdentifier")
      End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute(Order:=1)>  _
    Public Property ReplacesAnalysisReference() As String
      Get
        Return Me.replacesAnalysisReferenceField
      End Get
      Set
        Me.replacesAnalysisReferenceField = value
        Me.RaisePropertyChanged("ReplacesAnalysisReference")
      End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute(Order:=2)>  _
    Public Property ReportReference() As String
      Get
        Return Me.reportReferenceField
      End Get
      Set
        Me.reportReferenceField = value
        Me.RaisePropertyChanged("ReportReference")
      End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute([Namespace]:="urn:oio:au:dmu:stancode:1.0.0",  _
     DataType:="nonNegativeInteger", Order:=3)>  _
    Public Property Sc1079AnalysisSiteCode() As String
      Get
        Return Me.sc1079AnalysisSiteCodeField
      End Get
      Set
        Me.sc1079AnalysisSiteCodeField = value
        Me.RaisePropertyChanged("Sc1079AnalysisSiteCode")
      End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute(Order:=4)>  _
    Public Property StartDateTime() As Date
      Get
        Return Me.startDateTimeField
      End Get
      Set
        Me.startDateTimeField = value
        Me.RaisePropertyChanged("StartDateTime")
      End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute(Order:=5)>  _
    Public Property EndDateTime() As Date
      Get
        Return Me.endDateTimeField
      End Get
      Set
        ' As with the update stamp, assigning EndDateTime leaves EndDateTimeSpecified untouched,
        ' so both must be set for the end time to be sent.
        Me.endDateTimeField = value
        Me.RaisePropertyChanged("EndDateTime")
      End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property EndDateTimeSpecified() As Boolean
      Get
        Return Me.endDateTimeFieldSpecified
      End Get
      Set
        Me.endDateTimeFieldSpecified = value
        Me.RaisePropertyChanged("EndDateTimeSpecified")
      End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute(Order:=6)>  _
    Public Property CommentText() As String
      Get
        Return Me.commentTextField
      End Get
      Set
        Me.commentTextField = value
        Me.RaisePropertyChanged("CommentText")
      End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute(Order:=7)>  _
    Public Property OrderedByStructure() As ExecutorStructureType
      Get
        Return Me.orderedByStructureField
      End Get
      Set
        Me.orderedByStructureField = value
        Me.RaisePropertyChanged("OrderedByStructure")
      End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute(Order:=8)>  _
    Public Property ExecutedByStructure() As ExecutorStructureType
      Get
        Return Me.executedByStructureField
      End Get
      Set
        Me.executedByStructureField = value
        Me.RaisePropertyChanged("ExecutedByStructure")
      End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute(Order:=9)>  _
    Public Property AnalysisResponsibleStructure() As ExecutorStructureType
      Get
        Return Me.analysisResponsibleStructureField
      End Get
      Set
        Me.analysisResponsibleStructureField = value
        Me.RaisePropertyChanged("AnalysisResponsibleStructure")
      End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute(Order:=10)>  _
    Public Property SampleStructure() As SampleStructureType
      Get
        ' A single nested object rather than a list; the element is written only when the field is
        ' not Nothing.
        Return Me.sampleStructureField
      End Get
      Set
        Me.sampleStructureField = value
        Me.RaisePropertyChanged("SampleStructure")
      End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute("AnalysisResultStructure", Order:=11)>  _
    Public Property AnalysisResultStructure() As AnalysisResultStructureType()
      Get
        ' Returns the stored array itself, so a caller that changes its items changes this
        ' analysis without any PropertyChanged being raised; only replacing the whole array sends
        ' a notification.
        Return Me.analysisResultStructureField
      End Get
      Set
        Me.analysisResultStructureField = value
        Me.RaisePropertyChanged("AnalysisResultStructure")
      End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute(Order:=12)>  _
    Public Property UpdatedByUserName() As String
      Get
        ' The update stamp uses Order 12 and 13, after the results list, so it is written last.
        Return Me.updatedByUserNameField
      End Get
      Set
        Me.updatedByUserNameField = value
        Me.RaisePropertyChanged("UpdatedByUserName")
      End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute(Order:=13)>  _
    Public Property UpdatedDateTime() As Date
      Get
        Return Me.updatedDateTimeField
      End Get
      Set
        Me.updatedDateTimeField = value
        Me.RaisePropertyChanged("UpdatedDateTime")
      End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property UpdatedDateTimeSpecified() As Boolean
      Get
        Return Me.updatedDateTimeFieldSpecified
      End Get
      Set
        Me.updatedDateTimeFieldSpecified = value
        Me.RaisePropertyChanged("UpdatedDateTimeSpecified")
      End Set
    End Property
    
    Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
    
    ''' <summary>
    ''' Uses the same pattern as ExecutorStructureType.RaisePropertyChanged; each class carries its
    ''' own copy because the only base class they share is Object.
    ''' </summary>
    Protected Sub RaisePropertyChanged(ByVal propertyName As String)
      Dim propertyChangedHandler As System.ComponentModel.PropertyChangedEventHandler = Me.PropertyChangedEvent
      If (Not (propertyChangedHandler) Is Nothing) Then
        propertyChangedHandler(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
      End If
    End Sub
  End Class
  
  '''<remarks/>
  <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.1590.0"),  _
   System.SerializableAttribute(),  _
   System.Diagnostics.DebuggerStepThroughAttribute(),  _
   System.ComponentModel.DesignerCategoryAttribute("code"),  _
   System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://rep.oio.dk/dmp.dk/xml/schemas/2009/03/01/")>  _
  Public Class MessageBodyType
    Inherits Object
    Implements System.ComponentModel.INotifyPropertyChanged
    
    ''' <summary>
    ''' Holds whatever child elements the body contains. XmlAnyElement makes the serializer keep
    ''' that XML as raw XmlElement nodes, so the body's contents pass through without being turned
    ''' into typed objects.
    ''' </summary>
    Private anyField() As System.Xml.XmlElement
    
    '''<remarks/>
    <System.Xml.Serialization.XmlAnyElementAttribute(Order:=0)>  _
    Public Property Any() As System.Xml.XmlElement()
      Get
        Return Me.anyField
      End Get
      Set
        Me.anyField = value
        Me.RaisePropertyChanged("Any")
      End Set
    End Property
    
    Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
    
    Protected Sub RaisePropertyChanged(ByVal propertyName As String)
      Dim propertyChangedHandler As System.ComponentModel.PropertyChangedEventHandler = Me.PropertyChangedEvent
      If (Not (propertyChangedHandler) Is Nothing) Then
        propertyChangedHandler(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
      End If
    End Sub
  End Class
  
  '''<remarks/>
  <System.Diagnostics.DebuggerStepThroughAttribute(),  _
   System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
   System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
   System.ServiceModel.MessageContractAttribute(WrapperName:="IsAliveRequest", WrapperNamespace:="urn:oio:miljoeportal:stanlab:1.0.0", IsWrapped:=true)>  _
  Public Class IsAliveRequest
    
    '''<remarks/>
    <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://rep.oio.dk/dmp.dk/xml/schemas/2009/03/01/", Order:=0),  _
     System.Xml.Serialization.XmlElementAttribute([Namespace]:="http://rep.oio.dk/dmp.dk/xml/schemas/2009/03/01/")>  _
    Public MessageHeader As MessageHeaderType
    
    '''<remarks/>
    <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://rep.oio.dk/dmp.dk/xml/schemas/2009/03/01/", Order:=1),  _
     System.Xml.Serialization.XmlElementAttribute([Namespace]:="http://rep.oio.dk/dmp.dk/xml/schemas/2009/03/01/")>  _
    Public MessageBody As MessageBodyType
    
    '''<remarks/>
    Public Sub New()
      ' Wrapped message contract: header and body are written as children of an IsAliveRequest
      ' wrapper element in the stanlab namespace. Both members name a different namespace on both
      ' of their attributes, so they land there whichever attribute governs serialization. This
      ' parameterless constructor leaves both fields Nothing so they can be filled in afterwards.
      MyBase.New
    End Sub
    
    '''<remarks/>
    Public Sub New(ByVal MessageHeader As MessageHeaderType, ByVal MessageBody As MessageBodyType)
      MyBase.New
      ' Both fields are stored exactly as passed, and Nothing is not rejected.
      Me.MessageHeader = MessageHeader
      Me.MessageBody = MessageBody
    End Sub
  End Class
  
  '''<remarks/>
  <System.Diagnostics.DebuggerStepThroughAttribute(),  _
   System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
   System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
   System.ServiceModel.MessageContractAttribute(WrapperName:="IsAliveResponse", WrapperNamespace:="urn:oio:miljoeportal:stanlab:1.0.0", IsWrapped:=true)>  _
  Public Class IsAliveResponse
    
    '''<remarks/>
    <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://rep.oio.dk/dmp.dk/xml/schemas/2009/03/01/", Order:=0),  _
     System.Xml.Serialization.XmlElementAttribute([Namespace]:="http://rep.oio.dk/dmp.dk/xml/schemas/2009/03/01/", DataType:="integer")>  _
    Public ResultCode As String
    
    '''<remarks/>
    <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://rep.oio.dk/dmp.dk/xml/schemas/2009/03/01/", Order:=1),  _
     System.Xml.Serialization.XmlElementAttribute([Namespace]:="http://rep.oio.dk/dmp.dk/xml/schemas/2009/03/01/")>  _
    Public ResultReason As String
    
    '''<remarks/>
    <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://rep.oio.dk/dmp.dk/xml/schemas/2009/03/01/", Order:=2),  _
     System.Xml.Serialization.XmlElementAttribute([Namespace]:="http://rep.oio.dk/dmp.dk/xml/schemas/2009/03/01/")>  _
    Public ResultDetail As String
    
    '''<remarks/>
    <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://rep.oio.dk/dmp.dk/xml/schemas/2009/03/01/", Order:=3),  _
     System.Xml.Serialization.XmlElementAttribute([Namespace]:="http://rep.oio.dk/dmp.dk/xml/schemas/2009/03/01/")>  _
    Public ResultActor As String
    
    '''<remarks/>
    Public Sub New()
      ' Carries the outcome as four text fields: code, reason, detail and actor. ResultCode is
      ' declared with the schema integer type but held as String, so callers must parse it
      ' themselves and may meet values outside the Integer range.
      MyBase.New
    End Sub
    
    '''<remarks/>
    Public Sub New(ByVal ResultCode As String, ByVal ResultReason As String, ByVal ResultDetail As String, ByVal ResultActor As String)
      MyBase.New
      ' The parameters follow the same order as the Order values 0 to 3, which is the order the
      ' elements appear in the body.
      Me.ResultCode = ResultCode
      Me.ResultReason = ResultReason
      Me.ResultDetail = ResultDetail
      Me.ResultActor = ResultActor
    End Sub
  End Class
  
  '''<remarks/>
  <System.Diagnostics.DebuggerStepThroughAttribute(),  _
   System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
   System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
   System.ServiceModel.MessageContractAttribute(WrapperName:="SaveResultsRequest", WrapperNamespace:="urn:oio:miljoeportal:stanlab:1.0.0", IsWrapped:=true)>  _
  Public Class SaveResultsRequest
    
    '''<remarks/>
    <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="urn:oio:miljoeportal:stanlab:1.0.0", Order:=0)>  _
    Public SystemText As String
    
    '''<remarks/>
    <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="urn:oio:miljoeportal:stanlab:1.0.0", Order:=1)>  _
    Public AnalysisTypeText As String
    
    '''<remarks/>
    <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="urn:oio:miljoeportal:stanlab:1.0.0", Order:=2),  _
     System.Xml.Serialization.XmlElementAttribute("AnalysisStructure")>  _
    Public AnalysisStructure() As AnalysisStructureType
    
    '''<remarks/>
    Public Sub New()
      ' Sends a system text, an analysis type text and a batch of analyses. The array is written
      ' as repeated AnalysisStructure elements with no wrapper, so an empty array sends no
      ' analyses.
      MyBase.New
    End Sub
    
    '''<remarks/>
    Public Sub New(ByVal SystemText As String, ByVal AnalysisTypeText As String, ByVal AnalysisStructure() As AnalysisStructureType)
      MyBase.New
      Me.SystemText = SystemText
      Me.AnalysisTypeText = AnalysisTypeText
      ' The array is stored by reference, not copied, so any change the caller makes to it before
      ' sending is what goes out.
      Me.AnalysisStructure = AnalysisStructure
    End Sub
  End Class
  
  '''<remarks/>
  <System.Diagnostics.DebuggerStepThroughAttribute(),  _
   System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
   System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
   System.ServiceModel.MessageContractAttribute(WrapperName:="SaveResultsResponse", WrapperNamespace:="urn:oio:miljoeportal:stanlab:1.0.0", IsWrapped:=true)>  _
  Public Class SaveResultsResponse
    
    '''<remarks/>
    <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="urn:oio:miljoeportal:stanlab:1.0.0", Order:=0),  _
     System.Xml.Serialization.XmlElementAttribute("AnalysisStructure")>  _
    Public AnalysisStructure() As AnalysisStructureType
    
    '''<remarks/>
    Public Sub New()
      ' Returns analyses in the same element shape the request uses to send them, so one
      ' AnalysisStructureType definition serves both directions.
      MyBase.New
    End Sub
    
    '''<remarks/>
    Public Sub New(ByVal AnalysisStructure() As AnalysisStructureType)
      MyBase.New
      Me.AnalysisStructure = AnalysisStructure
    End Sub
  End Class
  
  '''<remarks/>
  <System.Diagnostics.DebuggerStepThroughAttribute(),  _
   System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
   System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
   System.ServiceModel.MessageContractAttribute(WrapperName:="FindResultsRequest", WrapperNamespace:="urn:oio:miljoeportal:stanlab:1.0.0", IsWrapped:=true)>  _
  Public Class FindResultsRequest
    
    '''<remarks/>
    <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="urn:oio:miljoeportal:stanlab:1.0.0", Order:=0)>  _
    Public SystemText As String
    
    '''<remarks/>
    <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="urn:oio:miljoeportal:stanlab:1.0.0", Order:=1)>  _
    Public AnalysisTypeText As String
    
    '''<remarks/>
    <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="urn:oio:miljoeportal:stanlab:1.0.0", Order:=2),  _
     System.Xml.Serialization.XmlElementAttribute("AnalysisIdentifier")>  _
    Public AnalysisIdentifier() As String
    
    '''<remarks/>
    <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="urn:oio:miljoeportal:stanlab:1.0.0", Order:=3),  _
     System.Xml.Serialization.XmlElementAttribute("ReportReference")>  _
    Public ReportReference() As String
    
    '''<remarks/>
    <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="urn:oio:miljoeportal:stanlab:1.0.0", Order:=4),  _
     System.Xml.Serialization.XmlElementAttribute("PointSourceReference")>  _
    Public PointSourceReference() As String
    
    '''<remarks/>
    <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="urn:oio:au:dmu:stancode:1.0.0", Order:=5),  _
     System.Xml.Serialization.XmlElementAttribute("Sc1079AnalysisSiteCode", [Namespace]:="urn:oio:au:dmu:stancode:1.0.0", DataType:="nonNegativeInteger")>  _
    Public Sc1079AnalysisSiteCode() As String
    
    '''<remarks/>
    <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="urn:oio:miljoeportal:stanlab:1.0.0", Order:=6),  _
     System.Xml.Serialization.XmlElementAttribute("StartDateTime")>  _
    Public StartDateTime() As Date
    
    '''<remarks/>
    <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="urn:oio:miljoeportal:stanlab:1.0.0", Order:=7),  _
     System.Xml.Serialization.XmlElementAttribute(DataType:="date")>  _
    Public FromDate As Date
    
    '''<remarks/>
    <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="urn:oio:miljoeportal:stanlab:1.0.0", Order:=8),  _
     System.Xml.Serialization.XmlElementAttribute(DataType:="date")>  _
    Public ToDate As Date
    
    '''<remarks/>
    <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="urn:oio:miljoeportal:stanlab:1.0.0", Order:=9)>  _
    Public IncludeOnlyAnalysisIndicator As Boolean
    
    '''<remarks/>
    <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="urn:oio:miljoeportal:stanlab:1.0.0", Order:=10)>  _
    Public FindOrderedByStructure As FindExecutorStructureType
    
    '''<remarks/>
    <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="urn:oio:miljoeportal:stanlab:1.0.0", Order:=11)>  _
    Public FindExecutedByStructure As FindExecutorStructureType
    
    '''<remarks/>
    <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="urn:oio:miljoeportal:stanlab:1.0.0", Order:=12)>  _
    Public FindAnalysisResponsibleStructure As FindExecutorStructureType
    
    '''<remarks/>
    <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="urn:oio:miljoeportal:stanlab:1.0.0", Order:=13),  _
     System.Xml.Serialization.XmlArrayItemAttribute("SampleReference", IsNullable:=false)>  _
    Public FindSampleStructure() As String
    
    '''<remarks/>
    <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="urn:oio:miljoeportal:stanlab:1.0.0", Order:=14)>  _
    Public FindAnalysisResultStructure As FindAnalysisResultStructureType
    
    '''<remarks/>
    Public Sub New()
      ' Query message whose members, in Order 0 to 14, are the search filters. AnalysisIdentifier,
      ' ReportReference, PointSourceReference, Sc1079AnalysisSiteCode and StartDateTime repeat
      ' their element once per item with no wrapper. FindSampleStructure instead becomes one
      ' FindSampleStructure element holding a SampleReference child per item. Only
      ' Sc1079AnalysisSiteCode sits in the stancode namespace.
      MyBase.New
    End Sub
    
    '''<remarks/>
    Public Sub New(ByVal SystemText As String, ByVal AnalysisTypeText As String, ByVal AnalysisIdentifier() As String, ByVal ReportReference() As String, ByVal PointSourceReference() As String, ByVal Sc1079AnalysisSiteCode() As String, ByVal StartDateTime() As Date, ByVal FromDate As Date, ByVal ToDate As Date, ByVal IncludeOnlyAnalysisIndicator As Boolean, ByVal FindOrderedByStructure As FindExecutorStructureType, ByVal FindExecutedByStructure As FindExecutorStructureType, ByVal FindAnalysisResponsibleStructure As FindExecutorStructureType, ByVal FindSampleStructure() As String, ByVal FindAnalysisResultStructure As FindAnalysisResultStructureType)
      ' FromDate and ToDate use the schema date type, so only the calendar day is written and any
      ' time of day is dropped. As plain Date fields with no Specified flag they are always sent,
      ' going out as 0001-01-01 when left unset. IncludeOnlyAnalysisIndicator is likewise always
      ' sent, as False by default.
      MyBase.New
      Me.SystemText = SystemText
      Me.AnalysisTypeText = AnalysisTypeText
      Me.AnalysisIdentifier = AnalysisIdentifier
      Me.ReportReference = ReportReference
      Me.PointSourceReference = PointSourceReference
      Me.Sc1079AnalysisSiteCode = Sc1079AnalysisSiteCode
      ' StartDateTime here is an array of full date-times, unlike the single FromDate and ToDate
      ' values, and each item is sent as its own element.
      Me.StartDateTime = StartDateTime
      Me.FromDate = FromDate
      Me.ToDate = ToDate
      Me.IncludeOnlyAnalysisIndicator = IncludeOnlyAnalysisIndicator
      Me.FindOrderedByStructure = FindOrderedByStructure
      Me.FindExecutedByStructure = FindExecutedByStructure
      Me.FindAnalysisResponsibleStructure = FindAnalysisResponsibleStructure
      Me.FindSampleStructure = FindSampleStructure
      Me.FindAnalysisResultStructure = FindAnalysisResultStructure
    End Sub
  End Class
  
  '''<remarks/>
  <System.Diagnostics.DebuggerStepThroughAttribute(),  _
   System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
   System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
   System.ServiceModel.MessageContractAttribute(WrapperName:="FindResultsResponse", WrapperNamespace:="urn:oio:miljoeportal:stanlab:1.0.0", IsWrapped:=true)>  _
  Public Class FindResultsResponse
    
    '''<remarks/>
    <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="urn:oio:miljoeportal:stanlab:1.0.0", Order:=0),  _
     System.Xml.Serialization.XmlElementAttribute("AnalysisStructure")>  _
    Public AnalysisStructure() As AnalysisStructureType
    
    '''<remarks/>
    Public Sub New()
      ' Matches come back as a flat list of AnalysisStructure elements, so a caller reading a
      ' search with no hits should allow for the array being Nothing as well as empty.
      MyBase.New
    End Sub
    
    '''<remarks/>
    Public Sub New(ByVal AnalysisStructure() As AnalysisStructureType)
      MyBase.New
      Me.AnalysisStructure = AnalysisStructure
    End Sub
  End Class
  
  '''<remarks/>
  <System.Diagnostics.DebuggerStepThroughAttribute(),  _
   System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
   System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
   System.ServiceModel.MessageContractAttribute(WrapperName:="DeactivateResultsRequest", WrapperNamespace:="urn:oio:miljoeportal:stanlab:1.0.0", IsWrapped:=true)>  _
  Public Class DeactivateResultsRequest
    
    '''<remarks/>
    <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="urn:oio:miljoeportal:stanlab:1.0.0", Order:=0)>  _
    Public SystemText As String
    
    '''<remarks/>
    <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="urn:oio:miljoeportal:stanlab:1.0.0", Order:=1)>  _
    Public AnalysisTypeText As String
    
    '''<remarks/>
    <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="urn:oio:miljoeportal:stanlab:1.0.0", Order:=2),  _
     System.Xml.Serialization.XmlElementAttribute("AnalysisIdentifier")>  _
    Public AnalysisIdentifier() As String
    
    '''<remarks/>
    <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="urn:oio:miljoeportal:stanlab:1.0.0", Order:=3),  _
     System.Xml.Serialization.XmlElementAttribute("AnalysisResultIdentifier")>  _
    Public AnalysisResultIdentifier() As String
    
    '''<remarks/>
    Public Sub New()
      ' Names what to deactivate through two independent lists, one of analysis identifiers and
      ' one of individual result identifiers, each written as repeated elements. Leaving either
      ' list Nothing sends no elements of that kind.
      MyBase.New
    End Sub
    
    '''<remarks/>
    Public Sub New(ByVal SystemText As String, ByVal AnalysisTypeText As String, ByVal AnalysisIdentifier() As String, ByVal AnalysisResultIdentifier() As String)
      MyBase.New
      Me.SystemText = SystemText
      Me.AnalysisTypeText = AnalysisTypeText
      Me.AnalysisIdentifier = AnalysisIdentifier
      Me.AnalysisResultIdentifier = AnalysisResultIdentifier
    End Sub
  End Class
  
  '''<remarks/>
  <System.Diagnostics.DebuggerStepThroughAttribute(),  _
   System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
   System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
   System.ServiceModel.MessageContractAttribute(WrapperName:="DeactivateResultsResponse", WrapperNamespace:="urn:oio:miljoeportal:stanlab:1.0.0", IsWrapped:=true)>  _
  Public Class DeactivateResultsResponse
    
    '''<remarks/>
    <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="urn:oio:miljoeportal:stanlab:1.0.0", Order:=0),  _
     System.Xml.Serialization.XmlElementAttribute("AnalysisStructure")>  _
    Public AnalysisStructure() As AnalysisStructureType
    
    '''<remarks/>
    Public Sub New()
      ' Like the save and find responses, it returns AnalysisStructure elements, so one piece of
      ' reading code can handle all three responses.
      MyBase.New
    End Sub
    
    '''<remarks/>
    Public Sub New(ByVal AnalysisStructure() As AnalysisStructureType)
      MyBase.New
      Me.AnalysisStructure = AnalysisStructure
    End Sub
  End Class
End Namespace
