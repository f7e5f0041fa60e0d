' Defines the XML data classes used to exchange locality records in a fixed XML namespace.
' localityReadStruktur carries the identifiers for a lookup. localityReadResponse wraps the
' returned localityContentStruktur together with a receiptStruktur that describes the outcome.
' Each class keeps its state in private backing fields and exposes it through properties whose
' XmlElement Order fixes the element sequence. Every setter raises PropertyChanged. Value-type
' members that may be absent are paired with an XmlIgnore'd ...Specified flag, which XmlSerializer
' reads when writing and sets when reading, so callers must assign a value and its flag together.
Imports System.ComponentModel
Imports System.Xml.Serialization

Namespace BBoringTest20
    
    ''' <summary>
    ''' The XmlType attribute places the type in the service namespace. Every member's Form
    ''' Unqualified means its child elements are written without a namespace and must arrive without
    ''' one on read. XmlSerializer matches children only in their declared Order, 0 through 23 here,
    ''' so reordering or inserting properties changes the wire format. DebuggerStepThrough makes the
    ''' debugger step over all of these accessors.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.3130.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://svc.miljoeportalBBoringv200.jupiter.geus.dk/")>  _
    Public Class localityContentStruktur
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' Backing fields hold the raw values. Every value-type field except
        ''' municipalityno2007Field, utmZoneField, xUtmField and yUtmField has a matching
        ''' ...FieldSpecified flag deciding whether it is serialized.
        ''' </summary>
        Private addressField As String
        
        ''' <summary>
        ''' Serialized as one repeated borholeNos element per array entry with no wrapper element.
        ''' Because IsNullable is True, a Nothing entry is written as an empty element marked
        ''' xsi:nil rather than being dropped, so entry positions survive a round trip.
        ''' </summary>
        Private borholeNosField() As String
        
        Private dataOwnerField As String
        
        Private datumField As String
        
        ''' <summary>
        ''' Stays at Date.MinValue when never assigned. It reaches the XML only when
        ''' endDateFieldSpecified is True, so the default never appears on the wire by itself.
        ''' </summary>
        Private endDateField As Date
        
        Private endDateFieldSpecified As Boolean
        
        Private insertDateField As Date
        
        Private insertDateFieldSpecified As Boolean
        
        Private insertUserField As String
        
        ''' <summary>
        ''' An Integer cannot be Nothing, so a missing id shows up as 0 here with
        ''' localityIdFieldSpecified False. The flag, not the zero, tells an absent id apart from a
        ''' real id of 0.
        ''' </summary>
        Private localityIdField As Integer
        
        Private localityIdFieldSpecified As Boolean
        
        Private localityIdSYSField As String
        
        Private localityIdentField As String
        
        ''' <summary>
        ''' Has no Specified flag, so it is always serialized, as 0 when never assigned.
        ''' </summary>
        Private municipalityno2007Field As Integer
        
        ''' <summary>
        ''' Entries are Nullable so individual items can be Nothing. For example, {1, Nothing, 3} is
        ''' written as three plants elements, the middle one nil, and reads back as the same three
        ''' entries.
        ''' </summary>
        Private plantsField() As System.Nullable(Of Integer)
        
        Private postalcodeField As Integer
        
        Private postalcodeFieldSpecified As Boolean
        
        ''' <summary>
        ''' Same repeated-element and nil handling as plantsField, under the element name
        ''' sampleSiteIds.
        ''' </summary>
        Private sampleSiteIdsField() As System.Nullable(Of Integer)
        
        Private startDateField As Date
        
        Private startDateFieldSpecified As Boolean
        
        Private titleField As String
        
        Private townField As String
        
        Private updateDateField As Date
        
        Private updateDateFieldSpecified As Boolean
        
        Private updateUserField As String
        
        ''' <summary>
        ''' utmZoneField, xUtmField and yUtmField have no Specified flag, so they are always
        ''' written, as 0 when never set. Only the Euref89 coordinates can be left out.
        ''' </summary>
        Private utmZoneField As Integer
        
        Private xUtmField As Double
        
        Private xUtm32Euref89Field As Double
        
        Private xUtm32Euref89FieldSpecified As Boolean
        
        Private yUtmField As Double
        
        Private yUtm32Euref89Field As Double
        
        Private yUtm32Euref89FieldSpecified As Boolean
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=0)>  _
        Public Property address() As String
            Get
                Return Me.addressField
            End Get
            Set
                ' Each setter stores first and then notifies, with no comparison to the old value.
                ' Assigning an identical value still raises PropertyChanged, and so does every
                ' assignment XmlSerializer makes while reading.
                Me.addressField = value
                Me.RaisePropertyChanged("address")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute("borholeNos", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, IsNullable:=true, Order:=1)>  _
        Public Property borholeNos() As String()
            Get
                Return Me.borholeNosField
            End Get
            Set
                ' Stores the array reference as passed. Editing entries of that array later
                ' changes this object's data but raises no PropertyChanged, because only
                ' reassignment goes through this setter.
                Me.borholeNosField = value
                Me.RaisePropertyChanged("borholeNos")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=2)>  _
        Public Property dataOwner() As String
            Get
                Return Me.dataOwnerField
            End Get
            Set
                Me.dataOwnerField = value
                Me.RaisePropertyChanged("dataOwner")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=3)>  _
        Public Property datum() As String
            Get
                Return Me.datumField
            End Get
            Set
                Me.datumField = value
                Me.RaisePropertyChanged("datum")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=4)>  _
        Public Property endDate() As Date
            Get
                Return Me.endDateField
            End Get
            Set
                ' Assigning endDate leaves endDateSpecified unchanged. Unless the flag is also set
                ' to True, the new date is silently left out when the object is serialized.
                Me.endDateField = value
                Me.RaisePropertyChanged("endDate")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property endDateSpecified() As Boolean
            Get
                ' When writing, XmlSerializer emits endDate only if this is True. When reading, it
                ' sets this to True as soon as an endDate element is present. False after
                ' deserialization therefore means the element was absent, and endDate still holds
                ' Date.MinValue.
                Return Me.endDateFieldSpecified
            End Get
            Set
                Me.endDateFieldSpecified = value
                Me.RaisePropertyChanged("endDateSpecified")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=5)>  _
        Public Property insertDate() As Date
            Get
                Return Me.insertDateField
            End Get
            Set
                ' Follows the same pairing as endDate: the value is serialized only while
                ' insertDateSpecified is True.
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
                ' Raises its own notification only. Toggling this flag does not notify listeners
                ' of insertDate even though it changes whether that value is sent.
                Me.insertDateFieldSpecified = value
                Me.RaisePropertyChanged("insertDateSpecified")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=6)>  _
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
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=7)>  _
        Public Property localityId() As Integer
            Get
                Return Me.localityIdField
            End Get
            Set
                ' The id is written only while localityIdSpecified is True, so setting it here
                ' alone is not enough to send it.
                Me.localityIdField = value
                Me.RaisePropertyChanged("localityId")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property localityIdSpecified() As Boolean
            Get
                Return Me.localityIdFieldSpecified
            End Get
            Set
                Me.localityIdFieldSpecified = value
                Me.RaisePropertyChanged("localityIdSpecified")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=8)>  _
        Public Property localityIdSYS() As String
            Get
                ' With no explicit element name, the element is named after the property,
                ' localityIdSYS with upper-case SYS. XML names are case-sensitive, so this element
                ' does not match the localityIdSys element of localityReadStruktur.
                Return Me.localityIdSYSField
            End Get
            Set
                Me.localityIdSYSField = value
                Me.RaisePropertyChanged("localityIdSYS")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=9)>  _
        Public Property localityIdent() As String
            Get
                Return Me.localityIdentField
            End Get
            Set
                Me.localityIdentField = value
                Me.RaisePropertyChanged("localityIdent")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=10)>  _
        Public Property municipalityno2007() As Integer
            Get
                Return Me.municipalityno2007Field
            End Get
            Set
                ' Always written, as no Specified flag exists for it. A stored 0 is
                ' indistinguishable on the wire from an explicitly sent 0.
                Me.municipalityno2007Field = value
                Me.RaisePropertyChanged("municipalityno2007")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute("plants", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, IsNullable:=true, Order:=11)>  _
        Public Property plants() As System.Nullable(Of Integer)()
            Get
                Return Me.plantsField
            End Get
            Set
                ' A Nothing array writes no plants elements at all, while Nothing entries inside a
                ' non-empty array are written as nil elements.
                Me.plantsField = value
                Me.RaisePropertyChanged("plants")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=12)>  _
        Public Property postalcode() As Integer
            Get
                Return Me.postalcodeField
            End Get
            Set
                ' Same value-and-flag pairing as endDate: postalcode is sent only when
                ' postalcodeSpecified is True. After a read, a False flag means the 0 here was not
                ' supplied.
                Me.postalcodeField = value
                Me.RaisePropertyChanged("postalcode")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property postalcodeSpecified() As Boolean
            Get
                Return Me.postalcodeFieldSpecified
            End Get
            Set
                Me.postalcodeFieldSpecified = value
                Me.RaisePropertyChanged("postalcodeSpecified")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute("sampleSiteIds", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, IsNullable:=true, Order:=13)>  _
        Public Property sampleSiteIds() As System.Nullable(Of Integer)()
            Get
                Return Me.sampleSiteIdsField
            End Get
            Set
                Me.sampleSiteIdsField = value
                Me.RaisePropertyChanged("sampleSiteIds")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=14)>  _
        Public Property startDate() As Date
            Get
                Return Me.startDateField
            End Get
            Set
                ' startDate follows the endDate pattern, controlled by startDateSpecified.
                Me.startDateField = value
                Me.RaisePropertyChanged("startDate")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property startDateSpecified() As Boolean
            Get
                Return Me.startDateFieldSpecified
            End Get
            Set
                Me.startDateFieldSpecified = value
                Me.RaisePropertyChanged("startDateSpecified")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=15)>  _
        Public Property title() As String
            Get
                Return Me.titleField
            End Get
            Set
                Me.titleField = value
                Me.RaisePropertyChanged("title")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=16)>  _
        Public Property town() As String
            Get
                Return Me.townField
            End Get
            Set
                Me.townField = value
                Me.RaisePropertyChanged("town")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=17)>  _
        Public Property updateDate() As Date
            Get
                Return Me.updateDateField
            End Get
            Set
                ' updateDate follows the endDate pattern, controlled by updateDateSpecified.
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
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=18)>  _
        Public Property updateUser() As String
            Get
                Return Me.updateUserField
            End Get
            Set
                Me.updateUserField = value
                Me.RaisePropertyChanged("updateUser")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=19)>  _
        Public Property utmZone() As Integer
            Get
                Return Me.utmZoneField
            End Get
            Set
                ' Always serialized, as 0 when never set, because it has no Specified flag.
                Me.utmZoneField = value
                Me.RaisePropertyChanged("utmZone")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=20)>  _
        Public Property XUtm() As Double
            Get
                Return Me.xUtmField
            End Get
            Set
                ' The element and the notification both use the property name XUtm with an
                ' upper-case X, not the field name. Bindings listening for a property name must
                ' use XUtm.
                Me.xUtmField = value
                Me.RaisePropertyChanged("XUtm")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=21)>  _
        Public Property XUtm32Euref89() As Double
            Get
                Return Me.xUtm32Euref89Field
            End Get
            Set
                ' Sent only when XUtm32Euref89Specified is True, unlike XUtm, which is always
                ' sent.
                Me.xUtm32Euref89Field = value
                Me.RaisePropertyChanged("XUtm32Euref89")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property XUtm32Euref89Specified() As Boolean
            Get
                Return Me.xUtm32Euref89FieldSpecified
            End Get
            Set
                ' When reading, set to True only if an XUtm32Euref89 element was present. Check it
                ' before treating a 0 coordinate as real.
                Me.xUtm32Euref89FieldSpecified = value
                Me.RaisePropertyChanged("XUtm32Euref89Specified")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=22)>  _
        Public Property YUtm() As Double
            Get
                Return Me.yUtmField
            End Get
            Set
                ' Always serialized, like XUtm.
                Me.yUtmField = value
                Me.RaisePropertyChanged("YUtm")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=23)>  _
        Public Property YUtm32Euref89() As Double
            Get
                Return Me.yUtm32Euref89Field
            End Get
            Set
                ' Paired with YUtm32Euref89Specified in the same way as the X coordinate.
                Me.yUtm32Euref89Field = value
                Me.RaisePropertyChanged("YUtm32Euref89")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property YUtm32Euref89Specified() As Boolean
            Get
                Return Me.yUtm32Euref89FieldSpecified
            End Get
            Set
                Me.yUtm32Euref89FieldSpecified = value
                Me.RaisePropertyChanged("YUtm32Euref89Specified")
            End Set
        End Property
        
        ''' <summary>
        ''' Handlers attached here receive the exact property name passed by each setter, including
        ''' the names of the ...Specified flags.
        ''' </summary>
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        ''' <summary>
        ''' Protected, so derived classes can raise notifications for their own members. VB
        ''' RaiseEvent does nothing and throws nothing when no handler is attached, so setters work
        ''' on an object nobody observes.
        ''' </summary>
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End Sub
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.3130.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://svc.miljoeportalBBoringv200.jupiter.geus.dk/")>  _
    Public Class localityReadResponse
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' Written first as Order 0, before the receipt. When this reference is Nothing, the
        ''' element is omitted rather than written as nil, because IsNullable is not set.
        ''' </summary>
        Private localityField As localityContentStruktur
        
        ''' <summary>
        ''' The field's type and its property share the name receiptStruktur, so the element is
        ''' named receiptStruktur. When reading, this stays Nothing if the element is missing, so
        ''' callers should test it before reading result fields.
        ''' </summary>
        Private receiptStrukturField As receiptStruktur
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=0)>  _
        Public Property locality() As localityContentStruktur
            Get
                Return Me.localityField
            End Get
            Set
                ' Replacing the whole locality raises PropertyChanged here. Later changes inside
                ' the assigned object are reported only by that object's own event.
                Me.localityField = value
                Me.RaisePropertyChanged("locality")
            End Set
        End Property
        
        '''<remarks/>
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
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://svc.miljoeportalBBoringv200.jupiter.geus.dk/")>  _
    Public Class receiptStruktur
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' Describes the outcome of a call in four elements, in Order resultActor, resultCode,
        ''' resultDetail, resultReason. Only resultCode is a value type, so only it carries a
        ''' Specified flag.
        ''' </summary>
        Private resultActorField As String
        
        ''' <summary>
        ''' Defaults to 0 and is not trusted alone: resultCodeFieldSpecified records whether a code
        ''' was actually sent or received.
        ''' </summary>
        Private resultCodeField As Integer
        
        Private resultCodeFieldSpecified As Boolean
        
        Private resultDetailField As String
        
        Private resultReasonField As String
        
        '''<remarks/>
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
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=1)>  _
        Public Property resultCode() As Integer
            Get
                Return Me.resultCodeField
            End Get
            Set
                ' Setting a code does not set resultCodeSpecified. The code is omitted on write
                ' until the flag is also True.
                Me.resultCodeField = value
                Me.RaisePropertyChanged("resultCode")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property resultCodeSpecified() As Boolean
            Get
                ' After a read, False means the response carried no resultCode element, so the 0
                ' in resultCode is a default and not a returned code.
                Return Me.resultCodeFieldSpecified
            End Get
            Set
                Me.resultCodeFieldSpecified = value
                Me.RaisePropertyChanged("resultCodeSpecified")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=2)>  _
        Public Property resultDetail() As String
            Get
                Return Me.resultDetailField
            End Get
            Set
                ' String results need no flag: Nothing is simply not written, and a missing
                ' element leaves the property Nothing on read.
                Me.resultDetailField = value
                Me.RaisePropertyChanged("resultDetail")
            End Set
        End Property
        
        '''<remarks/>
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
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.3130.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://svc.miljoeportalBBoringv200.jupiter.geus.dk/")>  _
    Public Class localityReadStruktur
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' Identifies a locality either by this integer id or by the string localityIdSys, or by
        ''' both. Each is sent independently of the other.
        ''' </summary>
        Private localityIdField As Integer
        
        ''' <summary>
        ''' Must be True for localityId to be written. With it False, only localityIdSys, if not
        ''' Nothing, goes into the request.
        ''' </summary>
        Private localityIdFieldSpecified As Boolean
        
        Private localityIdSysField As String
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=0)>  _
        Public Property localityId() As Integer
            Get
                Return Me.localityIdField
            End Get
            Set
                ' Assigning localityId alone leaves the flag False, so a request built only with
                ' this setter carries no numeric id.
                Me.localityIdField = value
                Me.RaisePropertyChanged("localityId")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property localityIdSpecified() As Boolean
            Get
                Return Me.localityIdFieldSpecified
            End Get
            Set
                Me.localityIdFieldSpecified = value
                Me.RaisePropertyChanged("localityIdSpecified")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=1)>  _
        Public Property localityIdSys() As String
            Get
                Return Me.localityIdSysField
            End Get
            Set
                ' Serialized as element localityIdSys with lower-case ys, which differs from the
                ' localityIdSYS element of localityContentStruktur.
                Me.localityIdSysField = value
                Me.RaisePropertyChanged("localityIdSys")
            End Set
        End Property
        
        ''' <summary>
        ''' Same notification pattern as the other classes: fired once per setter call, whether or
        ''' not the value changed.
        ''' </summary>
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        ''' <summary>
        ''' Passes this object as sender, so a handler shared across several instances can tell
        ''' which one changed.
        ''' </summary>
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End Sub
    End Class
End Namespace
