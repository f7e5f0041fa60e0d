' Defines three XML data shapes for a service message: one holding the fields of a single analysis
' result, one that wraps a content element and a receipt element, and one that wraps a sample
' identifier element. XmlSerializer maps each public property to an unqualified child element, in
' the sequence set by its Order value, inside the namespace given on the class. Each Double,
' Integer or Date property is paired with a Boolean ...Specified property. The serializer reads
' that flag to decide whether to write the element, and sets it when it reads one. Every setter
' stores its value and then calls the class's own RaisePropertyChanged, so listeners hear of each
' assignment, including one that repeats the current value.
Option Strict On
Option Explicit On


Namespace BBoringProd20
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.3130.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://svc.miljoeportalBBoringv200.jupiter.geus.dk/")>  _
    Partial Public Class analysisStruktur
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' Each property reads and writes one of these backing fields. A Double or Integer field
        ''' starts at 0 and a Date field starts at Date.MinValue, and each ...FieldSpecified flag
        ''' starts False. A newly created instance therefore writes none of the value-typed elements
        ''' until their flags are set.
        ''' </summary>
        Private absoluteExpMeasUncertaintyField As Double
        
        ''' <summary>
        ''' This flag, not the stored number, decides whether absoluteExpMeasUncertainty appears in
        ''' the XML. With the value 0.25 and the flag False, the element is left out.
        ''' </summary>
        Private absoluteExpMeasUncertaintyFieldSpecified As Boolean
        
        ''' <summary>
        ''' String fields have no presence flag. Nothing makes the serializer leave the element out,
        ''' while an empty string still produces an empty element.
        ''' </summary>
        Private accreditedIndicatorField As String
        
        Private amountField As Double
        
        Private amountFieldSpecified As Boolean
        
        ''' <summary>
        ''' A Date field paired with a flag; an element that was never received reads as
        ''' Date.MinValue rather than as Nothing.
        ''' </summary>
        Private analysisDateField As Date
        
        Private analysisDateFieldSpecified As Boolean
        
        Private analysisIdField As Integer
        
        Private analysisIdFieldSpecified As Boolean
        
        Private analysisMethodField As Integer
        
        Private analysisMethodFieldSpecified As Boolean
        
        Private analysisNoField As Integer
        
        Private analysisNoFieldSpecified As Boolean
        
        Private analysisResponsibleField As Integer
        
        Private analysisResponsibleFieldSpecified As Boolean
        
        Private analysisResultIdentifierField As String
        
        Private analysisSiteField As Integer
        
        Private analysisSiteFieldSpecified As Boolean
        
        Private attributeField As String
        
        Private compoundNoField As Integer
        
        Private compoundNoFieldSpecified As Boolean
        
        Private detectionLimitField As Double
        
        Private detectionLimitFieldSpecified As Boolean
        
        Private filtrationField As Integer
        
        Private filtrationFieldSpecified As Boolean
        
        Private fractionationMethodField As Integer
        
        Private fractionationMethodFieldSpecified As Boolean
        
        Private insertDateField As Date
        
        Private insertDateFieldSpecified As Boolean
        
        Private insertUserField As String
        
        Private laboratoryField As Integer
        
        Private laboratoryFieldSpecified As Boolean
        
        Private laboratoryReceivedDateField As Date
        
        Private laboratoryReceivedDateFieldSpecified As Boolean
        
        Private preprocessingField As Integer
        
        Private preprocessingFieldSpecified As Boolean
        
        Private preservationMethodField As Integer
        
        Private preservationMethodFieldSpecified As Boolean
        
        Private qualitycontrolField As Integer
        
        Private qualitycontrolFieldSpecified As Boolean
        
        Private referenceNoField As String
        
        Private relativeExpMeasUncertaintyField As Double
        
        Private relativeExpMeasUncertaintyFieldSpecified As Boolean
        
        Private remarkField As String
        
        Private reportedAmountField As Double
        
        Private reportedAmountFieldSpecified As Boolean
        
        Private reportedCompoundNoField As Integer
        
        Private reportedCompoundNoFieldSpecified As Boolean
        
        Private reportedDetectionLimitField As Double
        
        Private reportedDetectionLimitFieldSpecified As Boolean
        
        Private reportedUnitField As Integer
        
        Private reportedUnitFieldSpecified As Boolean
        
        Private sampleIdField As Integer
        
        Private sampleIdFieldSpecified As Boolean
        
        Private sortNoField As Integer
        
        Private sortNoFieldSpecified As Boolean
        
        Private unitField As Integer
        
        Private unitFieldSpecified As Boolean
        
        Private updateDateField As Date
        
        Private updateDateFieldSpecified As Boolean
        
        Private updateUserField As String
        
        ''' <summary>
        ''' Order 0 to 33 fix the element sequence for this type. Once any member uses Order,
        ''' XmlSerializer requires it on every serialized member. A new element therefore needs its
        ''' own number, for example 34 after updateUser, and renumbering changes the sequence
        ''' readers expect.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=0)>  _
        Public Property absoluteExpMeasUncertainty() As Double
            Get
                ' Returns the field even when absoluteExpMeasUncertaintySpecified is False, so an
                ' absent element reads as 0. Check the flag to tell a real 0 from a missing value.
                Return Me.absoluteExpMeasUncertaintyField
            End Get
            Set
                ' Storing a value does not set absoluteExpMeasUncertaintySpecified. A caller that
                ' assigns 1.5 without also setting the flag to True sends no element at all.
                Me.absoluteExpMeasUncertaintyField = value
                ' Raised after the store, so a handler that reads the property back sees the new
                ' value.
                Me.RaisePropertyChanged("absoluteExpMeasUncertainty")
            End Set
        End Property
        
        ''' <summary>
        ''' XmlIgnore keeps the flag out of the XML itself. The serializer still finds it by the
        ''' name pattern member name plus "Specified", so renaming either property breaks the
        ''' pairing without any error.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property absoluteExpMeasUncertaintySpecified() As Boolean
            Get
                Return Me.absoluteExpMeasUncertaintyFieldSpecified
            End Get
            Set
                Me.absoluteExpMeasUncertaintyFieldSpecified = value
                ' The flag is announced under its own name, so a listener that tracks presence is
                ' told separately from one that tracks the value.
                Me.RaisePropertyChanged("absoluteExpMeasUncertaintySpecified")
            End Set
        End Property
        
        ''' <summary>
        ''' Order 1 string element with no presence flag; whether it is written depends only on the
        ''' value being Nothing or not.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=1)>  _
        Public Property accreditedIndicator() As String
            Get
                Return Me.accreditedIndicatorField
            End Get
            Set
                ' Any string is accepted here, including Nothing; no length or content check is
                ' made before the store.
                Me.accreditedIndicatorField = value
                Me.RaisePropertyChanged("accreditedIndicator")
            End Set
        End Property
        
        ''' <summary>
        ''' Doubles are written through XmlConvert, which is culture-invariant. For example, 1234.5
        ''' goes out as "1234.5" even under a culture that uses a comma as the decimal separator,
        ''' and NaN goes out as "NaN".
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=2)>  _
        Public Property amount() As Double
            Get
                Return Me.amountField
            End Get
            Set
                Me.amountField = value
                Me.RaisePropertyChanged("amount")
            End Set
        End Property
        
        ''' <summary>
        ''' Must be True for amount to be written. On reading, it becomes True when an amount
        ''' element was present, even if its text was "0".
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property amountSpecified() As Boolean
            Get
                Return Me.amountFieldSpecified
            End Get
            Set
                Me.amountFieldSpecified = value
                Me.RaisePropertyChanged("amountSpecified")
            End Set
        End Property
        
        ''' <summary>
        ''' Written as an XML dateTime. The value's Kind (Local, Utc or Unspecified) decides whether
        ''' an offset or a Z suffix is added, so set Kind deliberately before sending.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=3)>  _
        Public Property analysisDate() As Date
            Get
                Return Me.analysisDateField
            End Get
            Set
                Me.analysisDateField = value
                Me.RaisePropertyChanged("analysisDate")
            End Set
        End Property
        
        ''' <summary>
        ''' An unset analysisDate reads as Date.MinValue. Test this flag rather than comparing the
        ''' date against MinValue.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property analysisDateSpecified() As Boolean
            Get
                Return Me.analysisDateFieldSpecified
            End Get
            Set
                Me.analysisDateFieldSpecified = value
                Me.RaisePropertyChanged("analysisDateSpecified")
            End Set
        End Property
        
        ''' <summary>
        ''' Integer element. Text that is not a valid Int32, such as a value above 2147483647, makes
        ''' XmlSerializer.Deserialize throw for the whole message rather than leaving just this
        ''' property unset.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=4)>  _
        Public Property analysisId() As Integer
            Get
                Return Me.analysisIdField
            End Get
            Set
                Me.analysisIdField = value
                Me.RaisePropertyChanged("analysisId")
            End Set
        End Property
        
        ''' <summary>
        ''' Setting only this flag to True, without assigning analysisId, writes an element holding
        ''' 0.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property analysisIdSpecified() As Boolean
            Get
                Return Me.analysisIdFieldSpecified
            End Get
            Set
                Me.analysisIdFieldSpecified = value
                Me.RaisePropertyChanged("analysisIdSpecified")
            End Set
        End Property
        
        ''' <summary>
        ''' Stored as a plain Integer, with no enumeration or range check, so any Int32 value is
        ''' kept and sent as given.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=5)>  _
        Public Property analysisMethod() As Integer
            Get
                Return Me.analysisMethodField
            End Get
            Set
                Me.analysisMethodField = value
                Me.RaisePropertyChanged("analysisMethod")
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property analysisMethodSpecified() As Boolean
            Get
                Return Me.analysisMethodFieldSpecified
            End Get
            Set
                Me.analysisMethodFieldSpecified = value
                Me.RaisePropertyChanged("analysisMethodSpecified")
            End Set
        End Property
        
        ''' <summary>
        ''' Order 6; the element falls between analysisMethod (5) and analysisResponsible (7) in the
        ''' written sequence.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=6)>  _
        Public Property analysisNo() As Integer
            Get
                Return Me.analysisNoField
            End Get
            Set
                Me.analysisNoField = value
                Me.RaisePropertyChanged("analysisNo")
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property analysisNoSpecified() As Boolean
            Get
                Return Me.analysisNoFieldSpecified
            End Get
            Set
                Me.analysisNoFieldSpecified = value
                Me.RaisePropertyChanged("analysisNoSpecified")
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=7)>  _
        Public Property analysisResponsible() As Integer
            Get
                Return Me.analysisResponsibleField
            End Get
            Set
                Me.analysisResponsibleField = value
                Me.RaisePropertyChanged("analysisResponsible")
            End Set
        End Property
        
        ''' <summary>
        ''' Like the other flags, this is independent of the value. Clearing it after a value was
        ''' set removes the element from output but leaves analysisResponsible holding the old
        ''' number.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property analysisResponsibleSpecified() As Boolean
            Get
                Return Me.analysisResponsibleFieldSpecified
            End Get
            Set
                Me.analysisResponsibleFieldSpecified = value
                Me.RaisePropertyChanged("analysisResponsibleSpecified")
            End Set
        End Property
        
        ''' <summary>
        ''' Order 8 string element between two flagged Integer elements. Nothing here drops the
        ''' element without affecting its neighbours' positions.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=8)>  _
        Public Property analysisResultIdentifier() As String
            Get
                Return Me.analysisResultIdentifierField
            End Get
            Set
                Me.analysisResultIdentifierField = value
                Me.RaisePropertyChanged("analysisResultIdentifier")
            End Set
        End Property
        
        ''' <summary>
        ''' Order 9; present in the XML only when analysisSiteSpecified is True.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=9)>  _
        Public Property analysisSite() As Integer
            Get
                Return Me.analysisSiteField
            End Get
            Set
                Me.analysisSiteField = value
                Me.RaisePropertyChanged("analysisSite")
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property analysisSiteSpecified() As Boolean
            Get
                Return Me.analysisSiteFieldSpecified
            End Get
            Set
                Me.analysisSiteFieldSpecified = value
                Me.RaisePropertyChanged("analysisSiteSpecified")
            End Set
        End Property
        
        ''' <summary>
        ''' Despite the name, this maps to a child element rather than an XML attribute, because it
        ''' carries XmlElementAttribute.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=10)>  _
        Public Property attribute() As String
            Get
                Return Me.attributeField
            End Get
            Set
                Me.attributeField = value
                Me.RaisePropertyChanged("attribute")
            End Set
        End Property
        
        ''' <summary>
        ''' Integer element at Order 11, written when compoundNoSpecified is True.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=11)>  _
        Public Property compoundNo() As Integer
            Get
                Return Me.compoundNoField
            End Get
            Set
                Me.compoundNoField = value
                Me.RaisePropertyChanged("compoundNo")
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property compoundNoSpecified() As Boolean
            Get
                Return Me.compoundNoFieldSpecified
            End Get
            Set
                Me.compoundNoFieldSpecified = value
                Me.RaisePropertyChanged("compoundNoSpecified")
            End Set
        End Property
        
        ''' <summary>
        ''' Double element written through XmlConvert in invariant form. Positive infinity is
        ''' written as "INF".
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=12)>  _
        Public Property detectionLimit() As Double
            Get
                Return Me.detectionLimitField
            End Get
            Set
                Me.detectionLimitField = value
                Me.RaisePropertyChanged("detectionLimit")
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property detectionLimitSpecified() As Boolean
            Get
                Return Me.detectionLimitFieldSpecified
            End Get
            Set
                Me.detectionLimitFieldSpecified = value
                Me.RaisePropertyChanged("detectionLimitSpecified")
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=13)>  _
        Public Property filtration() As Integer
            Get
                Return Me.filtrationField
            End Get
            Set
                Me.filtrationField = value
                Me.RaisePropertyChanged("filtration")
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property filtrationSpecified() As Boolean
            Get
                Return Me.filtrationFieldSpecified
            End Get
            Set
                Me.filtrationFieldSpecified = value
                Me.RaisePropertyChanged("filtrationSpecified")
            End Set
        End Property
        
        ''' <summary>
        ''' Integer element at Order 14; an unset value reads as 0.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=14)>  _
        Public Property fractionationMethod() As Integer
            Get
                Return Me.fractionationMethodField
            End Get
            Set
                Me.fractionationMethodField = value
                Me.RaisePropertyChanged("fractionationMethod")
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property fractionationMethodSpecified() As Boolean
            Get
                Return Me.fractionationMethodFieldSpecified
            End Get
            Set
                Me.fractionationMethodFieldSpecified = value
                Me.RaisePropertyChanged("fractionationMethodSpecified")
            End Set
        End Property
        
        ''' <summary>
        ''' Date element at Order 15. Its Kind governs the zone suffix in the same way as
        ''' analysisDate.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=15)>  _
        Public Property insertDate() As Date
            Get
                Return Me.insertDateField
            End Get
            Set
                Me.insertDateField = value
                Me.RaisePropertyChanged("insertDate")
            End Set
        End Property
        
        ''' <summary>
        ''' False on a new instance, so insertDate is omitted until a caller sets this flag.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property insertDateSpecified() As Boolean
            Get
                Return Me.insertDateFieldSpecified
            End Get
            Set
                Me.insertDateFieldSpecified = value
                Me.RaisePropertyChanged("insertDateSpecified")
            End Set
        End Property
        
        ''' <summary>
        ''' String element at Order 16 with no flag; Nothing omits it.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=16)>  _
        Public Property insertUser() As String
            Get
                Return Me.insertUserField
            End Get
            Set
                Me.insertUserField = value
                Me.RaisePropertyChanged("insertUser")
            End Set
        End Property
        
        ''' <summary>
        ''' Integer element at Order 17, sent only with laboratorySpecified True.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=17)>  _
        Public Property laboratory() As Integer
            Get
                Return Me.laboratoryField
            End Get
            Set
                Me.laboratoryField = value
                Me.RaisePropertyChanged("laboratory")
            End Set
        End Property
        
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
        
        ''' <summary>
        ''' Order 18 Date; an absent element reads as Date.MinValue and leaves
        ''' laboratoryReceivedDateSpecified False.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=18)>  _
        Public Property laboratoryReceivedDate() As Date
            Get
                Return Me.laboratoryReceivedDateField
            End Get
            Set
                Me.laboratoryReceivedDateField = value
                Me.RaisePropertyChanged("laboratoryReceivedDate")
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property laboratoryReceivedDateSpecified() As Boolean
            Get
                Return Me.laboratoryReceivedDateFieldSpecified
            End Get
            Set
                Me.laboratoryReceivedDateFieldSpecified = value
                Me.RaisePropertyChanged("laboratoryReceivedDateSpecified")
            End Set
        End Property
        
        ''' <summary>
        ''' Integer at Order 19; any Int32 is accepted and is not validated here.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=19)>  _
        Public Property preprocessing() As Integer
            Get
                Return Me.preprocessingField
            End Get
            Set
                Me.preprocessingField = value
                Me.RaisePropertyChanged("preprocessing")
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property preprocessingSpecified() As Boolean
            Get
                Return Me.preprocessingFieldSpecified
            End Get
            Set
                Me.preprocessingFieldSpecified = value
                Me.RaisePropertyChanged("preprocessingSpecified")
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=20)>  _
        Public Property preservationMethod() As Integer
            Get
                Return Me.preservationMethodField
            End Get
            Set
                Me.preservationMethodField = value
                Me.RaisePropertyChanged("preservationMethod")
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property preservationMethodSpecified() As Boolean
            Get
                Return Me.preservationMethodFieldSpecified
            End Get
            Set
                Me.preservationMethodFieldSpecified = value
                Me.RaisePropertyChanged("preservationMethodSpecified")
            End Set
        End Property
        
        ''' <summary>
        ''' Integer at Order 21. The element name keeps the lower-case spelling of the property,
        ''' because XmlElementAttribute gives no separate name.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=21)>  _
        Public Property qualitycontrol() As Integer
            Get
                Return Me.qualitycontrolField
            End Get
            Set
                Me.qualitycontrolField = value
                Me.RaisePropertyChanged("qualitycontrol")
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property qualitycontrolSpecified() As Boolean
            Get
                Return Me.qualitycontrolFieldSpecified
            End Get
            Set
                Me.qualitycontrolFieldSpecified = value
                Me.RaisePropertyChanged("qualitycontrolSpecified")
            End Set
        End Property
        
        ''' <summary>
        ''' String element at Order 22 with no flag.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=22)>  _
        Public Property referenceNo() As String
            Get
                Return Me.referenceNoField
            End Get
            Set
                Me.referenceNoField = value
                Me.RaisePropertyChanged("referenceNo")
            End Set
        End Property
        
        ''' <summary>
        ''' Double at Order 23. Like amount, it is written in invariant form, for example 0.05 as
        ''' "0.05".
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=23)>  _
        Public Property relativeExpMeasUncertainty() As Double
            Get
                Return Me.relativeExpMeasUncertaintyField
            End Get
            Set
                Me.relativeExpMeasUncertaintyField = value
                Me.RaisePropertyChanged("relativeExpMeasUncertainty")
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property relativeExpMeasUncertaintySpecified() As Boolean
            Get
                Return Me.relativeExpMeasUncertaintyFieldSpecified
            End Get
            Set
                Me.relativeExpMeasUncertaintyFieldSpecified = value
                Me.RaisePropertyChanged("relativeExpMeasUncertaintySpecified")
            End Set
        End Property
        
        ''' <summary>
        ''' String element at Order 24; an empty string still writes an empty element.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=24)>  _
        Public Property remark() As String
            Get
                Return Me.remarkField
            End Get
            Set
                Me.remarkField = value
                Me.RaisePropertyChanged("remark")
            End Set
        End Property
        
        ''' <summary>
        ''' Double at Order 25, separate from amount at Order 2. Each has its own flag, so either
        ''' can be sent without the other.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=25)>  _
        Public Property reportedAmount() As Double
            Get
                Return Me.reportedAmountField
            End Get
            Set
                Me.reportedAmountField = value
                Me.RaisePropertyChanged("reportedAmount")
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property reportedAmountSpecified() As Boolean
            Get
                Return Me.reportedAmountFieldSpecified
            End Get
            Set
                Me.reportedAmountFieldSpecified = value
                Me.RaisePropertyChanged("reportedAmountSpecified")
            End Set
        End Property
        
        ''' <summary>
        ''' Integer at Order 26, independent of compoundNo at Order 11.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=26)>  _
        Public Property reportedCompoundNo() As Integer
            Get
                Return Me.reportedCompoundNoField
            End Get
            Set
                Me.reportedCompoundNoField = value
                Me.RaisePropertyChanged("reportedCompoundNo")
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property reportedCompoundNoSpecified() As Boolean
            Get
                Return Me.reportedCompoundNoFieldSpecified
            End Get
            Set
                Me.reportedCompoundNoFieldSpecified = value
                Me.RaisePropertyChanged("reportedCompoundNoSpecified")
            End Set
        End Property
        
        ''' <summary>
        ''' Double at Order 27 with its own flag, separate from detectionLimit.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=27)>  _
        Public Property reportedDetectionLimit() As Double
            Get
                Return Me.reportedDetectionLimitField
            End Get
            Set
                Me.reportedDetectionLimitField = value
                Me.RaisePropertyChanged("reportedDetectionLimit")
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property reportedDetectionLimitSpecified() As Boolean
            Get
                Return Me.reportedDetectionLimitFieldSpecified
            End Get
            Set
                Me.reportedDetectionLimitFieldSpecified = value
                Me.RaisePropertyChanged("reportedDetectionLimitSpecified")
            End Set
        End Property
        
        ''' <summary>
        ''' Integer at Order 28, independent of unit at Order 31.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=28)>  _
        Public Property reportedUnit() As Integer
            Get
                Return Me.reportedUnitField
            End Get
            Set
                Me.reportedUnitField = value
                Me.RaisePropertyChanged("reportedUnit")
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property reportedUnitSpecified() As Boolean
            Get
                Return Me.reportedUnitFieldSpecified
            End Get
            Set
                Me.reportedUnitFieldSpecified = value
                Me.RaisePropertyChanged("reportedUnitSpecified")
            End Set
        End Property
        
        ''' <summary>
        ''' Integer at Order 29; an unset value reads as 0 and is omitted unless sampleIdSpecified
        ''' is True.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=29)>  _
        Public Property sampleId() As Integer
            Get
                Return Me.sampleIdField
            End Get
            Set
                Me.sampleIdField = value
                Me.RaisePropertyChanged("sampleId")
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property sampleIdSpecified() As Boolean
            Get
                Return Me.sampleIdFieldSpecified
            End Get
            Set
                Me.sampleIdFieldSpecified = value
                Me.RaisePropertyChanged("sampleIdSpecified")
            End Set
        End Property
        
        ''' <summary>
        ''' Integer at Order 30. The serializer places it by its Order number, not by its numeric
        ''' value.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=30)>  _
        Public Property sortNo() As Integer
            Get
                Return Me.sortNoField
            End Get
            Set
                Me.sortNoField = value
                Me.RaisePropertyChanged("sortNo")
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property sortNoSpecified() As Boolean
            Get
                Return Me.sortNoFieldSpecified
            End Get
            Set
                Me.sortNoFieldSpecified = value
                Me.RaisePropertyChanged("sortNoSpecified")
            End Set
        End Property
        
        ''' <summary>
        ''' Integer at Order 31, paired with unitSpecified.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=31)>  _
        Public Property unit() As Integer
            Get
                Return Me.unitField
            End Get
            Set
                Me.unitField = value
                Me.RaisePropertyChanged("unit")
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property unitSpecified() As Boolean
            Get
                Return Me.unitFieldSpecified
            End Get
            Set
                Me.unitFieldSpecified = value
                Me.RaisePropertyChanged("unitSpecified")
            End Set
        End Property
        
        ''' <summary>
        ''' Date at Order 32; the same zone rules apply as for the other dates.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=32)>  _
        Public Property updateDate() As Date
            Get
                Return Me.updateDateField
            End Get
            Set
                Me.updateDateField = value
                Me.RaisePropertyChanged("updateDate")
            End Set
        End Property
        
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
        
        ''' <summary>
        ''' Last element, Order 33; a new member must take a number above this one.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=33)>  _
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
        ''' Implements INotifyPropertyChanged. Visual Basic keeps the subscribed handlers in a
        ''' hidden delegate field named PropertyChangedEvent, which RaisePropertyChanged reads.
        ''' </summary>
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        ''' <summary>
        ''' Takes the property name as a plain string and does not check it. Renaming a property
        ''' without changing its string leaves listeners waiting on the old name.
        ''' </summary>
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            ' Copying the delegate first means that a handler removed on another thread between
            ' the test and the call cannot leave a Nothing delegate to invoke.
            Dim propertyChanged As System.ComponentModel.PropertyChangedEventHandler = Me.PropertyChangedEvent
            ' With no subscribers, nothing is raised and the setter simply stores its value.
            If (Not (propertyChanged) Is Nothing) Then
                ' Invokes the handlers in the order they were added. An exception from a handler
                ' propagates out of the setter after the field has already been assigned.
                propertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
            End If
        End Sub
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.3130.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://svc.miljoeportalBBoringv200.jupiter.geus.dk/")>  _
    Partial Public Class waterSampleReadResponse
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' Both nested values start as Nothing. A Nothing child is left out when written and stays
        ''' Nothing when its element is absent on reading.
        ''' </summary>
        Private waterSampleContentStrukturField As waterSampleContentStruktur
        
        Private receiptStrukturField As receiptStruktur
        
        ''' <summary>
        ''' Order 0 and 1 require the content element to come before the receipt element in the XML.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=0)>  _
        Public Property waterSampleContentStruktur() As waterSampleContentStruktur
            Get
                Return Me.waterSampleContentStrukturField
            End Get
            Set
                Me.waterSampleContentStrukturField = value
                ' Raised only when the property is assigned. Changes made inside the nested
                ' content object do not raise this class's event.
                Me.RaisePropertyChanged("waterSampleContentStruktur")
            End Set
        End Property
        
        ''' <summary>
        ''' Second child, Order 1; it can be present while the content element is absent, and the
        ''' reverse.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=1)>  _
        Public Property receiptStruktur() As receiptStruktur
            Get
                Return Me.receiptStrukturField
            End Get
            Set
                Me.receiptStrukturField = value
                Me.RaisePropertyChanged("receiptStruktur")
            End Set
        End Property
        
        ''' <summary>
        ''' Each class declares its own event and raiser, so a change to one class's notification
        ''' does not reach the others.
        ''' </summary>
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            ' Same local copy as in analysisStruktur, for the same reason.
            Dim propertyChanged As System.ComponentModel.PropertyChangedEventHandler = Me.PropertyChangedEvent
            If (Not (propertyChanged) Is Nothing) Then
                propertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
            End If
        End Sub
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.3130.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://svc.miljoeportalBBoringv200.jupiter.geus.dk/")>  _
    Partial Public Class waterSampleReadStruktur
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' Single nested identifier value, Nothing until set. With Nothing, this wrapper is written
        ''' as an element with no children.
        ''' </summary>
        Private sampleIdentifierStrukturField As sampleIdentifierStruktur
        
        ''' <summary>
        ''' Carries Order 0 even though it is the only element, which keeps the type consistent with
        ''' the Order rule if members are added.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=0)>  _
        Public Property sampleIdentifierStruktur() As sampleIdentifierStruktur
            Get
                Return Me.sampleIdentifierStrukturField
            End Get
            Set
                Me.sampleIdentifierStrukturField = value
                Me.RaisePropertyChanged("sampleIdentifierStruktur")
            End Set
        End Property
        
        ''' <summary>
        ''' Lets bound views observe replacement of the identifier object.
        ''' </summary>
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            ' Reads the hidden event field once, so the test and the call use the same delegate.
            Dim propertyChanged As System.ComponentModel.PropertyChangedEventHandler = Me.PropertyChangedEvent
            If (Not (propertyChanged) Is Nothing) Then
                propertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
            End If
        End Sub
    End Class
    
End Namespace
