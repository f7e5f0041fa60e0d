' Defines serializable SOAP message and data types: a wrapped request for finding analysis
' results, the analysis-result filter it carries, two responses that carry a receiptStruktur (one
' also carries a reject id), and a sample reject record. Each data class keeps its values in
' private fields behind properties. Each property setter stores the value and then raises
' PropertyChanged with the property's name, so bound views see every assignment. XmlSerializer
' uses each XmlElement Order to fix the element sequence. For a value-type member paired with a
' ...Specified flag, it writes the element only when the flag is True. The request class instead
' exposes public fields, ordered by MessageBodyMember, and is filled through its full constructor
' or field by field.
Namespace BBoringProd20
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.3130.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="urn:oio:miljoeportal:stanlab:1.0.0")>  _
    Public Class FindAnalysisResultStructureType
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' Each array property stores and returns the same array reference with no copy; the
        ''' serializer writes one AnalysisResultIdentifier element per entry, and none when the
        ''' array is Nothing or empty.
        ''' </summary>
        Private analysisResultIdentifierField() As String
        
        ''' <summary>
        ''' Held as strings although the element's schema type is integer, so entries should contain
        ''' integer text; the element also lives in the stancode namespace rather than the class
        ''' namespace.
        ''' </summary>
        Private sc1008ParameterCodeField() As String
        
        ''' <summary>
        ''' Nothing in the class ties the lengths of these arrays to one another, so a caller that
        ''' wants entries at the same index to describe one result must keep the arrays in step
        ''' itself.
        ''' </summary>
        Private accreditedIndicatorField() As Boolean
        
        ''' <summary>
        ''' Decimal keeps exact base-ten values, so measures pass through without binary rounding.
        ''' </summary>
        Private detectionLimitMeasureField() As Decimal
        
        Private quantificationLimitMeasureField() As Decimal
        
        Private absoluteExpandedMeasurementUncertaintyMeasureField() As Decimal
        
        Private relativeExpandedMeasurementUncertaintyMeasureField() As Decimal
        
        Private resultMeasureField() As Decimal
        
        Private sc1009MeasurementUnitCodeField() As String
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute("AnalysisResultIdentifier", Order:=0)>  _
        Public Property AnalysisResultIdentifier() As String()
            Get
                ' Returns the live array, so changing an element through it alters this object
                ' without raising PropertyChanged; only assigning a whole array through the setter
                ' notifies listeners.
                Return Me.analysisResultIdentifierField
            End Get
            Set
                ' The field is assigned before the event is raised so that handlers reading the
                ' property see the new array; there is no equality check, so reassigning the same
                ' array raises the event again.
                Me.analysisResultIdentifierField = value
                ' The literal must match the property name exactly because listeners match on it;
                ' renaming the property without changing this string stops bindings from updating.
                Me.RaisePropertyChanged("AnalysisResultIdentifier")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute("Sc1008ParameterCode", [Namespace]:="urn:oio:au:dmu:stancode:1.0.0", DataType:="integer", Order:=1)>  _
        Public Property Sc1008ParameterCode() As String()
            Get
                ' Order:=1 places this element after AnalysisResultIdentifier and before
                ' AccreditedIndicator; changing any Order value changes the element sequence the
                ' receiving side sees.
                Return Me.sc1008ParameterCodeField
            End Get
            Set
                Me.sc1008ParameterCodeField = value
                Me.RaisePropertyChanged("Sc1008ParameterCode")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute("AccreditedIndicator", Order:=2)>  _
        Public Property AccreditedIndicator() As Boolean()
            Get
                ' Each Boolean entry is written as its own AccreditedIndicator element with true
                ' or false text.
                Return Me.accreditedIndicatorField
            End Get
            Set
                Me.accreditedIndicatorField = value
                Me.RaisePropertyChanged("AccreditedIndicator")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute("DetectionLimitMeasure", Order:=3)>  _
        Public Property DetectionLimitMeasure() As Decimal()
            Get
                Return Me.detectionLimitMeasureField
            End Get
            Set
                Me.detectionLimitMeasureField = value
                Me.RaisePropertyChanged("DetectionLimitMeasure")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute("QuantificationLimitMeasure", Order:=4)>  _
        Public Property QuantificationLimitMeasure() As Decimal()
            Get
                Return Me.quantificationLimitMeasureField
            End Get
            Set
                Me.quantificationLimitMeasureField = value
                Me.RaisePropertyChanged("QuantificationLimitMeasure")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute("AbsoluteExpandedMeasurementUncertaintyMeasure", Order:=5)>  _
        Public Property AbsoluteExpandedMeasurementUncertaintyMeasure() As Decimal()
            Get
                Return Me.absoluteExpandedMeasurementUncertaintyMeasureField
            End Get
            Set
                Me.absoluteExpandedMeasurementUncertaintyMeasureField = value
                Me.RaisePropertyChanged("AbsoluteExpandedMeasurementUncertaintyMeasure")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute("RelativeExpandedMeasurementUncertaintyMeasure", Order:=6)>  _
        Public Property RelativeExpandedMeasurementUncertaintyMeasure() As Decimal()
            Get
                Return Me.relativeExpandedMeasurementUncertaintyMeasureField
            End Get
            Set
                Me.relativeExpandedMeasurementUncertaintyMeasureField = value
                Me.RaisePropertyChanged("RelativeExpandedMeasurementUncertaintyMeasure")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute("ResultMeasure", Order:=7)>  _
        Public Property ResultMeasure() As Decimal()
            Get
                Return Me.resultMeasureField
            End Get
            Set
                Me.resultMeasureField = value
                Me.RaisePropertyChanged("ResultMeasure")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute("Sc1009MeasurementUnitCode", [Namespace]:="urn:oio:au:dmu:stancode:1.0.0", DataType:="integer", Order:=8)>  _
        Public Property Sc1009MeasurementUnitCode() As String()
            Get
                ' The schema type is integer, but the values are held as strings in the stancode
                ' namespace, the same arrangement as Sc1008ParameterCode.
                Return Me.sc1009MeasurementUnitCodeField
            End Get
            Set
                Me.sc1009MeasurementUnitCodeField = value
                Me.RaisePropertyChanged("Sc1009MeasurementUnitCode")
            End Set
        End Property
        
        ''' <summary>
        ''' Each class declares its own event rather than sharing a base class; VB's RaiseEvent does
        ''' nothing when no handler is attached, so setters work with no listeners.
        ''' </summary>
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        ''' <summary>
        ''' Protected so that a derived class can raise notifications for its own properties; each
        ''' call passes Me as the sender and builds new event arguments.
        ''' </summary>
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            ' Handlers run synchronously before the setter returns, so an exception from a handler
            ' escapes the setter even though the field is already assigned.
            RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End Sub
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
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
         System.Xml.Serialization.XmlElementAttribute("Sc1079AnalysisSiteCode", [Namespace]:="urn:oio:au:dmu:stancode:1.0.0", DataType:="integer")>  _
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
        
        ''' <summary>
        ''' Leaves every field at its default: Nothing for strings, arrays and structures, False for
        ''' the indicator, and Date.MinValue for both dates. This lets the message be created empty
        ''' and filled field by field.
        ''' </summary>
        Public Sub New()
            MyBase.New
        End Sub
        
        ''' <summary>
        ''' Takes the fields in their body-member Order, 0 to 14, and copies each one in. Arrays and
        ''' structure objects are stored by reference, so a caller's later edits to the same array
        ''' show in the message.
        ''' </summary>
        Public Sub New(ByVal SystemText As String, ByVal AnalysisTypeText As String, ByVal AnalysisIdentifier() As String, ByVal ReportReference() As String, ByVal PointSourceReference() As String, ByVal Sc1079AnalysisSiteCode() As String, ByVal StartDateTime() As Date, ByVal FromDate As Date, ByVal ToDate As Date, ByVal IncludeOnlyAnalysisIndicator As Boolean, ByVal FindOrderedByStructure As FindExecutorStructureType, ByVal FindExecutedByStructure As FindExecutorStructureType, ByVal FindAnalysisResponsibleStructure As FindExecutorStructureType, ByVal FindSampleStructure() As String, ByVal FindAnalysisResultStructure As FindAnalysisResultStructureType)
            MyBase.New
            ' The parameters share the fields' names, so Me is what makes each line write the
            ' field; without it the parameter would be assigned to itself and the field would stay
            ' at its default.
            Me.SystemText = SystemText
            Me.AnalysisTypeText = AnalysisTypeText
            Me.AnalysisIdentifier = AnalysisIdentifier
            Me.ReportReference = ReportReference
            Me.PointSourceReference = PointSourceReference
            ' This body member and its element both use the stancode namespace, unlike the other
            ' members; the schema type is integer although the entries are strings.
            Me.Sc1079AnalysisSiteCode = Sc1079AnalysisSiteCode
            ' StartDateTime is an array of full date-time values, written as one StartDateTime
            ' element per entry, unlike the date-only FromDate and ToDate.
            Me.StartDateTime = StartDateTime
            ' FromDate and ToDate use the xsd date type, so only year, month and day are sent and
            ' any time of day is dropped. As non-nullable Date fields, they are always present; an
            ' unset one goes out as Date.MinValue, year 1.
            Me.FromDate = FromDate
            Me.ToDate = ToDate
            ' Has no Specified companion, so it is always sent, as False when never set.
            Me.IncludeOnlyAnalysisIndicator = IncludeOnlyAnalysisIndicator
            ' The three executor parameters have the same type, so passing them in the wrong order
            ' still compiles but fills the wrong role.
            Me.FindOrderedByStructure = FindOrderedByStructure
            Me.FindExecutedByStructure = FindExecutedByStructure
            Me.FindAnalysisResponsibleStructure = FindAnalysisResponsibleStructure
            ' Per its XmlArrayItem attribute, this array is written as a single
            ' FindSampleStructure element holding one SampleReference element per entry.
            Me.FindSampleStructure = FindSampleStructure
            ' The result filter is one FindAnalysisResultStructureType object whose own arrays are
            ' serialized in their Order 0 to 8 inside this member.
            Me.FindAnalysisResultStructure = FindAnalysisResultStructure
        End Sub
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.3130.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://svc.miljoeportalBBoringv200.jupiter.renrano.dk/")>  _
    Public Class sampleAnalysisReportDeleteResponse
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' This is the only member. Form Unqualified writes its element without a namespace, even
        ''' though the type itself belongs to the namespace given in XmlType.
        ''' </summary>
        Private receiptStrukturField As receiptStruktur
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=0)>  _
        Public Property receiptStruktur() As receiptStruktur
            Get
                Return Me.receiptStrukturField
            End Get
            Set
                ' Assigning Nothing still raises the notification; what the serializer then writes
                ' for the receipt depends on the element settings and not on this setter.
                Me.receiptStrukturField = value
                Me.RaisePropertyChanged("receiptStruktur")
            End Set
        End Property
        
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End Sub
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.3130.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://svc.miljoeportalBBoringv200.jupiter.renrano.dk/")>  _
    Public Class sampleRejectRequestStruktur
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' Being a value type, insertDate always holds something (Date.MinValue if unset), so it
        ''' cannot show absence by itself and needs the flag below.
        ''' </summary>
        Private insertDateField As Date
        
        ''' <summary>
        ''' XmlSerializer pairs a property named XSpecified with X: it writes X only when the flag
        ''' is True, and sets it True when reading finds X.
        ''' </summary>
        Private insertDateFieldSpecified As Boolean
        
        ''' <summary>
        ''' Strings need no flag; a Nothing value simply leaves the element out.
        ''' </summary>
        Private insertUserField As String
        
        ''' <summary>
        ''' For example, laboratory = 5 with laboratorySpecified left False produces no laboratory
        ''' element, so the receiver sees it as absent rather than as 5.
        ''' </summary>
        Private laboratoryField As Integer
        
        Private laboratoryFieldSpecified As Boolean
        
        Private projectField As String
        
        Private referenceNoField As String
        
        Private rejectCauseField As String
        
        ''' <summary>
        ''' rejectId is optional through its flag, so an unset id is not sent as 0 unless
        ''' rejectIdSpecified is True.
        ''' </summary>
        Private rejectIdField As Integer
        
        Private rejectIdFieldSpecified As Boolean
        
        ''' <summary>
        ''' sampleId has no Specified companion, so it is always written, as 0 if never set.
        ''' </summary>
        Private sampleIdField As Integer
        
        ''' <summary>
        ''' sampleStatus, sampleStatusDate and updateDate follow the same value-plus-flag pairing as
        ''' insertDate and laboratory.
        ''' </summary>
        Private sampleStatusField As Integer
        
        Private sampleStatusFieldSpecified As Boolean
        
        Private sampleStatusDateField As Date
        
        Private sampleStatusDateFieldSpecified As Boolean
        
        Private sampleStatusUserField As String
        
        Private updateDateField As Date
        
        Private updateDateFieldSpecified As Boolean
        
        Private updateUserField As String
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=0)>  _
        Public Property insertDate() As Date
            Get
                ' Element Order runs from 0 for insertDate to 12 for updateUser; the Specified
                ' properties carry no Order because the serializer ignores them as elements.
                Return Me.insertDateField
            End Get
            Set
                ' The setter does not touch insertDateSpecified, so a caller must set both;
                ' otherwise the new date is kept in memory but left out of the XML.
                Me.insertDateField = value
                Me.RaisePropertyChanged("insertDate")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property insertDateSpecified() As Boolean
            Get
                ' XmlIgnore keeps the flag from becoming an element itself; the serializer still
                ' finds it by the naming convention.
                Return Me.insertDateFieldSpecified
            End Get
            Set
                Me.insertDateFieldSpecified = value
                ' The flag raises its own notification, so a bound view tracks a member's presence
                ' and its value as two separate properties.
                Me.RaisePropertyChanged("insertDateSpecified")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=1)>  _
        Public Property insertUser() As String
            Get
                Return Me.insertUserField
            End Get
            Set
                Me.insertUserField = value
                Me.RaisePropertyChanged("insertUser")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=2)>  _
        Public Property laboratory() As Integer
            Get
                Return Me.laboratoryField
            End Get
            Set
                ' The assignment happens whatever the flag says, so reading laboratory after
                ' deserialization gives 0 when laboratorySpecified is False.
                Me.laboratoryField = value
                Me.RaisePropertyChanged("laboratory")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property laboratorySpecified() As Boolean
            Get
                Return Me.laboratoryFieldSpecified
            End Get
            Set
                Me.laboratoryFieldSpecified = value
                Me.RaisePropertyChanged("laboratorySpecified")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=3)>  _
        Public Property project() As String
            Get
                Return Me.projectField
            End Get
            Set
                Me.projectField = value
                Me.RaisePropertyChanged("project")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=4)>  _
        Public Property referenceNo() As String
            Get
                Return Me.referenceNoField
            End Get
            Set
                Me.referenceNoField = value
                Me.RaisePropertyChanged("referenceNo")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=5)>  _
        Public Property rejectCause() As String
            Get
                Return Me.rejectCauseField
            End Get
            Set
                Me.rejectCauseField = value
                Me.RaisePropertyChanged("rejectCause")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=6)>  _
        Public Property rejectId() As Integer
            Get
                Return Me.rejectIdField
            End Get
            Set
                Me.rejectIdField = value
                Me.RaisePropertyChanged("rejectId")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property rejectIdSpecified() As Boolean
            Get
                Return Me.rejectIdFieldSpecified
            End Get
            Set
                Me.rejectIdFieldSpecified = value
                Me.RaisePropertyChanged("rejectIdSpecified")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=7)>  _
        Public Property sampleId() As Integer
            Get
                Return Me.sampleIdField
            End Get
            Set
                ' A required element, so its value is sent whether or not the caller ever set it.
                Me.sampleIdField = value
                Me.RaisePropertyChanged("sampleId")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=8)>  _
        Public Property sampleStatus() As Integer
            Get
                Return Me.sampleStatusField
            End Get
            Set
                ' As with the other flagged members, changing sampleStatus here leaves
                ' sampleStatusSpecified unchanged.
                Me.sampleStatusField = value
                Me.RaisePropertyChanged("sampleStatus")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property sampleStatusSpecified() As Boolean
            Get
                Return Me.sampleStatusFieldSpecified
            End Get
            Set
                Me.sampleStatusFieldSpecified = value
                Me.RaisePropertyChanged("sampleStatusSpecified")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=9)>  _
        Public Property sampleStatusDate() As Date
            Get
                Return Me.sampleStatusDateField
            End Get
            Set
                Me.sampleStatusDateField = value
                Me.RaisePropertyChanged("sampleStatusDate")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property sampleStatusDateSpecified() As Boolean
            Get
                Return Me.sampleStatusDateFieldSpecified
            End Get
            Set
                Me.sampleStatusDateFieldSpecified = value
                Me.RaisePropertyChanged("sampleStatusDateSpecified")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=10)>  _
        Public Property sampleStatusUser() As String
            Get
                Return Me.sampleStatusUserField
            End Get
            Set
                Me.sampleStatusUserField = value
                Me.RaisePropertyChanged("sampleStatusUser")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=11)>  _
        Public Property updateDate() As Date
            Get
                Return Me.updateDateField
            End Get
            Set
                ' Order 11 places updateDate after sampleStatusUser; it is written only when
                ' updateDateSpecified is True.
                Me.updateDateField = value
                Me.RaisePropertyChanged("updateDate")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property updateDateSpecified() As Boolean
            Get
                Return Me.updateDateFieldSpecified
            End Get
            Set
                Me.updateDateFieldSpecified = value
                Me.RaisePropertyChanged("updateDateSpecified")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=12)>  _
        Public Property updateUser() As String
            Get
                Return Me.updateUserField
            End Get
            Set
                Me.updateUserField = value
                Me.RaisePropertyChanged("updateUser")
            End Set
        End Property
        
        ''' <summary>
        ''' Declared separately in each class, so a handler attached to one object hears only that
        ''' object's changes.
        ''' </summary>
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End Sub
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.3130.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://svc.miljoeportalBBoringv200.jupiter.renrano.dk/")>  _
    Public Class sampleRejectRequestCreateResponse
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' The receipt comes first at Order 0, followed by the optional reject id.
        ''' </summary>
        Private receiptStrukturField As receiptStruktur
        
        ''' <summary>
        ''' The id is an Integer with a Specified companion, so a response without the element reads
        ''' as 0.
        ''' </summary>
        Private rejectIdField As Integer
        
        ''' <summary>
        ''' After deserialization, check this flag before trusting rejectId, because 0 with the flag
        ''' False means the element was missing.
        ''' </summary>
        Private rejectIdFieldSpecified As Boolean
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=0)>  _
        Public Property receiptStruktur() As receiptStruktur
            Get
                Return Me.receiptStrukturField
            End Get
            Set
                Me.receiptStrukturField = value
                Me.RaisePropertyChanged("receiptStruktur")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=1)>  _
        Public Property rejectId() As Integer
            Get
                ' Returns the stored number whether or not the element was present;
                ' rejectIdSpecified tells the two cases apart.
                Return Me.rejectIdField
            End Get
            Set
                Me.rejectIdField = value
                Me.RaisePropertyChanged("rejectId")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property rejectIdSpecified() As Boolean
            Get
                ' The serializer sets this to True when it reads a rejectId element; otherwise it
                ' stays False.
                Return Me.rejectIdFieldSpecified
            End Get
            Set
                Me.rejectIdFieldSpecified = value
                Me.RaisePropertyChanged("rejectIdSpecified")
            End Set
        End Property
        
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            ' Raised after each setter's assignment, with the same name-matching rule as the other
            ' classes.
            RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End Sub
    End Class
    
End Namespace
