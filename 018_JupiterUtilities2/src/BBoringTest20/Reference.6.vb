' Defines the XML data classes and wrapped message contracts for a water-sample create call to a
' SOAP service. The request carries one create structure. The response wraps a data class holding
' a receipt and a read structure, which in turn holds a sample identifier. analysisStruktur is a
' flat record of analysis values. Each of its Double, Integer and Date values travels with a
' companion Specified flag that XmlSerializer checks, so a value is written only when its flag is
' true, and reading an element sets its flag. Every setter in the three data classes stores the
' value first and then raises PropertyChanged through that class's own protected helper. The two
' message classes only add constructors that assign their single body member.
Option Strict On
Option Explicit On


Namespace BBoringTest20
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.3130.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://svc.miljoeportalBBoringv200.jupiter.geus.dk/")>  _
    Partial Public Class analysisStruktur
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' Each Double, Integer and Date field here is paired with a Boolean Specified field,
        ''' because the value alone cannot show absence: an unset Double reads 0, exactly like a
        ''' measured zero.
        ''' </summary>
        Private absoluteExpMeasUncertaintyField As Double
        
        ''' <summary>
        ''' When this flag is false, XmlSerializer leaves the absoluteExpMeasUncertainty element out
        ''' on write whatever the value holds. On read, the flag becomes true only if the element
        ''' was present.
        ''' </summary>
        Private absoluteExpMeasUncertaintyFieldSpecified As Boolean
        
        ''' <summary>
        ''' String fields carry no Specified flag, because a Nothing reference already means absent
        ''' and XmlSerializer leaves such an element out instead of writing it empty.
        ''' </summary>
        Private accreditedIndicatorField As String
        
        ''' <summary>
        ''' Worked case: amount = 0 with amountFieldSpecified false sends no amount element, while
        ''' the same 0 with the flag true sends an element whose content is 0.
        ''' </summary>
        Private amountField As Double
        
        Private amountFieldSpecified As Boolean
        
        ''' <summary>
        ''' An unset Date holds Date.MinValue, so analysisDateFieldSpecified is the only way to tell
        ''' a real date from no date.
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
        
        ''' <summary>
        ''' analysisResultIdentifier sits among the flagged Integer fields, but as a String it
        ''' relies on Nothing to mark absence.
        ''' </summary>
        Private analysisResultIdentifierField As String
        
        Private analysisSiteField As Integer
        
        Private analysisSiteFieldSpecified As Boolean
        
        Private attributeField As String
        
        Private compoundNoField As Integer
        
        Private compoundNoFieldSpecified As Boolean
        
        ''' <summary>
        ''' detectionLimit and reportedDetectionLimit are stored separately, and nothing in this
        ''' class derives one from the other or keeps them equal.
        ''' </summary>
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
        
        ''' <summary>
        ''' relativeExpMeasUncertainty is independent of absoluteExpMeasUncertainty, and the class
        ''' computes neither from the other.
        ''' </summary>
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
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=0)>  _
        Public Property absoluteExpMeasUncertainty() As Double
            Get
                ' The getter returns the stored number even while
                ' absoluteExpMeasUncertaintySpecified is false, so a reader must check the flag
                ' before treating a 0 as a real value.
                Return Me.absoluteExpMeasUncertaintyField
            End Get
            Set
                ' No equality check comes before the store, so assigning the value the field
                ' already holds still raises a change event.
                Me.absoluteExpMeasUncertaintyField = value
                ' The event name is a string literal that must match the property name exactly; if
                ' the property is renamed without changing this text, listeners bound by name
                ' never hear about edits.
                Me.RaisePropertyChanged("absoluteExpMeasUncertainty")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property absoluteExpMeasUncertaintySpecified() As Boolean
            Get
                ' XmlIgnore keeps the flag itself out of the XML, and XmlSerializer links it to
                ' its value by the name pattern of the value name followed by Specified, so
                ' renaming either one breaks the link.
                Return Me.absoluteExpMeasUncertaintyFieldSpecified
            End Get
            Set
                Me.absoluteExpMeasUncertaintyFieldSpecified = value
                ' Flag changes raise their own event, so code that sets a value and then its flag
                ' produces two notifications, the value's first.
                Me.RaisePropertyChanged("absoluteExpMeasUncertaintySpecified")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=1)>  _
        Public Property accreditedIndicator() As String
            Get
                ' accreditedIndicator has Order 1, between absoluteExpMeasUncertainty at 0 and
                ' amount at 2. Every serialized member here carries an Order, and XmlSerializer
                ' rejects a class that mixes ordered and unordered elements, so any added element
                ' needs a number too.
                Return Me.accreditedIndicatorField
            End Get
            Set
                ' Assigning Nothing drops the accreditedIndicator element from the next serialized
                ' output.
                Me.accreditedIndicatorField = value
                Me.RaisePropertyChanged("accreditedIndicator")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=2)>  _
        Public Property amount() As Double
            Get
                Return Me.amountField
            End Get
            Set
                ' Setting amount does not touch amountSpecified, so code filling this record for
                ' sending must set both or the amount is silently left out.
                Me.amountField = value
                Me.RaisePropertyChanged("amount")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property amountSpecified() As Boolean
            Get
                ' After deserialization this is true only when the received XML contained an
                ' amount element.
                Return Me.amountFieldSpecified
            End Get
            Set
                Me.amountFieldSpecified = value
                Me.RaisePropertyChanged("amountSpecified")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=3)>  _
        Public Property analysisDate() As Date
            Get
                ' The getter gives Date.MinValue when no date was set or read, which is why
                ' analysisDateSpecified should be consulted first.
                Return Me.analysisDateField
            End Get
            Set
                Me.analysisDateField = value
                Me.RaisePropertyChanged("analysisDate")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property analysisDateSpecified() As Boolean
            Get
                Return Me.analysisDateFieldSpecified
            End Get
            Set
                ' Setting the flag true without a real analysisDate sends Date.MinValue as the
                ' date.
                Me.analysisDateFieldSpecified = value
                Me.RaisePropertyChanged("analysisDateSpecified")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=4)>  _
        Public Property analysisId() As Integer
            Get
                ' analysisId has Order 4, so it is written after analysisDate and before
                ' analysisMethod.
                Return Me.analysisIdField
            End Get
            Set
                Me.analysisIdField = value
                Me.RaisePropertyChanged("analysisId")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property analysisIdSpecified() As Boolean
            Get
                Return Me.analysisIdFieldSpecified
            End Get
            Set
                ' Clearing this flag suppresses analysisId on write, even when a non-zero id is
                ' stored.
                Me.analysisIdFieldSpecified = value
                Me.RaisePropertyChanged("analysisIdSpecified")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=5)>  _
        Public Property analysisMethod() As Integer
            Get
                ' analysisMethod is a bare Integer; no range or code-list check is made here, so
                ' any value is sent as given.
                Return Me.analysisMethodField
            End Get
            Set
                Me.analysisMethodField = value
                Me.RaisePropertyChanged("analysisMethod")
            End Set
        End Property
        
        '''<remarks/>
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
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=6)>  _
        Public Property analysisNo() As Integer
            Get
                ' analysisNo is independent of analysisId; the class neither assigns nor compares
                ' them.
                Return Me.analysisNoField
            End Get
            Set
                Me.analysisNoField = value
                Me.RaisePropertyChanged("analysisNo")
            End Set
        End Property
        
        '''<remarks/>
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
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=7)>  _
        Public Property analysisResponsible() As Integer
            Get
                ' analysisResponsible, like the other Integer codes, is passed through unchecked.
                Return Me.analysisResponsibleField
            End Get
            Set
                Me.analysisResponsibleField = value
                Me.RaisePropertyChanged("analysisResponsible")
            End Set
        End Property
        
        '''<remarks/>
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
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=8)>  _
        Public Property analysisResultIdentifier() As String
            Get
                ' Order 8 belongs to this String member. The numbering runs through flagless
                ' members too, and Specified properties take no number because XmlIgnore removes
                ' them from serialization.
                Return Me.analysisResultIdentifierField
            End Get
            Set
                Me.analysisResultIdentifierField = value
                Me.RaisePropertyChanged("analysisResultIdentifier")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=9)>  _
        Public Property analysisSite() As Integer
            Get
                ' analysisSite follows analysisResultIdentifier in the element sequence at Order
                ' 9.
                Return Me.analysisSiteField
            End Get
            Set
                Me.analysisSiteField = value
                Me.RaisePropertyChanged("analysisSite")
            End Set
        End Property
        
        '''<remarks/>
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
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=10)>  _
        Public Property attribute() As String
            Get
                ' Despite its name, this value is written as a child element and not as an XML
                ' attribute, because XmlElementAttribute governs it.
                Return Me.attributeField
            End Get
            Set
                Me.attributeField = value
                Me.RaisePropertyChanged("attribute")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=11)>  _
        Public Property compoundNo() As Integer
            Get
                ' compoundNo and reportedCompoundNo are separate elements with separate flags.
                ' Setting one leaves the other unchanged.
                Return Me.compoundNoField
            End Get
            Set
                Me.compoundNoField = value
                Me.RaisePropertyChanged("compoundNo")
            End Set
        End Property
        
        '''<remarks/>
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
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=12)>  _
        Public Property detectionLimit() As Double
            Get
                ' The getter returns the stored limit regardless of detectionLimitSpecified; a 0
                ' read back may mean no limit was received.
                Return Me.detectionLimitField
            End Get
            Set
                Me.detectionLimitField = value
                Me.RaisePropertyChanged("detectionLimit")
            End Set
        End Property
        
        '''<remarks/>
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
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=13)>  _
        Public Property filtration() As Integer
            Get
                ' filtration, like the neighbouring code fields, stores whatever Integer is
                ' assigned, including negatives and zero.
                Return Me.filtrationField
            End Get
            Set
                Me.filtrationField = value
                Me.RaisePropertyChanged("filtration")
            End Set
        End Property
        
        '''<remarks/>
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
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=14)>  _
        Public Property fractionationMethod() As Integer
            Get
                ' fractionationMethod takes Order 14 in the element sequence, between filtration
                ' and insertDate.
                Return Me.fractionationMethodField
            End Get
            Set
                Me.fractionationMethodField = value
                Me.RaisePropertyChanged("fractionationMethod")
            End Set
        End Property
        
        '''<remarks/>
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
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=15)>  _
        Public Property insertDate() As Date
            Get
                ' insertDate is carried as data only; this class never fills it automatically when
                ' a record is created.
                Return Me.insertDateField
            End Get
            Set
                Me.insertDateField = value
                Me.RaisePropertyChanged("insertDate")
            End Set
        End Property
        
        '''<remarks/>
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
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=16)>  _
        Public Property insertUser() As String
            Get
                ' insertUser and updateUser are plain strings with no checks, so whatever is
                ' assigned is sent verbatim.
                Return Me.insertUserField
            End Get
            Set
                Me.insertUserField = value
                Me.RaisePropertyChanged("insertUser")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=17)>  _
        Public Property laboratory() As Integer
            Get
                ' laboratory holds Order 17, and laboratoryReceivedDate follows at 18, so the two
                ' are adjacent in the XML.
                Return Me.laboratoryField
            End Get
            Set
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
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=18)>  _
        Public Property laboratoryReceivedDate() As Date
            Get
                ' An unread laboratoryReceivedDate is Date.MinValue; the class does not compare it
                ' with analysisDate or any other date.
                Return Me.laboratoryReceivedDateField
            End Get
            Set
                Me.laboratoryReceivedDateField = value
                Me.RaisePropertyChanged("laboratoryReceivedDate")
            End Set
        End Property
        
        '''<remarks/>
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
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=19)>  _
        Public Property preprocessing() As Integer
            Get
                ' preprocessing is stored and returned without translation; mapping its numbers to
                ' meanings happens outside this class.
                Return Me.preprocessingField
            End Get
            Set
                Me.preprocessingField = value
                Me.RaisePropertyChanged("preprocessing")
            End Set
        End Property
        
        '''<remarks/>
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
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=20)>  _
        Public Property preservationMethod() As Integer
            Get
                ' preservationMethod follows preprocessing at Order 20.
                Return Me.preservationMethodField
            End Get
            Set
                Me.preservationMethodField = value
                Me.RaisePropertyChanged("preservationMethod")
            End Set
        End Property
        
        '''<remarks/>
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
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=21)>  _
        Public Property qualitycontrol() As Integer
            Get
                ' Element names default to property names, case included, so the lowercase c in
                ' qualitycontrol is what appears in the XML. Renaming or recasing any serialized
                ' property here changes the wire format.
                Return Me.qualitycontrolField
            End Get
            Set
                Me.qualitycontrolField = value
                Me.RaisePropertyChanged("qualitycontrol")
            End Set
        End Property
        
        '''<remarks/>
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
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=22)>  _
        Public Property referenceNo() As String
            Get
                ' referenceNo is a String, so it carries no flag; Nothing keeps it out of the
                ' output.
                Return Me.referenceNoField
            End Get
            Set
                Me.referenceNoField = value
                Me.RaisePropertyChanged("referenceNo")
            End Set
        End Property
        
        '''<remarks/>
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
        
        '''<remarks/>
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
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=24)>  _
        Public Property remark() As String
            Get
                ' remark accepts any text, including an empty string, which unlike Nothing is
                ' written as an empty element.
                Return Me.remarkField
            End Get
            Set
                Me.remarkField = value
                Me.RaisePropertyChanged("remark")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=25)>  _
        Public Property reportedAmount() As Double
            Get
                ' reportedAmount is stored beside amount with no conversion between them, even
                ' though reportedUnit and unit are also kept apart.
                Return Me.reportedAmountField
            End Get
            Set
                Me.reportedAmountField = value
                Me.RaisePropertyChanged("reportedAmount")
            End Set
        End Property
        
        '''<remarks/>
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
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=26)>  _
        Public Property reportedCompoundNo() As Integer
            Get
                ' reportedCompoundNo needs reportedCompoundNoSpecified set before it is sent, the
                ' same as compoundNo.
                Return Me.reportedCompoundNoField
            End Get
            Set
                Me.reportedCompoundNoField = value
                Me.RaisePropertyChanged("reportedCompoundNo")
            End Set
        End Property
        
        '''<remarks/>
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
        
        '''<remarks/>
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
        
        '''<remarks/>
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
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=28)>  _
        Public Property reportedUnit() As Integer
            Get
                ' reportedUnit and unit are independent Integer codes, and neither is checked
                ' against the other.
                Return Me.reportedUnitField
            End Get
            Set
                Me.reportedUnitField = value
                Me.RaisePropertyChanged("reportedUnit")
            End Set
        End Property
        
        '''<remarks/>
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
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=29)>  _
        Public Property sampleId() As Integer
            Get
                ' sampleId is a number only; nothing here ties it to the sample identifier
                ' structure used in the response classes.
                Return Me.sampleIdField
            End Get
            Set
                Me.sampleIdField = value
                Me.RaisePropertyChanged("sampleId")
            End Set
        End Property
        
        '''<remarks/>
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
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=30)>  _
        Public Property sortNo() As Integer
            Get
                ' sortNo is carried as data at Order 30, and this class does not sort anything by
                ' it.
                Return Me.sortNoField
            End Get
            Set
                Me.sortNoField = value
                Me.RaisePropertyChanged("sortNo")
            End Set
        End Property
        
        '''<remarks/>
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
        
        '''<remarks/>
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
        
        '''<remarks/>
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
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=32)>  _
        Public Property updateDate() As Date
            Get
                ' updateDate at Order 32 is the last flagged value in the sequence.
                Return Me.updateDateField
            End Get
            Set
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
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=33)>  _
        Public Property updateUser() As String
            Get
                ' updateUser is the final element at Order 33, so a new element placed after it
                ' would take Order 34.
                Return Me.updateUserField
            End Get
            Set
                Me.updateUserField = value
                Me.RaisePropertyChanged("updateUser")
            End Set
        End Property
        
        ''' <summary>
        ''' VB backs this event with a hidden field named PropertyChangedEvent, which
        ''' RaisePropertyChanged reads directly.
        ''' </summary>
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            ' Copying the delegate to a local first means a handler removed on another thread
            ' between the check and the call cannot turn the call into a null dereference.
            Dim changedHandler As System.ComponentModel.PropertyChangedEventHandler = Me.PropertyChangedEvent
            ' With no subscribers, as on an object that XmlSerializer has just built, the delegate
            ' is Nothing and no event is raised.
            If (Not (changedHandler) Is Nothing) Then
                ' Handlers run synchronously on the setter's thread with this instance as sender.
                ' A handler that throws therefore ends the setter after the new value is already
                ' stored.
                changedHandler(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
            End If
        End Sub
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.3130.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://svc.miljoeportalBBoringv200.jupiter.geus.dk/")>  _
    Partial Public Class waterSampleCreateResponse
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' Holds the receipt at Order 0, which is written before the read structure.
        ''' </summary>
        Private receiptStrukturField As receiptStruktur
        
        ''' <summary>
        ''' Holds the read structure at Order 1. Left Nothing, its element is omitted.
        ''' </summary>
        Private waterSampleReadStrukturField As waterSampleReadStruktur
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=0)>  _
        Public Property receiptStruktur() As receiptStruktur
            Get
                Return Me.receiptStrukturField
            End Get
            Set
                ' Replacing the child object raises an event here, but later edits made inside
                ' that child are announced only on the child, so listeners that need inner changes
                ' must subscribe to it.
                Me.receiptStrukturField = value
                Me.RaisePropertyChanged("receiptStruktur")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=1)>  _
        Public Property waterSampleReadStruktur() As waterSampleReadStruktur
            Get
                Return Me.waterSampleReadStrukturField
            End Get
            Set
                ' Assignment keeps the given reference; any later change to that object is visible
                ' through this property.
                Me.waterSampleReadStrukturField = value
                Me.RaisePropertyChanged("waterSampleReadStruktur")
            End Set
        End Property
        
        ''' <summary>
        ''' This class keeps its own event and raise helper because it inherits directly from Object
        ''' and shares no base with analysisStruktur.
        ''' </summary>
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            Dim changedHandler As System.ComponentModel.PropertyChangedEventHandler = Me.PropertyChangedEvent
            If (Not (changedHandler) Is Nothing) Then
                ' The property name passed in identifies which of the two members changed, either
                ' receiptStruktur or waterSampleReadStruktur.
                changedHandler(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
            End If
        End Sub
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.3130.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://svc.miljoeportalBBoringv200.jupiter.geus.dk/")>  _
    Partial Public Class waterSampleReadStruktur
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' The single member of the read structure, serialized as its only child element at Order
        ''' 0.
        ''' </summary>
        Private sampleIdentifierStrukturField As sampleIdentifierStruktur
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=0)>  _
        Public Property sampleIdentifierStruktur() As sampleIdentifierStruktur
            Get
                Return Me.sampleIdentifierStrukturField
            End Get
            Set
                ' No validation is done on the identifier object being assigned; Nothing simply
                ' leaves its element out.
                Me.sampleIdentifierStrukturField = value
                ' The event fires only when the whole identifier object is swapped, not when its
                ' contents change.
                Me.RaisePropertyChanged("sampleIdentifierStruktur")
            End Set
        End Property
        
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            Dim changedHandler As System.ComponentModel.PropertyChangedEventHandler = Me.PropertyChangedEvent
            ' Skips raising when nothing is subscribed, as in the other two data classes.
            If (Not (changedHandler) Is Nothing) Then
                changedHandler(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
            End If
        End Sub
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="WaterSampleCreate", WrapperNamespace:="http://svc.miljoeportalBBoringv200.jupiter.geus.dk/", IsWrapped:=true)>  _
    Partial Public Class WaterSampleCreateRequest
        
        '''<remarks/>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://svc.miljoeportalBBoringv200.jupiter.geus.dk/", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public waterSampleCreateStruktur As waterSampleCreateStruktur
        
        '''<remarks/>
        Public Sub New()
            ' The parameterless constructor leaves waterSampleCreateStruktur as Nothing until the
            ' caller assigns it.
            MyBase.New
        End Sub
        
        '''<remarks/>
        Public Sub New(ByVal waterSampleCreateStruktur As waterSampleCreateStruktur)
            ' IsWrapped set to true on the contract means the body member is placed inside a
            ' WaterSampleCreate element in the service namespace instead of appearing bare.
            MyBase.New
            ' The argument is assigned as is with no null check, so passing Nothing gives the same
            ' request as the parameterless constructor.
            Me.waterSampleCreateStruktur = waterSampleCreateStruktur
        End Sub
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="WaterSampleCreateResponse", WrapperNamespace:="http://svc.miljoeportalBBoringv200.jupiter.geus.dk/", IsWrapped:=true)>  _
    Partial Public Class WaterSampleCreateResponse1
        
        '''<remarks/>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://svc.miljoeportalBBoringv200.jupiter.geus.dk/", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public [return] As waterSampleCreateResponse
        
        '''<remarks/>
        Public Sub New()
            ' VB names are case-insensitive, so this message class could not also be called
            ' WaterSampleCreateResponse alongside the waterSampleCreateResponse data class.
            MyBase.New
        End Sub
        
        '''<remarks/>
        Public Sub New(ByVal [return] As waterSampleCreateResponse)
            MyBase.New
            ' The brackets escape the Return keyword. This member holds the response data class
            ' that a caller reads once the call completes.
            Me.[return] = [return]
        End Sub
    End Class
End Namespace
