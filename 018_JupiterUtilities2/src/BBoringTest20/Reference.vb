' Defines the shapes XmlSerializer maps to XML: a fault message class, and an analysis record that
' nests executor, sample and result structures. Each class keeps private fields behind properties,
' and attributes fix each element's name, position and namespace. Every setter stores the value
' and then raises PropertyChanged with the property's name. The event fires on each assignment,
' even when the new value equals the old one. Optional value-type elements come in pairs with a
' matching Specified flag, and that flag alone decides whether the element is written, so callers
' set both. Option Strict Off permits implicit narrowing conversions and late binding in this
' file.
Option Strict Off
Option Explicit On

Imports System
Imports System.ComponentModel
Imports System.Diagnostics
Imports System.Xml.Serialization

Namespace BBoringTest20
    
    ''' <summary>
    ''' Carries a single message element. It inherits Object rather than System.Exception, so it
    ''' cannot be thrown. Inside this namespace the unqualified name Exception refers to this class,
    ''' so code here must write System.Exception for the framework type.
    ''' DebuggerStepThroughAttribute, here and on the other classes, makes the debugger step over
    ''' these members.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.3130.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://svc.miljoeportalBBoringv200.jupiter.geus.dk/")>  _
    Public Class Exception
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' Holds the text of the message element; it stays Nothing until a setter or the
        ''' deserializer assigns it, and a Nothing value produces no element.
        ''' </summary>
        Private messageField As String
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=0)>  _
        Public Property message() As String
            Get
                ' Returns the stored reference as is; nothing is computed or defaulted on read.
                Return Me.messageField
            End Get
            Set
                ' The Unqualified form on this property writes the element with no namespace. A
                ' document that puts message in a namespace will not bind to it, and the property
                ' stays Nothing.
                Me.messageField = value
                ' The name passed must match the property name exactly, because listeners that key
                ' on the string will not connect a mismatched name to this property.
                Me.RaisePropertyChanged("message")
            End Set
        End Property
        
        ''' <summary>
        ''' Listeners attached here are told after each property assignment; with no listeners
        ''' attached, raising it does nothing.
        ''' </summary>
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        ''' <summary>
        ''' Shared by every setter of this class; being Protected, a derived class can raise the
        ''' event for its own added properties.
        ''' </summary>
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            ' Sender is this instance and the argument carries only the property name, not the old
            ' or new value, so a listener has to read the property again to learn the value.
            RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End Sub
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.3130.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="urn:oio:miljoeportal:stanlab:1.0.0")>  _
    Public Class AnalysisResultStructureType
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' Holds the text of the result's own identifier element, written first because its Order
        ''' is 0. It is plain text with no format check, so any string round-trips unchanged.
        ''' </summary>
        Private analysisResultIdentifierField As String
        
        ''' <summary>
        ''' Holds the text of a reference element that sits right after the identifier; nothing here
        ''' checks that it points to an existing result.
        ''' </summary>
        Private replacesAnalysisResultReferenceField As String
        
        ''' <summary>
        ''' Text for an element declared with the XML Schema integer type and placed in a namespace
        ''' other than the class's type namespace. The property itself does not check the digits.
        ''' </summary>
        Private sc1008ParameterCodeField As String
        
        ''' <summary>
        ''' A Boolean with no Specified partner, so this element is always written; an instance
        ''' never assigned writes False.
        ''' </summary>
        Private accreditedIndicatorField As Boolean
        
        ''' <summary>
        ''' Like the result value, this Decimal has no Specified partner and is always written, as 0
        ''' when never assigned.
        ''' </summary>
        Private detectionLimitMeasureField As Decimal
        
        Private quantificationLimitMeasureField As Decimal
        
        ''' <summary>
        ''' Gates the quantification limit element. Example: setting QuantificationLimitMeasure to
        ''' 0.5 while this flag stays False writes no element at all. Reading XML that contains the
        ''' element sets both the value and this flag.
        ''' </summary>
        Private quantificationLimitMeasureFieldSpecified As Boolean
        
        Private absoluteExpandedMeasurementUncertaintyMeasureField As Decimal
        
        ''' <summary>
        ''' Gates the absolute uncertainty element in the same way, independent of the value it
        ''' guards, which may be zero.
        ''' </summary>
        Private absoluteExpandedMeasurementUncertaintyMeasureFieldSpecified As Boolean
        
        Private relativeExpandedMeasurementUncertaintyMeasureField As Decimal
        
        ''' <summary>
        ''' Gates the relative uncertainty element; each optional Decimal here has its own flag, and
        ''' none is derived from another.
        ''' </summary>
        Private relativeExpandedMeasurementUncertaintyMeasureFieldSpecified As Boolean
        
        Private resultMeasureField As Decimal
        
        ''' <summary>
        ''' Text for the unit code element, which shares the integer schema type and the separate
        ''' namespace with the other code properties of this class.
        ''' </summary>
        Private sc1009MeasurementUnitCodeField As String
        
        Private sc1077ResultAttributeCodeField As String
        
        Private sc1010MeasurementMethodCodeField As String
        
        Private sc1030SampleFractionCodeField As String
        
        Private commentTextField As String
        
        Private updatedByUserNameField As String
        
        ''' <summary>
        ''' A Date field, so it can never be Nothing; an instance never assigned holds
        ''' Date.MinValue, and the paired flag keeps that default out of the XML.
        ''' </summary>
        Private updatedDateTimeField As System.DateTime
        
        ''' <summary>
        ''' When this flag is False the timestamp element is left out, whatever UpdatedDateTime
        ''' holds.
        ''' </summary>
        Private updatedDateTimeFieldSpecified As Boolean
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Order:=0)>  _
        Public Property AnalysisResultIdentifier() As String
            Get
                Return Me.analysisResultIdentifierField
            End Get
            Set
                ' Stores the value first, so a listener reading the property during the event
                ' already sees the new text.
                Me.analysisResultIdentifierField = value
                ' Assigning the same identifier again still raises the event, because there is no
                ' comparison with the old value.
                Me.RaisePropertyChanged("AnalysisResultIdentifier")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Order:=1)>  _
        Public Property ReplacesAnalysisResultReference() As String
            Get
                Return Me.replacesAnalysisResultReferenceField
            End Get
            Set
                Me.replacesAnalysisResultReferenceField = value
                Me.RaisePropertyChanged("ReplacesAnalysisResultReference")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(DataType:="integer", [Namespace]:="urn:oio:au:dmu:stancode:1.0.0", Order:=2)>  _
        Public Property Sc1008ParameterCode() As String
            Get
                Return Me.sc1008ParameterCodeField
            End Get
            Set
                ' The value is kept as a string, so numeric checks or conversions belong to the
                ' caller; under Option Strict Off, assigning a number converts it to text
                ' implicitly.
                Me.sc1008ParameterCodeField = value
                Me.RaisePropertyChanged("Sc1008ParameterCode")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Order:=3)>  _
        Public Property AccreditedIndicator() As Boolean
            Get
                Return Me.accreditedIndicatorField
            End Get
            Set
                Me.accreditedIndicatorField = value
                Me.RaisePropertyChanged("AccreditedIndicator")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Order:=4)>  _
        Public Property DetectionLimitMeasure() As Decimal
            Get
                Return Me.detectionLimitMeasureField
            End Get
            Set
                ' Setting the detection limit changes no other property; the field has no flag, so
                ' the assigned number is always written.
                Me.detectionLimitMeasureField = value
                Me.RaisePropertyChanged("DetectionLimitMeasure")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Order:=5)>  _
        Public Property QuantificationLimitMeasure() As Decimal
            Get
                Return Me.quantificationLimitMeasureField
            End Get
            Set
                ' Assigning the value does not set QuantificationLimitMeasureSpecified; a caller
                ' who wants the element written also has to assign the flag, which raises a second
                ' event.
                Me.quantificationLimitMeasureField = value
                Me.RaisePropertyChanged("QuantificationLimitMeasure")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property QuantificationLimitMeasureSpecified() As Boolean
            Get
                ' XmlIgnore keeps this flag out of the XML itself; XmlSerializer still reads it by
                ' its name, property name plus Specified, to decide whether to write the element.
                Return Me.quantificationLimitMeasureFieldSpecified
            End Get
            Set
                Me.quantificationLimitMeasureFieldSpecified = value
                Me.RaisePropertyChanged("QuantificationLimitMeasureSpecified")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Order:=6)>  _
        Public Property AbsoluteExpandedMeasurementUncertaintyMeasure() As Decimal
            Get
                ' Returns the stored Decimal, 0 when never assigned; check the paired flag to tell
                ' a real zero from an absent element.
                Return Me.absoluteExpandedMeasurementUncertaintyMeasureField
            End Get
            Set
                Me.absoluteExpandedMeasurementUncertaintyMeasureField = value
                Me.RaisePropertyChanged("AbsoluteExpandedMeasurementUncertaintyMeasure")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property AbsoluteExpandedMeasurementUncertaintyMeasureSpecified() As Boolean
            Get
                Return Me.absoluteExpandedMeasurementUncertaintyMeasureFieldSpecified
            End Get
            Set
                ' The flag can be set without any value assigned, and then the Decimal default 0
                ' is written as the element's value.
                Me.absoluteExpandedMeasurementUncertaintyMeasureFieldSpecified = value
                Me.RaisePropertyChanged("AbsoluteExpandedMeasurementUncertaintyMeasureSpecified")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Order:=7)>  _
        Public Property RelativeExpandedMeasurementUncertaintyMeasure() As Decimal
            Get
                Return Me.relativeExpandedMeasurementUncertaintyMeasureField
            End Get
            Set
                ' Decimal keeps the value exactly as assigned, and XmlSerializer writes it
                ' culture-invariant, with a period as the decimal separator.
                Me.relativeExpandedMeasurementUncertaintyMeasureField = value
                Me.RaisePropertyChanged("RelativeExpandedMeasurementUncertaintyMeasure")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property RelativeExpandedMeasurementUncertaintyMeasureSpecified() As Boolean
            Get
                Return Me.relativeExpandedMeasurementUncertaintyMeasureFieldSpecified
            End Get
            Set
                ' Clearing this flag after a value was read drops the element on the next write
                ' but leaves the stored number in place.
                Me.relativeExpandedMeasurementUncertaintyMeasureFieldSpecified = value
                Me.RaisePropertyChanged("RelativeExpandedMeasurementUncertaintyMeasureSpecified")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Order:=8)>  _
        Public Property ResultMeasure() As Decimal
            Get
                ' The main measured value; it has no Specified partner, so a result always carries
                ' this element, and it is 0 if never assigned.
                Return Me.resultMeasureField
            End Get
            Set
                ' Order 8 puts this element after the three limit and uncertainty elements and
                ' before the code elements. Once any member has an Order, XmlSerializer requires
                ' all serialized members to have one.
                Me.resultMeasureField = value
                Me.RaisePropertyChanged("ResultMeasure")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(DataType:="integer", [Namespace]:="urn:oio:au:dmu:stancode:1.0.0", Order:=9)>  _
        Public Property Sc1009MeasurementUnitCode() As String
            Get
                Return Me.sc1009MeasurementUnitCodeField
            End Get
            Set
                ' Stored as text, so the property itself never parses or rejects the code.
                Me.sc1009MeasurementUnitCodeField = value
                Me.RaisePropertyChanged("Sc1009MeasurementUnitCode")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(DataType:="integer", [Namespace]:="urn:oio:au:dmu:stancode:1.0.0", Order:=10)>  _
        Public Property Sc1077ResultAttributeCode() As String
            Get
                Return Me.sc1077ResultAttributeCodeField
            End Get
            Set
                ' Text for the result attribute code element; like the other code elements it is
                ' written only when not Nothing.
                Me.sc1077ResultAttributeCodeField = value
                Me.RaisePropertyChanged("Sc1077ResultAttributeCode")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(DataType:="integer", [Namespace]:="urn:oio:au:dmu:stancode:1.0.0", Order:=11)>  _
        Public Property Sc1010MeasurementMethodCode() As String
            Get
                Return Me.sc1010MeasurementMethodCodeField
            End Get
            Set
                ' Text for the method code element; with no Specified flag, leaving it Nothing is
                ' the only way to omit it.
                Me.sc1010MeasurementMethodCodeField = value
                Me.RaisePropertyChanged("Sc1010MeasurementMethodCode")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(DataType:="integer", [Namespace]:="urn:oio:au:dmu:stancode:1.0.0", Order:=12)>  _
        Public Property Sc1030SampleFractionCode() As String
            Get
                Return Me.sc1030SampleFractionCodeField
            End Get
            Set
                ' Text for the sample fraction code element, kept as text and written at Order 12.
                Me.sc1030SampleFractionCodeField = value
                Me.RaisePropertyChanged("Sc1030SampleFractionCode")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Order:=13)>  _
        Public Property CommentText() As String
            Get
                Return Me.commentTextField
            End Get
            Set
                ' Free text; a Nothing value omits the element, while an empty string writes an
                ' empty element.
                Me.commentTextField = value
                Me.RaisePropertyChanged("CommentText")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Order:=14)>  _
        Public Property UpdatedByUserName() As String
            Get
                Return Me.updatedByUserNameField
            End Get
            Set
                ' Not filled in automatically on edits; whatever the caller assigns is written as
                ' is.
                Me.updatedByUserNameField = value
                Me.RaisePropertyChanged("UpdatedByUserName")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Order:=15)>  _
        Public Property UpdatedDateTime() As Date
            Get
                Return Me.updatedDateTimeField
            End Get
            Set
                ' XmlSerializer writes a Date as xs:dateTime, and the value's Kind (local, UTC or
                ' unspecified) decides whether an offset or Z suffix appears.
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
                ' Must be set True alongside UpdatedDateTime for the timestamp to reach the XML;
                ' setting only the date leaves it out.
                Me.updatedDateTimeFieldSpecified = value
                Me.RaisePropertyChanged("UpdatedDateTimeSpecified")
            End Set
        End Property
        
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            ' Each class declares its own copy of this helper and event, so listeners attach to
            ' each object separately; a change in a nested object does not raise the parent's
            ' event.
            RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End Sub
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.3130.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="urn:oio:miljoeportal:stanlab:1.0.0")>  _
    Public Class SampleStructureType
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' Text of the sample reference element, written first at Order 0.
        ''' </summary>
        Private sampleReferenceField As String
        
        ''' <summary>
        ''' Receipt time of the sample; being a Date it defaults to Date.MinValue, which the paired
        ''' flag below keeps out of the XML.
        ''' </summary>
        Private sampleReceivedDateTimeField As Date
        
        ''' <summary>
        ''' Decides whether the receipt time element is written, and is set True by the deserializer
        ''' when the element is present.
        ''' </summary>
        Private sampleReceivedDateTimeFieldSpecified As Boolean
        
        ''' <summary>
        ''' Text for an element declared as integer in the separate code namespace; the property
        ''' does no range or format check.
        ''' </summary>
        Private sc1080StorageTemperatureCodeField As String
        
        Private updatedByUserNameField As String
        
        Private updatedDateTimeField As Date
        
        Private updatedDateTimeFieldSpecified As Boolean
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Order:=0)>  _
        Public Property SampleReference() As String
            Get
                Return Me.sampleReferenceField
            End Get
            Set
                Me.sampleReferenceField = value
                Me.RaisePropertyChanged("SampleReference")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Order:=1)>  _
        Public Property SampleReceivedDateTime() As Date
            Get
                Return Me.sampleReceivedDateTimeField
            End Get
            Set
                ' Assigning a receipt time leaves SampleReceivedDateTimeSpecified as it was, so
                ' both must be set for the element to be written.
                Me.sampleReceivedDateTimeField = value
                Me.RaisePropertyChanged("SampleReceivedDateTime")
            End Set
        End Property
        
        '''<remarks/>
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
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(DataType:="integer", [Namespace]:="urn:oio:au:dmu:stancode:1.0.0", Order:=2)>  _
        Public Property Sc1080StorageTemperatureCode() As String
            Get
                ' Returns Nothing when no storage code was assigned or read, and then no element
                ' is written.
                Return Me.sc1080StorageTemperatureCodeField
            End Get
            Set
                Me.sc1080StorageTemperatureCodeField = value
                Me.RaisePropertyChanged("Sc1080StorageTemperatureCode")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Order:=3)>  _
        Public Property UpdatedByUserName() As String
            Get
                Return Me.updatedByUserNameField
            End Get
            Set
                ' Same role as the user name on the other structures, but a separate field, so
                ' each level keeps its own value.
                Me.updatedByUserNameField = value
                Me.RaisePropertyChanged("UpdatedByUserName")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Order:=4)>  _
        Public Property UpdatedDateTime() As Date
            Get
                Return Me.updatedDateTimeField
            End Get
            Set
                ' The Kind of the assigned Date carries into the written offset, as for the other
                ' timestamps.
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
                ' When False the update time element is left out even if a date was assigned.
                Me.updatedDateTimeFieldSpecified = value
                Me.RaisePropertyChanged("UpdatedDateTimeSpecified")
            End Set
        End Property
        
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            ' Sender is the sample object itself, not the analysis that may hold it.
            RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End Sub
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.3130.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="urn:oio:miljoeportal:stanlab:1.0.0")>  _
    Public Class ExecutorStructureType
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' Name text for whoever holds this role; the class serves the ordering, executing and
        ''' responsible roles of an analysis.
        ''' </summary>
        Private personalNameField As String
        
        ''' <summary>
        ''' Text for an element typed as integer in the separate code namespace, written at Order 1.
        ''' </summary>
        Private sc1025InstitutionCodeField As String
        
        ''' <summary>
        ''' Plain text with no DataType, in its own element namespace, so the value is written
        ''' exactly as assigned, including any leading zeros.
        ''' </summary>
        Private cVRnumberIdentifierField As String
        
        ''' <summary>
        ''' Also plain text in that same element namespace, written after the identifier above.
        ''' </summary>
        Private productionUnitIdentifierField As String
        
        Private updatedByUserNameField As String
        
        ''' <summary>
        ''' Defaults to Date.MinValue and is written only when UpdatedDateTimeSpecified is True.
        ''' </summary>
        Private updatedDateTimeField As Date
        
        Private updatedDateTimeFieldSpecified As Boolean
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Order:=0)>  _
        Public Property PersonalName() As String
            Get
                Return Me.personalNameField
            End Get
            Set
                ' Each role object raises its own events; a listener on the analysis is not told
                ' when a name inside one of its executor objects changes.
                Me.personalNameField = value
                Me.RaisePropertyChanged("PersonalName")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(DataType:="integer", [Namespace]:="urn:oio:au:dmu:stancode:1.0.0", Order:=1)>  _
        Public Property Sc1025InstitutionCode() As String
            Get
                Return Me.sc1025InstitutionCodeField
            End Get
            Set
                Me.sc1025InstitutionCodeField = value
                Me.RaisePropertyChanged("Sc1025InstitutionCode")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute([Namespace]:="http://rep.oio.dk/cvr.dk/xml/schemas/2005/03/22/", Order:=2)>  _
        Public Property CVRnumberIdentifier() As String
            Get
                Return Me.cVRnumberIdentifierField
            End Get
            Set
                ' No format or length check here; validation, if any, happens elsewhere.
                Me.cVRnumberIdentifierField = value
                Me.RaisePropertyChanged("CVRnumberIdentifier")
            End Set
        End Property
        
        '''<remarks/>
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
                ' The Date is stored as given; no time zone conversion happens on assignment.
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
                ' Clearing this flag leaves the stored date but stops it from being written.
                Me.updatedDateTimeFieldSpecified = value
                Me.RaisePropertyChanged("UpdatedDateTimeSpecified")
            End Set
        End Property
        
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            ' Raised with this executor as sender, which lets a listener tell apart the three role
            ' objects an analysis may hold.
            RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End Sub
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.3130.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="urn:oio:miljoeportal:stanlab:1.0.0")>  _
    Public Class AnalysisStructureType
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' Text of the analysis identifier, written first.
        ''' </summary>
        Private analysisIdentifierField As String
        
        ''' <summary>
        ''' Text of a reference element written right after the identifier; nothing here resolves it
        ''' to another analysis.
        ''' </summary>
        Private replacesAnalysisReferenceField As String
        
        ''' <summary>
        ''' Text of a report reference element at Order 2, written only when not Nothing.
        ''' </summary>
        Private reportReferenceField As String
        
        ''' <summary>
        ''' Site code text, declared as integer in the separate code namespace.
        ''' </summary>
        Private sc1079AnalysisSiteCodeField As String
        
        ''' <summary>
        ''' Has no Specified partner, so the start time is always written, and an unassigned one
        ''' goes out as Date.MinValue.
        ''' </summary>
        Private startDateTimeField As Date
        
        Private endDateTimeField As Date
        
        ''' <summary>
        ''' Only the end time is optional; when this flag is False the end element is omitted while
        ''' the start element stays.
        ''' </summary>
        Private endDateTimeFieldSpecified As Boolean
        
        Private commentTextField As String
        
        ''' <summary>
        ''' These three fields share one type but are written as separate elements under their own
        ''' property names; any of them left Nothing is omitted.
        ''' </summary>
        Private orderedByStructureField As ExecutorStructureType
        
        Private executedByStructureField As ExecutorStructureType
        
        Private analysisResponsibleStructureField As ExecutorStructureType
        
        ''' <summary>
        ''' A single nested sample object, written as its own element at Order 10 when not Nothing.
        ''' </summary>
        Private sampleStructureField As SampleStructureType
        
        ''' <summary>
        ''' An array of results. The XmlElement attribute on its property writes each entry as a
        ''' repeated sibling element with no wrapper element around the list.
        ''' </summary>
        Private analysisResultStructureField() As AnalysisResultStructureType
        
        Private updatedByUserNameField As String
        
        Private updatedDateTimeField As Date
        
        Private updatedDateTimeFieldSpecified As Boolean
        
        '''<remarks/>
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
        <System.Xml.Serialization.XmlElementAttribute(DataType:="integer", [Namespace]:="urn:oio:au:dmu:stancode:1.0.0", Order:=3)>  _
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
                ' Returns the stored start, Date.MinValue if never assigned.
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
                ' Assigning an end time does not set EndDateTimeSpecified; both are needed to
                ' write it.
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
                ' Stores the reference given, so the same executor object can sit in more than one
                ' role, and changes made through one role appear in the others.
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
                Return Me.sampleStructureField
            End Get
            Set
                ' Stores the reference; later edits to that sample object show up here without
                ' raising this object's event.
                Me.sampleStructureField = value
                Me.RaisePropertyChanged("SampleStructure")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute("AnalysisResultStructure", Order:=11)>  _
        Public Property AnalysisResultStructure() As AnalysisResultStructureType()
            Get
                ' Returns the array itself, so a caller can change entries in place without any
                ' PropertyChanged being raised on this object.
                Return Me.analysisResultStructureField
            End Get
            Set
                ' Only replacing the whole array raises the event. Example: assigning a
                ' two-element array raises it once, while then setting entry 0 to a new result
                ' raises nothing. A Nothing array writes no result elements.
                Me.analysisResultStructureField = value
                Me.RaisePropertyChanged("AnalysisResultStructure")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Order:=12)>  _
        Public Property UpdatedByUserName() As String
            Get
                Return Me.updatedByUserNameField
            End Get
            Set
                ' Assigned by the caller; the analysis and each nested structure keep separate
                ' user name fields.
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
                ' Written only when UpdatedDateTimeSpecified is True, like the other update times.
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
                ' Setting this flag alone writes the stored date, Date.MinValue if none was
                ' assigned.
                Me.updatedDateTimeFieldSpecified = value
                Me.RaisePropertyChanged("UpdatedDateTimeSpecified")
            End Set
        End Property
        
        ''' <summary>
        ''' Only assignments to this object's own properties raise this event; nested executor,
        ''' sample and result objects raise their own.
        ''' </summary>
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            ' Sender is the analysis and the argument names the property changed; the values are
            ' not included, so listeners read the property again.
            RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End Sub
    End Class
    
End Namespace
