' Classes that XmlSerializer turns into and reads from XML for a locality service.
' localityUpdateStruktur and localityCreateStruktur each wrap one localityContentStruktur. The
' response classes carry a receiptStruktur, and localityCreateResponse also carries a
' localityReadStruktur with the locality's identifiers. Each public property becomes an
' unqualified child element, in the sequence set by its Order value, and members marked XmlIgnore
' are skipped. Each setter stores the value and then raises PropertyChanged. Setters do not
' compare old and new values, so assigning an unchanged value still raises the event.
Imports System.ComponentModel
Imports System.Xml.Serialization

Namespace BBoringProd20
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.3130.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://svc.miljoeportalBBoringv200.jupiter.geus.dk/")>  _
    Partial Public Class localityUpdateResponse
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' Stays Nothing until it is assigned or read from XML. XmlSerializer leaves out a Nothing
        ''' reference element instead of writing an empty one.
        ''' </summary>
        Private receiptStrukturField As receiptStruktur
        
        ''' <summary>
        ''' Once any member of a class uses Order, XmlSerializer requires Order on every serialized
        ''' member of that class, so a property added later needs its own Order value. Unqualified
        ''' means the child element is written without the namespace given in XmlType.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=0)>  _
        Public Property receiptStruktur() As receiptStruktur
            Get
                Return Me.receiptStrukturField
            End Get
            Set
                Me.receiptStrukturField = value
                ' The event is raised after the field is stored, so a handler that reads
                ' receiptStruktur sees the new value. The string must match the property name
                ' exactly, or bound listeners will not refresh.
                Me.RaisePropertyChanged("receiptStruktur")
            End Set
        End Property
        
        ''' <summary>
        ''' VB backs this event with a hidden field named PropertyChangedEvent, which
        ''' RaisePropertyChanged reads directly. That field is Nothing while no handler is attached.
        ''' </summary>
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        ''' <summary>
        ''' Each class has its own copy of this helper instead of sharing a base class. Protected
        ''' lets derived classes, or other partial declarations of the class, raise the event for
        ''' members they add.
        ''' </summary>
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            ' The delegate is copied to a local before the test. A handler removed on another
            ' thread between the test and the call then cannot turn the invocation into a call on
            ' Nothing.
            Dim propertyChanged As System.ComponentModel.PropertyChangedEventHandler = Me.PropertyChangedEvent
            ' With no subscribers the method does nothing, so the setters XmlSerializer calls
            ' while reading cost only this check.
            If (Not (propertyChanged) Is Nothing) Then
                ' Handlers run synchronously on the caller's thread, in the order they were added.
                ' An exception from a handler propagates out of the property setter that raised
                ' it, after the field has already changed.
                propertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
            End If
        End Sub
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.3130.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://svc.miljoeportalBBoringv200.jupiter.geus.dk/")>  _
    Partial Public Class localityUpdateStruktur
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' Holds the locality data to be updated. localityCreateStruktur wraps the same
        ''' localityContentStruktur type, so a change to that class affects both wrappers.
        ''' </summary>
        Private localityContentStrukturField As localityContentStruktur
        
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=0)>  _
        Public Property localityContentStruktur() As localityContentStruktur
            Get
                Return Me.localityContentStrukturField
            End Get
            Set
                Me.localityContentStrukturField = value
                Me.RaisePropertyChanged("localityContentStruktur")
            End Set
        End Property
        
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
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
    Partial Public Class localityContentStruktur
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' Reference-type fields such as this string are left out of the XML while they are
        ''' Nothing. No Specified flag is needed for them.
        ''' </summary>
        Private addressField As String
        
        ''' <summary>
        ''' The attribute on the property fixes the element name as "borholeNos". Renaming the
        ''' property would not change the XML name, but editing that string would.
        ''' </summary>
        Private borholeNosField() As String
        
        Private dataOwnerField As String
        
        Private datumField As String
        
        ''' <summary>
        ''' Date is a value type and cannot be Nothing. endDateFieldSpecified therefore records
        ''' whether an end date exists, and while the flag is False the default Date here is not
        ''' written.
        ''' </summary>
        Private endDateField As Date
        
        Private endDateFieldSpecified As Boolean
        
        Private insertDateField As Date
        
        Private insertDateFieldSpecified As Boolean
        
        Private insertUserField As String
        
        Private localityIdField As Integer
        
        Private localityIdFieldSpecified As Boolean
        
        Private localityIdSYSField As String
        
        Private localityIdentField As String
        
        ''' <summary>
        ''' This Integer has no Specified partner, and nothing in this class lets it be left out. An
        ''' unset value is written as 0.
        ''' </summary>
        Private municipalityno2007Field As Integer
        
        Private plantsField() As System.Nullable(Of Integer)
        
        Private postalcodeField As Integer
        
        Private postalcodeFieldSpecified As Boolean
        
        Private sampleSiteIdsField() As System.Nullable(Of Integer)
        
        Private startDateField As Date
        
        Private startDateFieldSpecified As Boolean
        
        Private titleField As String
        
        Private townField As String
        
        Private updateDateField As Date
        
        Private updateDateFieldSpecified As Boolean
        
        Private updateUserField As String
        
        ''' <summary>
        ''' utmZoneField, xUtmField and yUtmField have no Specified flags, so they are written even
        ''' when unset, as 0. The Euref89 coordinates, by contrast, can be omitted.
        ''' </summary>
        Private utmZoneField As Integer
        
        Private xUtmField As Double
        
        Private xUtm32Euref89Field As Double
        
        Private xUtm32Euref89FieldSpecified As Boolean
        
        Private yUtmField As Double
        
        Private yUtm32Euref89Field As Double
        
        Private yUtm32Euref89FieldSpecified As Boolean
        
        ''' <summary>
        ''' Order values of the serialized members run from 0 to 23 in declaration order, skipping
        ''' the XmlIgnore flags. They fix the child element sequence, so a member inserted in the
        ''' middle needs the later numbers shifted.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=0)>  _
        Public Property address() As String
            Get
                Return Me.addressField
            End Get
            Set
                Me.addressField = value
                Me.RaisePropertyChanged("address")
            End Set
        End Property
        
        ''' <summary>
        ''' XmlElement on an array writes its items as repeated sibling borholeNos elements with no
        ''' wrapping element, and a Nothing array writes none. IsNullable makes a Nothing item
        ''' appear as an element marked xsi:nil, so {"A", Nothing} gives two elements, the second
        ''' nil.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute("borholeNos", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, IsNullable:=true, Order:=1)>  _
        Public Property borholeNos() As String()
            Get
                ' The getter hands out the stored array itself. Changing its items alters this
                ' object's content without raising PropertyChanged; only assigning a new array
                ' through the setter raises it.
                Return Me.borholeNosField
            End Get
            Set
                Me.borholeNosField = value
                Me.RaisePropertyChanged("borholeNos")
            End Set
        End Property
        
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
        
        ''' <summary>
        ''' endDate is written only while endDateSpecified is True. Assigning endDate alone leaves
        ''' the flag False, so the date is dropped from the XML until the flag is set as well.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=4)>  _
        Public Property endDate() As Date
            Get
                Return Me.endDateField
            End Get
            Set
                Me.endDateField = value
                Me.RaisePropertyChanged("endDate")
            End Set
        End Property
        
        ''' <summary>
        ''' XmlIgnore keeps the flag out of the XML. XmlSerializer pairs it with endDate by name,
        ''' endDate plus "Specified", so the two names must stay matched. On reading, the serializer
        ''' sets the flag True when an endDate element is present.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property endDateSpecified() As Boolean
            Get
                Return Me.endDateFieldSpecified
            End Get
            Set
                Me.endDateFieldSpecified = value
                Me.RaisePropertyChanged("endDateSpecified")
            End Set
        End Property
        
        ''' <summary>
        ''' insertDate follows the same pairing with insertDateSpecified. After reading, a False
        ''' flag means the element was absent and insertDate holds the default Date, not a real
        ''' value.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=5)>  _
        Public Property insertDate() As Date
            Get
                Return Me.insertDateField
            End Get
            Set
                Me.insertDateField = value
                Me.RaisePropertyChanged("insertDate")
            End Set
        End Property
        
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
        
        ''' <summary>
        ''' localityId can be left out through localityIdSpecified. Setting localityId to 42 with
        ''' the flag False writes no localityId element; once the flag is True, 42 is written.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=7)>  _
        Public Property localityId() As Integer
            Get
                Return Me.localityIdField
            End Get
            Set
                Me.localityIdField = value
                Me.RaisePropertyChanged("localityId")
            End Set
        End Property
        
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
        
        ''' <summary>
        ''' Element names are case-sensitive. This localityIdSYS, with upper-case SYS, and
        ''' localityIdSys in localityReadStruktur therefore map to different XML elements.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=8)>  _
        Public Property localityIdSYS() As String
            Get
                Return Me.localityIdSYSField
            End Get
            Set
                Me.localityIdSYSField = value
                Me.RaisePropertyChanged("localityIdSYS")
            End Set
        End Property
        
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
        
        ''' <summary>
        ''' No Specified flag exists for this number, so it appears in every serialized
        ''' localityContentStruktur, as 0 if it was never assigned.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=10)>  _
        Public Property municipalityno2007() As Integer
            Get
                Return Me.municipalityno2007Field
            End Get
            Set
                Me.municipalityno2007Field = value
                Me.RaisePropertyChanged("municipalityno2007")
            End Set
        End Property
        
        ''' <summary>
        ''' Entries are Nullable(Of Integer) and IsNullable is True, so a missing number keeps its
        ''' place. {5, Nothing, 7} writes three plants elements, the middle one nil; reading them
        ''' back gives the same three entries.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute("plants", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, IsNullable:=true, Order:=11)>  _
        Public Property plants() As System.Nullable(Of Integer)()
            Get
                Return Me.plantsField
            End Get
            Set
                Me.plantsField = value
                Me.RaisePropertyChanged("plants")
            End Set
        End Property
        
        ''' <summary>
        ''' postalcode is written only while postalcodeSpecified is True. Setting just the number
        ''' leaves it out of the XML.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=12)>  _
        Public Property postalcode() As Integer
            Get
                Return Me.postalcodeField
            End Get
            Set
                Me.postalcodeField = value
                Me.RaisePropertyChanged("postalcode")
            End Set
        End Property
        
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
        
        ''' <summary>
        ''' Same pattern as plants: each sampleSiteIds element read becomes one array item, and a
        ''' nil element becomes a Nothing item.
        ''' </summary>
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
        
        ''' <summary>
        ''' startDate, like the other Date members here, needs its Specified flag set to True before
        ''' it is serialized.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=14)>  _
        Public Property startDate() As Date
            Get
                Return Me.startDateField
            End Get
            Set
                Me.startDateField = value
                Me.RaisePropertyChanged("startDate")
            End Set
        End Property
        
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
        
        ''' <summary>
        ''' updateDate is paired with updateDateSpecified. Setting both is what puts the element
        ''' into the XML.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=17)>  _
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
        
        ''' <summary>
        ''' utmZone, XUtm and YUtm have no Specified flags, so they are written even when unset, as
        ''' 0. The Euref89 pair below can be omitted.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=19)>  _
        Public Property utmZone() As Integer
            Get
                Return Me.utmZoneField
            End Get
            Set
                Me.utmZoneField = value
                Me.RaisePropertyChanged("utmZone")
            End Set
        End Property
        
        ''' <summary>
        ''' The element name defaults to the property name, XUtm with a capital X, not the field
        ''' name xUtmField. The same capital X is used in the event name.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=20)>  _
        Public Property XUtm() As Double
            Get
                Return Me.xUtmField
            End Get
            Set
                Me.xUtmField = value
                Me.RaisePropertyChanged("XUtm")
            End Set
        End Property
        
        ''' <summary>
        ''' XUtm32Euref89 and YUtm32Euref89 each have their own Specified flag. Setting one flag
        ''' without the other writes only one of the two coordinates.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=21)>  _
        Public Property XUtm32Euref89() As Double
            Get
                Return Me.xUtm32Euref89Field
            End Get
            Set
                Me.xUtm32Euref89Field = value
                Me.RaisePropertyChanged("XUtm32Euref89")
            End Set
        End Property
        
        ''' <summary>
        ''' This flag is kept out of the XML and matched to XUtm32Euref89 by name. It becomes True
        ''' on reading when that element is present.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property XUtm32Euref89Specified() As Boolean
            Get
                Return Me.xUtm32Euref89FieldSpecified
            End Get
            Set
                Me.xUtm32Euref89FieldSpecified = value
                Me.RaisePropertyChanged("XUtm32Euref89Specified")
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=22)>  _
        Public Property YUtm() As Double
            Get
                Return Me.yUtmField
            End Get
            Set
                Me.yUtmField = value
                Me.RaisePropertyChanged("YUtm")
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=23)>  _
        Public Property YUtm32Euref89() As Double
            Get
                Return Me.yUtm32Euref89Field
            End Get
            Set
                Me.yUtm32Euref89Field = value
                Me.RaisePropertyChanged("YUtm32Euref89")
            End Set
        End Property
        
        ''' <summary>
        ''' The last of the Specified flags. Like the others it must be set by the caller before
        ''' serializing, since the YUtm32Euref89 setter does not set it.
        ''' </summary>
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
        
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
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
    Partial Public Class localityCreateResponse
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' The locality identifiers come before the receipt because localityReadStruktur has Order
        ''' 0 and receiptStruktur has Order 1. Element order in the XML follows those values.
        ''' </summary>
        Private localityReadStrukturField As localityReadStruktur
        
        Private receiptStrukturField As receiptStruktur
        
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=0)>  _
        Public Property localityReadStruktur() As localityReadStruktur
            Get
                Return Me.localityReadStrukturField
            End Get
            Set
                Me.localityReadStrukturField = value
                Me.RaisePropertyChanged("localityReadStruktur")
            End Set
        End Property
        
        ''' <summary>
        ''' Either member may be Nothing after reading if its element was absent. Callers should
        ''' test both before use.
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
        
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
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
    Partial Public Class localityReadStruktur
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' localityIdField starts at 0. localityIdSpecified tells whether a read response actually
        ''' carried an id or this is just the default.
        ''' </summary>
        Private localityIdField As Integer
        
        Private localityIdFieldSpecified As Boolean
        
        Private localityIdSysField As String
        
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=0)>  _
        Public Property localityId() As Integer
            Get
                Return Me.localityIdField
            End Get
            Set
                Me.localityIdField = value
                Me.RaisePropertyChanged("localityId")
            End Set
        End Property
        
        ''' <summary>
        ''' After deserialization, a False flag means no localityId element was present. In that
        ''' case localityId reads 0 and should not be taken as an identifier.
        ''' </summary>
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
        
        ''' <summary>
        ''' The string identifier has no flag. A Nothing value here means the element was absent
        ''' when reading and is left out when writing.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=1)>  _
        Public Property localityIdSys() As String
            Get
                Return Me.localityIdSysField
            End Get
            Set
                Me.localityIdSysField = value
                Me.RaisePropertyChanged("localityIdSys")
            End Set
        End Property
        
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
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
    Partial Public Class localityCreateStruktur
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' Same shape as localityUpdateStruktur: the only element is a localityContentStruktur at
        ''' Order 0.
        ''' </summary>
        Private localityContentStrukturField As localityContentStruktur
        
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=0)>  _
        Public Property localityContentStruktur() As localityContentStruktur
            Get
                Return Me.localityContentStrukturField
            End Get
            Set
                Me.localityContentStrukturField = value
                Me.RaisePropertyChanged("localityContentStruktur")
            End Set
        End Property
        
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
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
    Partial Public Class airSampleDeleteResponse
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' This response carries only a receipt, which stays Nothing if the XML held no
        ''' receiptStruktur element.
        ''' </summary>
        Private receiptStrukturField As receiptStruktur
        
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
        
        ''' <summary>
        ''' Handlers attached here are notified only about this object's own receiptStruktur
        ''' assignment. Changes made inside the receipt object are not reported through this event.
        ''' </summary>
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            Dim propertyChanged As System.ComponentModel.PropertyChangedEventHandler = Me.PropertyChangedEvent
            If (Not (propertyChanged) Is Nothing) Then
                propertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
            End If
        End Sub
    End Class
End Namespace
