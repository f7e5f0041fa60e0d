' Defines the data shapes exchanged by a BoreholeGeologyRead operation of a SOAP service. There
' are three XML-serializable record types (lithSamp, minerals, minorComps) and a request and a
' response message wrapper. Each record class keeps one private backing field per value and
' exposes it through a property whose setter stores the value and then raises PropertyChanged with
' the property's name, so bound views can refresh. XmlElement Order values fix the sequence in
' which XmlSerializer writes and expects child elements. The XmlIgnore'd ...Specified flags decide
' whether optional numeric and date values appear in the XML at all. The two message classes place
' one body part inside a named wrapper element for a WCF client.
Option Explicit On
Option Strict On

Imports System
Imports System.ServiceModel
Imports System.Xml.Serialization

Namespace BBoringTest20

#Region "Web Service References"

''' <summary>
''' Child elements of lithSamp are written Unqualified, without a namespace prefix, while the type
''' itself sits in the XmlType namespace. Serializable also allows formatter-based copying of the
''' private fields, including the Specified flags.
''' </summary>
<System.SerializableAttribute(), _
System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.3130.0"), _
System.Diagnostics.DebuggerStepThroughAttribute(), _
System.ComponentModel.DesignerCategoryAttribute("code"), _
System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://svc.miljoeportalBBoringv200.jupiter.geus.dk/")> _
Public Class lithSamp
    Inherits Object
    Implements System.ComponentModel.INotifyPropertyChanged

    ''' <summary>
    ''' Starts as Nothing. XmlSerializer leaves out a Nothing string element when writing, so an
    ''' unset value does not appear in the XML.
    ''' </summary>
    Private boreholeNoField As String

    ''' <summary>
    ''' bottomField and bottomFieldSpecified travel as a pair. The Double defaults to 0, and only
    ''' the flag tells whether that 0 is real data or absent.
    ''' </summary>
    Private bottomField As Double

    ''' <summary>
    ''' Defaults to False, so a freshly created lithSamp sends no bottom element until this flag is
    ''' turned on.
    ''' </summary>
    Private bottomFieldSpecified As Boolean

    Private calcareousField As String

    Private cementatioField As String

    Private classificaField As String

    Private colorField As String

    Private diagenesisField As String

    Private drillColSbField As String

    Private drillColorField As String

    Private drillDescrField As String

    Private drillRocktField As String

    Private drillSampleRefField As String

    Private grainShapeField As String

    Private hardnessField As String

    ''' <summary>
    ''' Defaults to Date.MinValue. It is paired with insertDateFieldSpecified so that an unset date
    ''' is left out rather than sent as that minimum value.
    ''' </summary>
    Private insertDateField As Date

    Private insertDateFieldSpecified As Boolean

    Private insertUserField As String

    Private munsellColorField As String

    Private otherDescrField As String

    Private remarksField As String

    Private rockSymbolField As String

    Private rockTypeField As String

    Private roundingField As String

    ''' <summary>
    ''' sampleBottom, sampleDep and sampleTop each follow the same value-plus-flag pattern as
    ''' bottom.
    ''' </summary>
    Private sampleBottomField As Double

    Private sampleBottomFieldSpecified As Boolean

    Private sampleDepField As Double

    Private sampleDepFieldSpecified As Boolean

    ''' <summary>
    ''' An Integer with no Specified partner, so it is always serialized. A missing element on input
    ''' leaves it at 0.
    ''' </summary>
    Private sampleNoField As Integer

    Private sampleTopField As Double

    Private sampleTopFieldSpecified As Boolean

    ''' <summary>
    ''' Unlike sampleNoField, this Integer has a Specified partner, so sampleType can be omitted
    ''' while sampleNo cannot.
    ''' </summary>
    Private sampleTypeField As Integer

    Private sampleTypeFieldSpecified As Boolean

    Private sortingField As String

    Private structureField As String

    Private textureField As String

    ''' <summary>
    ''' Unlike bottomField, this Double has no Specified flag, so top is always written, as 0 when
    ''' never set.
    ''' </summary>
    Private topField As Double

    Private totalDescrField As String

    Private trivialNamField As String

    Private updateDateField As Date

    Private updateDateFieldSpecified As Boolean

    Private updateUserField As String

    ''' <summary>
    ''' Order:=0 puts this element first. Once one member carries an Order, XmlSerializer requires
    ''' it on every serialized member, and the numbers must stay unique and follow the schema
    ''' sequence. Inserting a member means renumbering those after it.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=0)> _
    Public Property boreholeNo() As String
        Get
            Return Me.boreholeNoField
        End Get
        Set(value As String)
            ' The value is stored before notifying, so a PropertyChanged handler that reads
            ' boreholeNo already sees the new value. There is no equality check, so assigning the
            ' same value again still raises the event.
            Me.boreholeNoField = value
            Me.RaisePropertyChanged("boreholeNo")
        End Set
    End Property

    ''' <summary>
    ''' Setting bottom does not touch bottomSpecified. A caller that assigns a depth must also set
    ''' bottomSpecified = True, or XmlSerializer leaves the element out. When reading, the
    ''' serializer sets the flag to True if the element is present.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=1)> _
    Public Property bottom() As Double
        Get
            Return Me.bottomField
        End Get
        Set(value As Double)
            Me.bottomField = value
            Me.RaisePropertyChanged("bottom")
        End Set
    End Property

    ''' <summary>
    ''' XmlIgnore keeps the flag itself out of the XML. XmlSerializer links it to bottom purely by
    ''' the name pattern, so renaming either property breaks that link.
    ''' </summary>
    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property bottomSpecified() As Boolean
        Get
            Return Me.bottomFieldSpecified
        End Get
        Set(value As Boolean)
            Me.bottomFieldSpecified = value
            ' The flag raises its own notification, separate from the one for bottom. Setting both
            ' properties therefore produces two PropertyChanged events.
            Me.RaisePropertyChanged("bottomSpecified")
        End Set
    End Property

    <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=2)> _
    Public Property calcareous() As String
        Get
            Return Me.calcareousField
        End Get
        Set(value As String)
            Me.calcareousField = value
            Me.RaisePropertyChanged("calcareous")
        End Set
    End Property

    <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=3)> _
    Public Property cementatio() As String
        Get
            Return Me.cementatioField
        End Get
        Set(value As String)
            Me.cementatioField = value
            Me.RaisePropertyChanged("cementatio")
        End Set
    End Property

    <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=4)> _
    Public Property classifica() As String
        Get
            Return Me.classificaField
        End Get
        Set(value As String)
            Me.classificaField = value
            Me.RaisePropertyChanged("classifica")
        End Set
    End Property

    <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=5)> _
    Public Property color() As String
        Get
            Return Me.colorField
        End Get
        Set(value As String)
            Me.colorField = value
            Me.RaisePropertyChanged("color")
        End Set
    End Property

    <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=6)> _
    Public Property diagenesis() As String
        Get
            Return Me.diagenesisField
        End Get
        Set(value As String)
            Me.diagenesisField = value
            Me.RaisePropertyChanged("diagenesis")
        End Set
    End Property

    <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=7)> _
    Public Property drillColSb() As String
        Get
            Return Me.drillColSbField
        End Get
        Set(value As String)
            Me.drillColSbField = value
            Me.RaisePropertyChanged("drillColSb")
        End Set
    End Property

    <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=8)> _
    Public Property drillColor() As String
        Get
            Return Me.drillColorField
        End Get
        Set(value As String)
            Me.drillColorField = value
            Me.RaisePropertyChanged("drillColor")
        End Set
    End Property

    <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=9)> _
    Public Property drillDescr() As String
        Get
            Return Me.drillDescrField
        End Get
        Set(value As String)
            Me.drillDescrField = value
            Me.RaisePropertyChanged("drillDescr")
        End Set
    End Property

    <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=10)> _
    Public Property drillRockt() As String
        Get
            Return Me.drillRocktField
        End Get
        Set(value As String)
            Me.drillRocktField = value
            Me.RaisePropertyChanged("drillRockt")
        End Set
    End Property

    <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=11)> _
    Public Property drillSampleRef() As String
        Get
            Return Me.drillSampleRefField
        End Get
        Set(value As String)
            Me.drillSampleRefField = value
            Me.RaisePropertyChanged("drillSampleRef")
        End Set
    End Property

    <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=12)> _
    Public Property grainShape() As String
        Get
            Return Me.grainShapeField
        End Get
        Set(value As String)
            Me.grainShapeField = value
            Me.RaisePropertyChanged("grainShape")
        End Set
    End Property

    <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=13)> _
    Public Property hardness() As String
        Get
            Return Me.hardnessField
        End Get
        Set(value As String)
            Me.hardnessField = value
            Me.RaisePropertyChanged("hardness")
        End Set
    End Property

    ''' <summary>
    ''' Example: a lithSamp with insertDate set but insertDateSpecified left False produces XML with
    ''' no insertDate element. Setting the flag to True makes the element appear between hardness
    ''' (Order 13) and insertUser (Order 15).
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=14)> _
    Public Property insertDate() As Date
        Get
            Return Me.insertDateField
        End Get
        Set(value As Date)
            Me.insertDateField = value
            Me.RaisePropertyChanged("insertDate")
        End Set
    End Property

    ''' <summary>
    ''' Same name-pattern pairing as bottomSpecified, here for insertDate.
    ''' </summary>
    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property insertDateSpecified() As Boolean
        Get
            Return Me.insertDateFieldSpecified
        End Get
        Set(value As Boolean)
            Me.insertDateFieldSpecified = value
            Me.RaisePropertyChanged("insertDateSpecified")
        End Set
    End Property

    <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=15)> _
    Public Property insertUser() As String
        Get
            Return Me.insertUserField
        End Get
        Set(value As String)
            Me.insertUserField = value
            Me.RaisePropertyChanged("insertUser")
        End Set
    End Property

    <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=16)> _
    Public Property munsellColor() As String
        Get
            Return Me.munsellColorField
        End Get
        Set(value As String)
            Me.munsellColorField = value
            Me.RaisePropertyChanged("munsellColor")
        End Set
    End Property

    <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=17)> _
    Public Property otherDescr() As String
        Get
            Return Me.otherDescrField
        End Get
        Set(value As String)
            Me.otherDescrField = value
            Me.RaisePropertyChanged("otherDescr")
        End Set
    End Property

    <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=18)> _
    Public Property remarks() As String
        Get
            Return Me.remarksField
        End Get
        Set(value As String)
            Me.remarksField = value
            Me.RaisePropertyChanged("remarks")
        End Set
    End Property

    <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=19)> _
    Public Property rockSymbol() As String
        Get
            Return Me.rockSymbolField
        End Get
        Set(value As String)
            Me.rockSymbolField = value
            Me.RaisePropertyChanged("rockSymbol")
        End Set
    End Property

    <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=20)> _
    Public Property rockType() As String
        Get
            Return Me.rockTypeField
        End Get
        Set(value As String)
            Me.rockTypeField = value
            Me.RaisePropertyChanged("rockType")
        End Set
    End Property

    <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=21)> _
    Public Property rounding() As String
        Get
            Return Me.roundingField
        End Get
        Set(value As String)
            Me.roundingField = value
            Me.RaisePropertyChanged("rounding")
        End Set
    End Property

    ''' <summary>
    ''' Order 22. Omitted unless sampleBottomSpecified is True, like the other flagged Doubles.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=22)> _
    Public Property sampleBottom() As Double
        Get
            Return Me.sampleBottomField
        End Get
        Set(value As Double)
            Me.sampleBottomField = value
            Me.RaisePropertyChanged("sampleBottom")
        End Set
    End Property

    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property sampleBottomSpecified() As Boolean
        Get
            Return Me.sampleBottomFieldSpecified
        End Get
        Set(value As Boolean)
            Me.sampleBottomFieldSpecified = value
            Me.RaisePropertyChanged("sampleBottomSpecified")
        End Set
    End Property

    <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=23)> _
    Public Property sampleDep() As Double
        Get
            Return Me.sampleDepField
        End Get
        Set(value As Double)
            Me.sampleDepField = value
            Me.RaisePropertyChanged("sampleDep")
        End Set
    End Property

    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property sampleDepSpecified() As Boolean
        Get
            Return Me.sampleDepFieldSpecified
        End Get
        Set(value As Boolean)
            Me.sampleDepFieldSpecified = value
            Me.RaisePropertyChanged("sampleDepSpecified")
        End Set
    End Property

    ''' <summary>
    ''' Order 24. With no sampleNoSpecified, this element is always present in output, even when it
    ''' holds 0.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=24)> _
    Public Property sampleNo() As Integer
        Get
            Return Me.sampleNoField
        End Get
        Set(value As Integer)
            Me.sampleNoField = value
            Me.RaisePropertyChanged("sampleNo")
        End Set
    End Property

    <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=25)> _
    Public Property sampleTop() As Double
        Get
            Return Me.sampleTopField
        End Get
        Set(value As Double)
            Me.sampleTopField = value
            Me.RaisePropertyChanged("sampleTop")
        End Set
    End Property

    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property sampleTopSpecified() As Boolean
        Get
            Return Me.sampleTopFieldSpecified
        End Get
        Set(value As Boolean)
            Me.sampleTopFieldSpecified = value
            Me.RaisePropertyChanged("sampleTopSpecified")
        End Set
    End Property

    ''' <summary>
    ''' Order 26. Written only when sampleTypeSpecified is True, unlike sampleNo two places before
    ''' it.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=26)> _
    Public Property sampleType() As Integer
        Get
            Return Me.sampleTypeField
        End Get
        Set(value As Integer)
            Me.sampleTypeField = value
            Me.RaisePropertyChanged("sampleType")
        End Set
    End Property

    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property sampleTypeSpecified() As Boolean
        Get
            Return Me.sampleTypeFieldSpecified
        End Get
        Set(value As Boolean)
            Me.sampleTypeFieldSpecified = value
            Me.RaisePropertyChanged("sampleTypeSpecified")
        End Set
    End Property

    <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=27)> _
    Public Property sorting() As String
        Get
            Return Me.sortingField
        End Get
        Set(value As String)
            Me.sortingField = value
            Me.RaisePropertyChanged("sorting")
        End Set
    End Property

    ''' <summary>
    ''' The brackets escape the Visual Basic keyword Structure. Both the property name and the XML
    ''' element name are structure, which is why the notification string below carries no brackets.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=28)> _
    Public Property [structure]() As String
        Get
            Return Me.structureField
        End Get
        Set(value As String)
            Me.structureField = value
            Me.RaisePropertyChanged("structure")
        End Set
    End Property

    <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=29)> _
    Public Property texture() As String
        Get
            Return Me.textureField
        End Get
        Set(value As String)
            Me.textureField = value
            Me.RaisePropertyChanged("texture")
        End Set
    End Property

    ''' <summary>
    ''' Order 30. This element is always written because it has no Specified flag; it is 0 when
    ''' never assigned.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=30)> _
    Public Property top() As Double
        Get
            Return Me.topField
        End Get
        Set(value As Double)
            Me.topField = value
            Me.RaisePropertyChanged("top")
        End Set
    End Property

    <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=31)> _
    Public Property totalDescr() As String
        Get
            Return Me.totalDescrField
        End Get
        Set(value As String)
            Me.totalDescrField = value
            Me.RaisePropertyChanged("totalDescr")
        End Set
    End Property

    <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=32)> _
    Public Property trivialNam() As String
        Get
            Return Me.trivialNamField
        End Get
        Set(value As String)
            Me.trivialNamField = value
            Me.RaisePropertyChanged("trivialNam")
        End Set
    End Property

    ''' <summary>
    ''' Order 33. Written only when updateDateSpecified is True. It follows the same pattern as
    ''' insertDate.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=33)> _
    Public Property updateDate() As Date
        Get
            Return Me.updateDateField
        End Get
        Set(value As Date)
            Me.updateDateField = value
            Me.RaisePropertyChanged("updateDate")
        End Set
    End Property

    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property updateDateSpecified() As Boolean
        Get
            Return Me.updateDateFieldSpecified
        End Get
        Set(value As Boolean)
            Me.updateDateFieldSpecified = value
            Me.RaisePropertyChanged("updateDateSpecified")
        End Set
    End Property

    ''' <summary>
    ''' Order 34 is the last element, so anything appended to this type needs Order 35 or higher.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=34)> _
    Public Property updateUser() As String
        Get
            Return Me.updateUserField
        End Get
        Set(value As String)
            Me.updateUserField = value
            Me.RaisePropertyChanged("updateUser")
        End Set
    End Property

    ''' <summary>
    ''' Declared with Implements INotifyPropertyChanged.PropertyChanged so binding code finds it
    ''' through the interface. Listeners compare the name string, so each setter's string must match
    ''' its property name exactly.
    ''' </summary>
    Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged

    ''' <summary>
    ''' RaiseEvent does nothing when no handler is attached, so every setter can call this
    ''' unconditionally, including while XmlSerializer fills a new object during reading. Protected
    ''' lets a derived class raise notifications for its own members.
    ''' </summary>
    Protected Sub RaisePropertyChanged(propertyName As String)
        RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
    End Sub
End Class

''' <summary>
''' Same pattern as lithSamp, with fewer values. It has its own boreholeNo and sampleNo properties
''' along with a mineral number and type.
''' </summary>
<System.SerializableAttribute(), _
System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.3130.0"), _
System.Diagnostics.DebuggerStepThroughAttribute(), _
System.ComponentModel.DesignerCategoryAttribute("code"), _
System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://svc.miljoeportalBBoringv200.jupiter.geus.dk/")> _
Public Class minerals
    Inherits Object
    Implements System.ComponentModel.INotifyPropertyChanged

    ''' <summary>
    ''' The amount is held as text rather than a number, so no Specified flag is needed. Nothing
    ''' means the element is omitted.
    ''' </summary>
    Private amountField As String

    Private boreholeNoField As String

    Private insertDateField As Date

    Private insertDateFieldSpecified As Boolean

    Private insertUserField As String

    ''' <summary>
    ''' An Integer without a Specified flag, so mineralNo is always written and defaults to 0.
    ''' </summary>
    Private mineralNoField As Integer

    Private mineralTypeField As String

    Private sampleNoField As Integer

    Private updateDateField As Date

    Private updateDateFieldSpecified As Boolean

    Private updateUserField As String

    ''' <summary>
    ''' Order numbering is per type, so amount comes first here even though lithSamp starts with
    ''' boreholeNo.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=0)> _
    Public Property amount() As String
        Get
            Return Me.amountField
        End Get
        Set(value As String)
            Me.amountField = value
            Me.RaisePropertyChanged("amount")
        End Set
    End Property

    <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=1)> _
    Public Property boreholeNo() As String
        Get
            Return Me.boreholeNoField
        End Get
        Set(value As String)
            Me.boreholeNoField = value
            Me.RaisePropertyChanged("boreholeNo")
        End Set
    End Property

    ''' <summary>
    ''' Order 2. Written only when insertDateSpecified is True, so a default Date.MinValue is never
    ''' sent by accident.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=2)> _
    Public Property insertDate() As Date
        Get
            Return Me.insertDateField
        End Get
        Set(value As Date)
            Me.insertDateField = value
            Me.RaisePropertyChanged("insertDate")
        End Set
    End Property

    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property insertDateSpecified() As Boolean
        Get
            Return Me.insertDateFieldSpecified
        End Get
        Set(value As Boolean)
            Me.insertDateFieldSpecified = value
            Me.RaisePropertyChanged("insertDateSpecified")
        End Set
    End Property

    <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=3)> _
    Public Property insertUser() As String
        Get
            Return Me.insertUserField
        End Get
        Set(value As String)
            Me.insertUserField = value
            Me.RaisePropertyChanged("insertUser")
        End Set
    End Property

    ''' <summary>
    ''' Always present in output. A missing element on input leaves 0.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=4)> _
    Public Property mineralNo() As Integer
        Get
            Return Me.mineralNoField
        End Get
        Set(value As Integer)
            Me.mineralNoField = value
            Me.RaisePropertyChanged("mineralNo")
        End Set
    End Property

    <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=5)> _
    Public Property mineralType() As String
        Get
            Return Me.mineralTypeField
        End Get
        Set(value As String)
            Me.mineralTypeField = value
            Me.RaisePropertyChanged("mineralType")
        End Set
    End Property

    ''' <summary>
    ''' Order 6, always written. The name and type match lithSamp.sampleNo, but this is a separate
    ''' field with its own notification.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=6)> _
    Public Property sampleNo() As Integer
        Get
            Return Me.sampleNoField
        End Get
        Set(value As Integer)
            Me.sampleNoField = value
            Me.RaisePropertyChanged("sampleNo")
        End Set
    End Property

    ''' <summary>
    ''' Order 7. Paired with updateDateSpecified, as in lithSamp.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=7)> _
    Public Property updateDate() As Date
        Get
            Return Me.updateDateField
        End Get
        Set(value As Date)
            Me.updateDateField = value
            Me.RaisePropertyChanged("updateDate")
        End Set
    End Property

    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property updateDateSpecified() As Boolean
        Get
            Return Me.updateDateFieldSpecified
        End Get
        Set(value As Boolean)
            Me.updateDateFieldSpecified = value
            Me.RaisePropertyChanged("updateDateSpecified")
        End Set
    End Property

    <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=8)> _
    Public Property updateUser() As String
        Get
            Return Me.updateUserField
        End Get
        Set(value As String)
            Me.updateUserField = value
            Me.RaisePropertyChanged("updateUser")
        End Set
    End Property

    ''' <summary>
    ''' A separate event per class. A handler on a lithSamp hears nothing about changes to minerals
    ''' objects.
    ''' </summary>
    Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged

    ''' <summary>
    ''' Identical helper to the one in lithSamp. It raises with Me as sender, so a handler can tell
    ''' which minerals instance changed.
    ''' </summary>
    Protected Sub RaisePropertyChanged(propertyName As String)
        RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
    End Sub
End Class

''' <summary>
''' Same pattern again for minorComps. The only text values specific to this type are degreeOfMixing
''' and minorCompType.
''' </summary>
<System.SerializableAttribute(), _
System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.3130.0"), _
System.Diagnostics.DebuggerStepThroughAttribute(), _
System.ComponentModel.DesignerCategoryAttribute("code"), _
System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://svc.miljoeportalBBoringv200.jupiter.geus.dk/")> _
Public Class minorComps
    Inherits Object
    Implements System.ComponentModel.INotifyPropertyChanged

    Private boreholeNoField As String

    ''' <summary>
    ''' Text, not numeric, so it has no Specified flag. A Nothing value is left out of the XML.
    ''' </summary>
    Private degreeOfMixingField As String

    Private insertDateField As Date

    Private insertDateFieldSpecified As Boolean

    Private insertUserField As String

    ''' <summary>
    ''' Integer, always serialized. Its element order is 4.
    ''' </summary>
    Private minorCompNoField As Integer

    Private minorCompTypeField As String

    Private sampleNoField As Integer

    Private updateDateField As Date

    Private updateDateFieldSpecified As Boolean

    Private updateUserField As String

    ''' <summary>
    ''' Order:=0. As in the other record classes, every serialized member carries an Order, so all
    ''' of them must keep one.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=0)> _
    Public Property boreholeNo() As String
        Get
            Return Me.boreholeNoField
        End Get
        Set(value As String)
            Me.boreholeNoField = value
            Me.RaisePropertyChanged("boreholeNo")
        End Set
    End Property

    <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=1)> _
    Public Property degreeOfMixing() As String
        Get
            Return Me.degreeOfMixingField
        End Get
        Set(value As String)
            Me.degreeOfMixingField = value
            Me.RaisePropertyChanged("degreeOfMixing")
        End Set
    End Property

    <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=2)> _
    Public Property insertDate() As Date
        Get
            Return Me.insertDateField
        End Get
        Set(value As Date)
            Me.insertDateField = value
            Me.RaisePropertyChanged("insertDate")
        End Set
    End Property

    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property insertDateSpecified() As Boolean
        Get
            Return Me.insertDateFieldSpecified
        End Get
        Set(value As Boolean)
            Me.insertDateFieldSpecified = value
            Me.RaisePropertyChanged("insertDateSpecified")
        End Set
    End Property

    <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=3)> _
    Public Property insertUser() As String
        Get
            Return Me.insertUserField
        End Get
        Set(value As String)
            Me.insertUserField = value
            Me.RaisePropertyChanged("insertUser")
        End Set
    End Property

    ''' <summary>
    ''' Order 4. Always present in output, as 0 when never assigned.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=4)> _
    Public Property minorCompNo() As Integer
        Get
            Return Me.minorCompNoField
        End Get
        Set(value As Integer)
            Me.minorCompNoField = value
            Me.RaisePropertyChanged("minorCompNo")
        End Set
    End Property

    <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=5)> _
    Public Property minorCompType() As String
        Get
            Return Me.minorCompTypeField
        End Get
        Set(value As String)
            Me.minorCompTypeField = value
            Me.RaisePropertyChanged("minorCompType")
        End Set
    End Property

    <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=6)> _
    Public Property sampleNo() As Integer
        Get
            Return Me.sampleNoField
        End Get
        Set(value As Integer)
            Me.sampleNoField = value
            Me.RaisePropertyChanged("sampleNo")
        End Set
    End Property

    ''' <summary>
    ''' Order 7. Omitted unless updateDateSpecified is True.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=7)> _
    Public Property updateDate() As Date
        Get
            Return Me.updateDateField
        End Get
        Set(value As Date)
            Me.updateDateField = value
            Me.RaisePropertyChanged("updateDate")
        End Set
    End Property

    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property updateDateSpecified() As Boolean
        Get
            Return Me.updateDateFieldSpecified
        End Get
        Set(value As Boolean)
            Me.updateDateFieldSpecified = value
            Me.RaisePropertyChanged("updateDateSpecified")
        End Set
    End Property

    ''' <summary>
    ''' Order 8, the last element of minorComps.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=8)> _
    Public Property updateUser() As String
        Get
            Return Me.updateUserField
        End Get
        Set(value As String)
            Me.updateUserField = value
            Me.RaisePropertyChanged("updateUser")
        End Set
    End Property

    ''' <summary>
    ''' Implements the interface event so WPF or Windows Forms binding can subscribe without knowing
    ''' the concrete type.
    ''' </summary>
    Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged

    ''' <summary>
    ''' Raises with Me as sender and the given name. Nothing is checked, so a misspelled name still
    ''' raises but listeners will not match it.
    ''' </summary>
    Protected Sub RaisePropertyChanged(propertyName As String)
        RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
    End Sub
