' Plain data classes that XmlSerializer maps to and from the XML of a web service: analysis
' records with their sample, the parties involved and a list of results, plus a response and a
' request wrapper for creating a sample site. Every class follows one pattern: a private backing
' field per value, a public property whose setter stores the value and then raises PropertyChanged
' with the property's name, and XML attributes that fix element names, namespaces and order.
' AnalysisStructureType composes the other stanlab types by reference, and
' sampleSiteCreateResponse pairs a receipt with a sampleSiteReadStruktur. Optional value-type
' elements have a companion Specified flag, and the caller must set that flag together with the
' value or the element is not written.
Option Strict On
Option Explicit On


Namespace BBoringProd20
    
    ''' <summary>
    ''' XmlTypeAttribute puts this type in the stanlab namespace, so its child elements are
    ''' qualified with that namespace unless a property names another one, as
    ''' Sc1080StorageTemperatureCode does. DebuggerStepThrough makes the debugger step over these
    ''' accessors instead of into them.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.3130.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="urn:oio:miljoeportal:stanlab:1.0.0")>  _
    Public Class SampleStructureType
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        Private sampleReferenceField As String
        
        ''' <summary>
        ''' Holds Date.MinValue until assigned; whether it reaches the XML depends on the Specified
        ''' flag below, not on this value.
        ''' </summary>
        Private sampleReceivedDateTimeField As Date
        
        ''' <summary>
        ''' Starts False, so a freshly built instance writes no SampleReceivedDateTime element even
        ''' if the date field has been filled in.
        ''' </summary>
        Private sampleReceivedDateTimeFieldSpecified As Boolean
        
        Private sc1080StorageTemperatureCodeField As String
        
        Private updatedByUserNameField As String
        
        Private updatedDateTimeField As Date
        
        Private updatedDateTimeFieldSpecified As Boolean
        
        ''' <summary>
        ''' Order values 0 to 4 fix the element sequence. XmlSerializer rejects a class where only
        ''' some element members carry Order, so any added property needs one too, and its number
        ''' decides where its element appears.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Order:=0)>  _
        Public Property SampleReference() As String
            Get
                ' Returns Nothing until assigned or read from XML; a Nothing string produces no
                ' element on output.
                Return Me.sampleReferenceField
            End Get
            Set
                Me.sampleReferenceField = value
                ' The event is raised after the store, so a handler that reads SampleReference
                ' sees the new value. There is no equality check, so assigning the same value
                ' again still notifies.
                Me.RaisePropertyChanged("SampleReference")
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Order:=1)>  _
        Public Property SampleReceivedDateTime() As Date
            Get
                Return Me.sampleReceivedDateTimeField
            End Get
            Set
                ' Assigning a date here leaves SampleReceivedDateTimeSpecified untouched. If the
                ' flag stays False, XmlSerializer omits the element, so a date assigned without
                ' also setting the flag is silently dropped from the output.
                Me.sampleReceivedDateTimeField = value
                Me.RaisePropertyChanged("SampleReceivedDateTime")
            End Set
        End Property
        
        ''' <summary>
        ''' XmlIgnore keeps the flag itself out of the XML. XmlSerializer finds it by the
        ''' NameSpecified pattern, uses it to decide whether to write SampleReceivedDateTime, and
        ''' sets it to True when reading a document that contains that element.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property SampleReceivedDateTimeSpecified() As Boolean
            Get
                Return Me.sampleReceivedDateTimeFieldSpecified
            End Get
            Set
                Me.sampleReceivedDateTimeFieldSpecified = value
                Me.RaisePropertyChanged("SampleReceivedDateTimeSpecified")
            End Set
        End Property
        
        ''' <summary>
        ''' This element is written in a namespace different from the type's own and carries schema
        ''' type integer, but the value is held as a String, so this class does no numeric
        ''' conversion or range check on it.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute([Namespace]:="urn:oio:au:dmu:stancode:1.0.0", DataType:="integer", Order:=2)>  _
        Public Property Sc1080StorageTemperatureCode() As String
            Get
                Return Me.sc1080StorageTemperatureCodeField
            End Get
            Set
                ' Stored as given, with no trimming or validation; any string, including an empty
                ' one, goes out as element text.
                Me.sc1080StorageTemperatureCodeField = value
                Me.RaisePropertyChanged("Sc1080StorageTemperatureCode")
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Order:=3)>  _
        Public Property UpdatedByUserName() As String
            Get
                Return Me.updatedByUserNameField
            End Get
            Set
                Me.updatedByUserNameField = value
                Me.RaisePropertyChanged("UpdatedByUserName")
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Order:=4)>  _
        Public Property UpdatedDateTime() As Date
            Get
                Return Me.updatedDateTimeField
            End Get
            Set
                Me.updatedDateTimeField = value
                Me.RaisePropertyChanged("UpdatedDateTime")
            End Set
        End Property
        
        ''' <summary>
        ''' Same pairing as SampleReceivedDateTimeSpecified: UpdatedDateTime is written only while
        ''' this is True.
        ''' </summary>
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
        
        ''' <summary>
        ''' One event per instance carries notifications for every property; handlers tell them
        ''' apart by PropertyName, which must match the property name strings used in the setters.
        ''' </summary>
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        ''' <summary>
        ''' Builds a fresh PropertyChangedEventArgs on each call. RaiseEvent does nothing when no
        ''' handler is attached, so the setters work without listeners. Protected lets a derived
        ''' class raise notifications on this same event.
        ''' </summary>
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End Sub
    End Class
    
    ''' <summary>
    ''' Groups a name, an institution code and two identifiers with update information.
    ''' AnalysisStructureType holds three separate references of this type, in OrderedByStructure,
    ''' ExecutedByStructure and AnalysisResponsibleStructure, and each is written under its own
    ''' element name.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.3130.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="urn:oio:miljoeportal:stanlab:1.0.0")>  _
    Public Class ExecutorStructureType
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' String fields default to Nothing, and each one left as Nothing is absent from the
        ''' serialized element.
        ''' </summary>
        Private personalNameField As String
        
        Private sc1025InstitutionCodeField As String
        
        Private cVRnumberIdentifierField As String
        
        Private productionUnitIdentifierField As String
        
        Private updatedByUserNameField As String
        
        Private updatedDateTimeField As Date
        
        Private updatedDateTimeFieldSpecified As Boolean
        
        <System.Xml.Serialization.XmlElementAttribute(Order:=0)>  _
        Public Property PersonalName() As String
            Get
                Return Me.personalNameField
            End Get
            Set
                Me.personalNameField = value
                Me.RaisePropertyChanged("PersonalName")
            End Set
        End Property
        
        ''' <summary>
        ''' Order 1 places this after PersonalName. Like the other code-valued properties in this
        ''' namespace, it is typed integer in the schema but kept here as a String.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute([Namespace]:="urn:oio:au:dmu:stancode:1.0.0", DataType:="integer", Order:=1)>  _
        Public Property Sc1025InstitutionCode() As String
            Get
                Return Me.sc1025InstitutionCodeField
            End Get
            Set
                Me.sc1025InstitutionCodeField = value
                Me.RaisePropertyChanged("Sc1025InstitutionCode")
            End Set
        End Property
        
        ''' <summary>
        ''' This and ProductionUnitIdentifier are written in a third namespace, distinct from both
        ''' the type's own and the code namespace, while keeping positions 2 and 3 in the element
        ''' sequence.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute([Namespace]:="http://rep.oio.dk/cvr.dk/xml/schemas/2005/03/22/", Order:=2)>  _
        Public Property CVRnumberIdentifier() As String
            Get
                Return Me.cVRnumberIdentifierField
            End Get
            Set
                Me.cVRnumberIdentifierField = value
                Me.RaisePropertyChanged("CVRnumberIdentifier")
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute([Namespace]:="http://rep.oio.dk/cvr.dk/xml/schemas/2005/03/22/", Order:=3)>  _
        Public Property ProductionUnitIdentifier() As String
            Get
                Return Me.productionUnitIdentifierField
            End Get
            Set
                Me.productionUnitIdentifierField = value
                Me.RaisePropertyChanged("ProductionUnitIdentifier")
            End Set
        End Property
        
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
        
        ''' <summary>
        ''' Unlike the string members, this Date always has a value, Date.MinValue by default, so
        ''' only UpdatedDateTimeSpecified decides whether it is written.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Order:=5)>  _
        Public Property UpdatedDateTime() As Date
            Get
                Return Me.updatedDateTimeField
            End Get
            Set
                Me.updatedDateTimeField = value
                Me.RaisePropertyChanged("UpdatedDateTime")
            End Set
        End Property
        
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
        ''' Each class has its own event, so a listener on an AnalysisStructureType is not told when
        ''' a property changes inside one of its executor objects.
        ''' </summary>
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End Sub
    End Class
    
    ''' <summary>
    ''' Analysis record: identifiers, times and a comment, three executor references, one sample
    ''' reference and an array of results, written as elements in Order 0 to 13.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.3130.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="urn:oio:miljoeportal:stanlab:1.0.0")>  _
    Public Class AnalysisStructureType
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        Private analysisIdentifierField As String
        
        Private replacesAnalysisReferenceField As String
        
        Private reportReferenceField As String
        
        Private sc1079AnalysisSiteCodeField As String
        
        ''' <summary>
        ''' StartDateTime has no Specified flag, so it is always serialized. If never assigned, it
        ''' goes out as Date.MinValue, 0001-01-01T00:00:00.
        ''' </summary>
        Private startDateTimeField As Date
        
        Private endDateTimeField As Date
        
        ''' <summary>
        ''' Controls only EndDateTime; StartDateTime next to it has no such flag.
        ''' </summary>
        Private endDateTimeFieldSpecified As Boolean
        
        Private commentTextField As String
        
        ''' <summary>
        ''' The three executor fields are independent references. XmlSerializer does not track
        ''' shared objects, so one instance assigned to two of them is written twice, once under
        ''' each element name.
        ''' </summary>
        Private orderedByStructureField As ExecutorStructureType
        
        Private executedByStructureField As ExecutorStructureType
        
        Private analysisResponsibleStructureField As ExecutorStructureType
        
        Private sampleStructureField As SampleStructureType
        
        ''' <summary>
        ''' An array rather than a list: adding a result means assigning a whole new array, and
        ''' replacing an item in place raises no PropertyChanged.
        ''' </summary>
        Private analysisResultStructureField() As AnalysisResultStructureType
        
        Private updatedByUserNameField As String
        
        Private updatedDateTimeField As Date
        
        Private updatedDateTimeFieldSpecified As Boolean
        
        <System.Xml.Serialization.XmlElementAttribute(Order:=0)>  _
        Public Property AnalysisIdentifier() As String
            Get
                Return Me.analysisIdentifierField
            End Get
            Set
                Me.analysisIdentifierField = value
                Me.RaisePropertyChanged("AnalysisIdentifier")
            End Set
        End Property
        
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
        
        <System.Xml.Serialization.XmlElementAttribute([Namespace]:="urn:oio:au:dmu:stancode:1.0.0", DataType:="integer", Order:=3)>  _
        Public Property Sc1079AnalysisSiteCode() As String
            Get
                Return Me.sc1079AnalysisSiteCodeField
            End Get
            Set
                Me.sc1079AnalysisSiteCodeField = value
                Me.RaisePropertyChanged("Sc1079AnalysisSiteCode")
            End Set
        End Property
        
        ''' <summary>
        ''' Mandatory in this class's shape: with no Specified companion, the serializer cannot
        ''' leave this element out.
        ''' </summary>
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
        
        ''' <summary>
        ''' Optional counterpart to StartDateTime; set EndDateTimeSpecified to True as well, or this
        ''' value is not written.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Order:=5)>  _
        Public Property EndDateTime() As Date
            Get
                Return Me.endDateTimeField
            End Get
            Set
                Me.endDateTimeField = value
                Me.RaisePropertyChanged("EndDateTime")
            End Set
        End Property
        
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
        
        ''' <summary>
        ''' Orders 7 to 9 hold three roles of the same type; swapping these numbers changes which
        ''' role's element is written first.
        ''' </summary>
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
        
        ''' <summary>
        ''' Assigning a new sample raises SampleStructure here, but later edits on that sample raise
        ''' only the sample's own event.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Order:=10)>  _
        Public Property SampleStructure() As SampleStructureType
            Get
                Return Me.sampleStructureField
            End Get
            Set
                Me.sampleStructureField = value
                Me.RaisePropertyChanged("SampleStructure")
            End Set
        End Property
        
        ''' <summary>
        ''' Naming the element on XmlElementAttribute, with no array wrapper, makes each item a
        ''' repeated sibling element called AnalysisResultStructure directly inside the analysis
        ''' element. An empty or Nothing array writes no such elements.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute("AnalysisResultStructure", Order:=11)>  _
        Public Property AnalysisResultStructure() As AnalysisResultStructureType()
            Get
                Return Me.analysisResultStructureField
            End Get
            Set
                ' The array reference is stored as passed in, so the caller and this object share
                ' the same array afterwards.
                Me.analysisResultStructureField = value
                Me.RaisePropertyChanged("AnalysisResultStructure")
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Order:=12)>  _
        Public Property UpdatedByUserName() As String
            Get
                Return Me.updatedByUserNameField
            End Get
            Set
                Me.updatedByUserNameField = value
                Me.RaisePropertyChanged("UpdatedByUserName")
            End Set
        End Property
        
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
        
        ''' <summary>
        ''' Governs only UpdatedDateTime at Order 13; the other Specified flags in this class belong
        ''' to their own dates.
        ''' </summary>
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
        
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End Sub
    End Class
    
    ''' <summary>
    ''' Response wrapper in the service namespace. Its two child elements are marked Unqualified, so
    ''' they are written without a namespace even though the wrapper type has one.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.3130.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://svc.miljoeportalBBoringv200.jupiter.geus.dk/")>  _
    Public Class sampleSiteCreateResponse
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        Private receiptStrukturField As receiptStruktur
        
        Private sampleSiteReadStrukturField As sampleSiteReadStruktur
        
        ''' <summary>
        ''' Form Unqualified is set per element, so a property added to this class writes a
        ''' namespace-qualified element unless it is marked the same way.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=0)>  _
        Public Property receiptStruktur() As receiptStruktur
            Get
                ' Nothing when the response carried no receipt element; callers should check
                ' before reading its members.
                Return Me.receiptStrukturField
            End Get
            Set
                Me.receiptStrukturField = value
                Me.RaisePropertyChanged("receiptStruktur")
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=1)>  _
        Public Property sampleSiteReadStruktur() As sampleSiteReadStruktur
            Get
                ' Nothing when the response carried no such element, so its sampleSiteId cannot be
                ' read without a check.
                Return Me.sampleSiteReadStrukturField
            End Get
            Set
                Me.sampleSiteReadStrukturField = value
                Me.RaisePropertyChanged("sampleSiteReadStruktur")
            End Set
        End Property
        
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End Sub
    End Class
    
    ''' <summary>
    ''' Result report of a service call: an actor, a numeric code with its Specified flag, and
    ''' detail and reason text, all written as unqualified elements.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.3130.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://svc.miljoeportalBBoringv200.jupiter.geus.dk/")>  _
    Public Class receiptStruktur
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        Private resultActorField As String
        
        ''' <summary>
        ''' Integer defaults to 0, so this field alone cannot show whether a code was received.
        ''' </summary>
        Private resultCodeField As Integer
        
        Private resultCodeFieldSpecified As Boolean
        
        Private resultDetailField As String
        
        Private resultReasonField As String
        
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=0)>  _
        Public Property resultActor() As String
            Get
                Return Me.resultActorField
            End Get
            Set
                Me.resultActorField = value
                Me.RaisePropertyChanged("resultActor")
            End Set
        End Property
        
        ''' <summary>
        ''' When reading, a real code of 0 and a missing element both leave resultCode at 0; only
        ''' resultCodeSpecified, which the serializer sets when the element is present, tells them
        ''' apart.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=1)>  _
        Public Property resultCode() As Integer
            Get
                Return Me.resultCodeField
            End Get
            Set
                Me.resultCodeField = value
                Me.RaisePropertyChanged("resultCode")
            End Set
        End Property
        
        ''' <summary>
        ''' When building a receipt to send, set this to True after assigning resultCode, or the
        ''' code is left out of the XML.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property resultCodeSpecified() As Boolean
            Get
                Return Me.resultCodeFieldSpecified
            End Get
            Set
                Me.resultCodeFieldSpecified = value
                Me.RaisePropertyChanged("resultCodeSpecified")
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=2)>  _
        Public Property resultDetail() As String
            Get
                Return Me.resultDetailField
            End Get
            Set
                Me.resultDetailField = value
                Me.RaisePropertyChanged("resultDetail")
            End Set
        End Property
        
        ''' <summary>
        ''' Order 3 is the last element here; a new member needs Order 4 or higher to come after it.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=3)>  _
        Public Property resultReason() As String
            Get
                Return Me.resultReasonField
            End Get
            Set
                Me.resultReasonField = value
                Me.RaisePropertyChanged("resultReason")
            End Set
        End Property
        
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End Sub
    End Class
    
    ''' <summary>
    ''' Holds only an integer id; sampleSiteCreateResponse carries one of these next to its receipt.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.3130.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://svc.miljoeportalBBoringv200.jupiter.geus.dk/")>  _
    Public Class sampleSiteReadStruktur
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        Private sampleSiteIdField As Integer
        
        ''' <summary>
        ''' There is no Specified flag, so sampleSiteId is always written, as 0 when never set. On
        ''' reading, an absent element also leaves 0, which cannot be told apart from a real 0.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=0)>  _
        Public Property sampleSiteId() As Integer
            Get
                Return Me.sampleSiteIdField
            End Get
            Set
                Me.sampleSiteIdField = value
                Me.RaisePropertyChanged("sampleSiteId")
            End Set
        End Property
        
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End Sub
    End Class
    
    ''' <summary>
    ''' Wraps one sampleSiteContentStruktur as its only child element, unqualified like the children
    ''' of sampleSiteCreateResponse.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.3130.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://svc.miljoeportalBBoringv200.jupiter.geus.dk/")>  _
    Public Class sampleSiteCreateStruktur
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        Private sampleSiteContentStrukturField As sampleSiteContentStruktur
        
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=0)>  _
        Public Property sampleSiteContentStruktur() As sampleSiteContentStruktur
            Get
                ' Returns Nothing until assigned; with Nothing, the wrapper is written as an empty
                ' element with no child.
                Return Me.sampleSiteContentStrukturField
            End Get
            Set
                Me.sampleSiteContentStrukturField = value
                Me.RaisePropertyChanged("sampleSiteContentStruktur")
            End Set
        End Property
        
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        ''' <summary>
        ''' Same helper as in the other classes: it notifies only this wrapper's listeners, not
        ''' those of the contained sampleSiteContentStruktur.
        ''' </summary>
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End Sub
    End Class
    
End Namespace