End Class

''' <summary>
''' Message contract for the request. IsWrapped True makes WCF place the body member inside a
''' BoreholeGeologyRead element in the given namespace instead of sending it bare. EditorBrowsable
''' Advanced hides the class from default IntelliSense lists.
''' </summary>
<System.Diagnostics.DebuggerStepThroughAttribute(), _
System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"), _
System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced), _
System.ServiceModel.MessageContractAttribute(WrapperName:="BoreholeGeologyRead", WrapperNamespace:="http://svc.miljoeportalBBoringv200.jupiter.geus.dk/", _
IsWrapped:=True)> _
Public Class BoreholeGeologyReadRequest

    ''' <summary>
    ''' Order 0 fixes its place inside the wrapper. Unqualified form writes the element without a
    ''' namespace prefix, while the MessageBodyMember namespace applies to the part.
    ''' </summary>
    <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://svc.miljoeportalBBoringv200.jupiter.geus.dk/", Order:=0), _
    System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> _
    Public boreholeGeologyReadStruktur As boreholeGeologyReadStruktur

    ''' <summary>
    ''' A parameterless constructor lets the serializer create an empty instance.
    ''' boreholeGeologyReadStruktur stays Nothing until it is assigned.
    ''' </summary>
    Public Sub New()
        MyBase.New()
    End Sub

    ''' <summary>
    ''' Convenience constructor that fills the single body part in one step.
    ''' </summary>
    Public Sub New(boreholeGeologyReadStruktur As boreholeGeologyReadStruktur)
        MyBase.New()
        ' Me. is needed because the parameter has the same name as the field and would otherwise
        ' hide it.
        Me.boreholeGeologyReadStruktur = boreholeGeologyReadStruktur
    End Sub
End Class

''' <summary>
''' Response message wrapper. The wrapper element is named BoreholeGeologyReadResponse, but Visual
''' Basic names ignore case. The suffix keeps this class distinct from the
''' boreholeGeologyReadResponse type of its [return] member.
''' </summary>
<System.Diagnostics.DebuggerStepThroughAttribute(), _
System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"), _
System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced), _
System.ServiceModel.MessageContractAttribute(WrapperName:="BoreholeGeologyReadResponse", WrapperNamespace:="http://svc.miljoeportalBBoringv200.jupiter.geus.dk/", _
IsWrapped:=True)> _
Public Class BoreholeGeologyReadResponse1

    ''' <summary>
    ''' The brackets escape the keyword Return. The body part and its XML element are both named
    ''' return.
    ''' </summary>
    <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://svc.miljoeportalBBoringv200.jupiter.geus.dk/", Order:=0), _
    System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> _
    Public [return] As boreholeGeologyReadResponse

    ''' <summary>
    ''' Used when the message is read from the wire. [return] stays Nothing until it is filled.
    ''' </summary>
    Public Sub New()
        MyBase.New()
    End Sub

    ''' <summary>
    ''' Takes the result object directly, so a caller can build a response with its body already
    ''' set.
    ''' </summary>
    Public Sub New([return] As boreholeGeologyReadResponse)
        MyBase.New()
        ' Me.[return] refers to the field; the bare [return] refers to the parameter of the same
        ' name.
        Me.[return] = [return]
    End Sub
End Class

#End Region

End Namespace
