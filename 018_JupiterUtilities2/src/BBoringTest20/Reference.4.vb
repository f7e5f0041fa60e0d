' Holds the XML-serializable data types and message wrappers for one borehole environment read
' call. BoreholeEnvironmentReadRequest wraps the outgoing boreholeEnvironmentReadStruktur, and
' BoreholeEnvironmentReadResponse1 wraps the incoming boreholeEnvironmentReadResponse. That
' response carries a boreholeEnvironmentStruktur and a receiptStruktur. The structure holds a
' borehole number and three arrays of layer records: chroStra, climStra and deposEnv. Every data
' class keeps its values in private fields behind properties whose setters store the value and
' then raise PropertyChanged with the property's name. Each optional value-type element is paired
' with an XmlIgnore Boolean "Specified" property that XmlSerializer reads to decide whether the
' element is written.
Namespace BBoringTest20
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.3130.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://svc.miljoeportalBBoringv200.jupiter.geus.dk/")>  _
    Partial Public Class boreholeEnvironmentReadResponse
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' Stays Nothing until a caller assigns it or XmlSerializer reads the element; a Nothing
        ''' reference is left out of the XML when written.
        ''' </summary>
        Private boreholeEnvironmentStrukturField As boreholeEnvironmentStruktur
        
        ''' <summary>
        ''' Written after the structure element because its property has Order 1; Nothing here also
        ''' means the element is omitted.
        ''' </summary>
        Private receiptStrukturField As receiptStruktur
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=0)>  _
        Public Property boreholeEnvironmentStruktur() As boreholeEnvironmentStruktur
            Get
                Return Me.boreholeEnvironmentStrukturField
            End Get
            Set
                Me.boreholeEnvironmentStrukturField = value
                ' The event fires after the field is stored, so a handler that reads the property
                ' sees the new value; there is no equality check, so assigning the same reference
                ' still notifies.
                Me.RaisePropertyChanged("boreholeEnvironmentStruktur")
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
                ' Order 1 fixes this element's position after boreholeEnvironmentStruktur in the
                ' serialized sequence; on reading, XmlSerializer also fills it through this
                ' setter, so handlers attached before deserialization are notified.
                Me.RaisePropertyChanged("receiptStruktur")
            End Set
        End Property
        
        ''' <summary>
        ''' The Implements clause binds this event to INotifyPropertyChanged.PropertyChanged, so
        ''' binding code that holds the object only as the interface receives the same
        ''' notifications.
        ''' </summary>
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            ' In VB, RaiseEvent does nothing when no handler is attached, so no null check is
            ' needed; the property name string must match the property exactly, or bound listeners
            ' will not refresh.
            RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End Sub
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.3130.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://svc.miljoeportalBBoringv200.jupiter.geus.dk/")>  _
    Partial Public Class boreholeEnvironmentStruktur
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' Plain string with no Specified flag: XmlSerializer omits it when Nothing and writes it,
        ''' even if empty, otherwise.
        ''' </summary>
        Private boreholeNoField As String
        
        ''' <summary>
        ''' XmlElement on an array makes each item a repeated chroStra element directly under the
        ''' parent, with no wrapper element; a Nothing array writes no elements at all.
        ''' </summary>
        Private chroStraField() As chroStra
        
        ''' <summary>
        ''' Same flat repeated-element layout as chroStra, named climStra and written after every
        ''' chroStra item because of Order 2.
        ''' </summary>
        Private climStraField() As climStra
        
        ''' <summary>
        ''' Written last, after all climStra items, as flat deposEnv elements; the three arrays are
        ''' independent and may hold different counts.
        ''' </summary>
        Private deposEnvField() As deposEnv
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=0)>  _
        Public Property boreholeNo() As String
            Get
                Return Me.boreholeNoField
            End Get
            Set
                Me.boreholeNoField = value
                ' Raises the notification even when the new number equals the old one, because the
                ' setter never compares values.
                Me.RaisePropertyChanged("boreholeNo")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute("chroStra", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, IsNullable:=true, Order:=1)>  _
        Public Property chroStra() As chroStra()
            Get
                ' Returns the stored array itself, so a caller that writes into its slots changes
                ' this object without any PropertyChanged being raised.
                Return Me.chroStraField
            End Get
            Set
                ' Only the array reference is stored, with no copy, so the caller and this object
                ' share the same items afterward.
                Me.chroStraField = value
                ' IsNullable True on the attribute means a Nothing slot inside the array is
                ' written as an empty chroStra element marked xsi:nil rather than being skipped,
                ' so item positions survive a round trip.
                Me.RaisePropertyChanged("chroStra")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute("climStra", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, IsNullable:=true, Order:=2)>  _
        Public Property climStra() As climStra()
            Get
                Return Me.climStraField
            End Get
            Set
                Me.climStraField = value
                ' Only replacing the whole array raises climStra; changing a single item raises
                ' events on that item, not on this structure.
                Me.RaisePropertyChanged("climStra")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute("deposEnv", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, IsNullable:=true, Order:=3)>  _
        Public Property deposEnv() As deposEnv()
            Get
                Return Me.deposEnvField
            End Get
            Set
                Me.deposEnvField = value
                ' As with the other arrays, a listener must hook the items' own PropertyChanged to
                ' see edits inside individual deposEnv records.
                Me.RaisePropertyChanged("deposEnv")
            End Set
        End Property
        
        ''' <summary>
        ''' Each data class declares its own event and raiser rather than sharing a base type, so a
        ''' change here reaches only handlers attached to this instance.
        ''' </summary>
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            ' Protected access lets a derived or partial extension announce changes to values it
            ' sets directly on the fields.
            RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End Sub
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.3130.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://svc.miljoeportalBBoringv200.jupiter.geus.dk/")>  _
    Partial Public Class chroStra
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' Holds the bottom value even when it is not meant to be sent; whether it appears in the
        ''' XML depends on bottomFieldSpecified, not on this number.
        ''' </summary>
        Private bottomField As Double
        
        ''' <summary>
        ''' XmlSerializer pairs this flag with bottom by the member-name convention. For example,
        ''' with bottom = 12.5 and the flag False, no bottom element is written; when the element is
        ''' present in incoming XML, the flag is set to True.
        ''' </summary>
        Private bottomFieldSpecified As Boolean
        
        ''' <summary>
        ''' String elements need no Specified flag because a Nothing reference already means the
        ''' element is omitted.
        ''' </summary>
        Private chronStra1Field As String
        
        Private chronStra2Field As String
        
        ''' <summary>
        ''' A Date defaults to DateTime.MinValue, so the companion flag is the only way to tell "not
        ''' given" from a real value.
        ''' </summary>
        Private insertDateField As Date
        
        ''' <summary>
        ''' Set to True by XmlSerializer when an insertDate element is read; False means insertDate
        ''' still holds its default.
        ''' </summary>
        Private insertDateFieldSpecified As Boolean
        
        Private insertUserField As String
        
        ''' <summary>
        ''' Has no Specified partner, so layerNo is always written; an unset record goes out as 0.
        ''' </summary>
        Private layerNoField As Integer
        
        Private reliabilitField As String
        
        ''' <summary>
        ''' Unlike bottom, top has no Specified flag, so it is always serialized and an unset value
        ''' appears as 0 in the XML.
        ''' </summary>
        Private topField As Double
        
        Private updateDateField As Date
        
        ''' <summary>
        ''' Works for updateDate as the other flags do: False suppresses the element on write, and
        ''' True is set when the element is read.
        ''' </summary>
        Private updateDateFieldSpecified As Boolean
        
        Private updateUserField As String
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=0)>  _
        Public Property bottom() As Double
            Get
                Return Me.bottomField
            End Get
            Set
                Me.bottomField = value
                ' Assigning bottom leaves bottomFieldSpecified untouched, so code that sets a new
                ' bottom must also set bottomSpecified to True or the value is silently not sent.
                Me.RaisePropertyChanged("bottom")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property bottomSpecified() As Boolean
            Get
                ' XmlIgnore keeps the flag itself out of the XML; it only steers whether bottom is
                ' emitted.
                Return Me.bottomFieldSpecified
            End Get
            Set
                Me.bottomFieldSpecified = value
                ' Changes to the flag raise their own notification under the name
                ' "bottomSpecified", separate from "bottom".
                Me.RaisePropertyChanged("bottomSpecified")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=1)>  _
        Public Property chronStra1() As String
            Get
                Return Me.chronStra1Field
            End Get
            Set
                Me.chronStra1Field = value
                Me.RaisePropertyChanged("chronStra1")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=2)>  _
        Public Property chronStra2() As String
            Get
                Return Me.chronStra2Field
            End Get
            Set
                Me.chronStra2Field = value
                Me.RaisePropertyChanged("chronStra2")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=3)>  _
        Public Property insertDate() As Date
            Get
                Return Me.insertDateField
            End Get
            Set
                Me.insertDateField = value
                ' As with bottom, setting insertDate does not mark it specified;
                ' insertDateSpecified must be set as well for the date to be written.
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
                ' Raised by XmlSerializer as well during reading, because the serializer sets this
                ' flag through the property.
                Me.RaisePropertyChanged("insertDateSpecified")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=4)>  _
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
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=5)>  _
        Public Property layerNo() As Integer
            Get
                ' Order 5 places layerNo between insertUser and reliabilit; the Order values fix
                ' the element sequence used when writing.
                Return Me.layerNoField
            End Get
            Set
                Me.layerNoField = value
                Me.RaisePropertyChanged("layerNo")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=6)>  _
        Public Property reliabilit() As String
            Get
                Return Me.reliabilitField
            End Get
            Set
                Me.reliabilitField = value
                ' The property name is used as it stands as the element name, so the XML element
                ' is also named reliabilit.
                Me.RaisePropertyChanged("reliabilit")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=7)>  _
        Public Property top() As Double
            Get
                Return Me.topField
            End Get
            Set
                Me.topField = value
                ' An assignment of 0 is indistinguishable in the XML from a top that was never
                ' set, because there is no Specified flag.
                Me.RaisePropertyChanged("top")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=8)>  _
        Public Property updateDate() As Date
            Get
                Return Me.updateDateField
            End Get
            Set
                Me.updateDateField = value
                ' Needs updateDateSpecified set to True before the date is written.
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
                ' Reading a response with an updateDate element sets this flag through the
                ' property, so listeners get both "updateDate" and "updateDateSpecified"
                ' notifications.
                Me.RaisePropertyChanged("updateDateSpecified")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=9)>  _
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
        ''' Handlers attached here see changes to one layer record only; the containing structure
        ''' raises nothing when an item's fields change.
        ''' </summary>
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            ' Uses the same pattern as the other classes: the event is raised only when a handler
            ' exists, and it carries the exact property name.
            RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End Sub
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.3130.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://svc.miljoeportalBBoringv200.jupiter.geus.dk/")>  _
    Partial Public Class climStra
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' Same field set as chroStra, with climaStra1 and climaStra2 in place of chronStra1 and
        ''' chronStra2; the Order positions match as well.
        ''' </summary>
        Private bottomField As Double
        
        ''' <summary>
        ''' Controls whether bottom is written; it stays False unless the caller or the serializer
        ''' sets it.
        ''' </summary>
        Private bottomFieldSpecified As Boolean
        
        Private climaStra1Field As String
        
        Private climaStra2Field As String
        
        Private insertDateField As Date
        
        ''' <summary>
        ''' Default False means insertDate is left out of outgoing XML until this is set True.
        ''' </summary>
        Private insertDateFieldSpecified As Boolean
        
        Private insertUserField As String
        
        ''' <summary>
        ''' No Specified flag, so layerNo is always written and defaults to 0.
        ''' </summary>
        Private layerNoField As Integer
        
        Private reliabilitField As String
        
        Private topField As Double
        
        Private updateDateField As Date
        
        ''' <summary>
        ''' When False, updateDate is omitted on write; it is set True when the element is read.
        ''' </summary>
        Private updateDateFieldSpecified As Boolean
        
        Private updateUserField As String
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=0)>  _
        Public Property bottom() As Double
            Get
                Return Me.bottomField
            End Get
            Set
                Me.bottomField = value
                ' Does not set bottomSpecified; both must be set for the value to be sent.
                Me.RaisePropertyChanged("bottom")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property bottomSpecified() As Boolean
            Get
                Return Me.bottomFieldSpecified
            End Get
            Set
                Me.bottomFieldSpecified = value
                ' Excluded from the XML by XmlIgnore; it only gates the bottom element.
                Me.RaisePropertyChanged("bottomSpecified")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=1)>  _
        Public Property climaStra1() As String
            Get
                Return Me.climaStra1Field
            End Get
            Set
                Me.climaStra1Field = value
                Me.RaisePropertyChanged("climaStra1")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=2)>  _
        Public Property climaStra2() As String
            Get
                Return Me.climaStra2Field
            End Get
            Set
                Me.climaStra2Field = value
                Me.RaisePropertyChanged("climaStra2")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=3)>  _
        Public Property insertDate() As Date
            Get
                Return Me.insertDateField
            End Get
            Set
                Me.insertDateField = value
                ' Setting insertDate alone keeps the element out of the XML while
                ' insertDateSpecified is False.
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
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=4)>  _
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
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=5)>  _
        Public Property layerNo() As Integer
            Get
                Return Me.layerNoField
            End Get
            Set
                Me.layerNoField = value
                Me.RaisePropertyChanged("layerNo")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=6)>  _
        Public Property reliabilit() As String
            Get
                Return Me.reliabilitField
            End Get
            Set
                Me.reliabilitField = value
                Me.RaisePropertyChanged("reliabilit")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=7)>  _
        Public Property top() As Double
            Get
                Return Me.topField
            End Get
            Set
                Me.topField = value
                ' Always written because top has no Specified partner.
                Me.RaisePropertyChanged("top")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=8)>  _
        Public Property updateDate() As Date
            Get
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
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=9)>  _
        Public Property updateUser() As String
            Get
                Return Me.updateUserField
            End Get
            Set
                Me.updateUserField = value
                ' Order 9 is the last position, so updateUser follows updateDate in the element
                ' sequence.
                Me.RaisePropertyChanged("updateUser")
            End Set
        End Property
        
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            ' Raises only for this record's own properties; the parent structure does not forward
            ' them.
            RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End Sub
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.3130.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://svc.miljoeportalBBoringv200.jupiter.geus.dk/")>  _
    Partial Public Class deposEnv
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' The field order differs from chroStra: in XML, insertDate comes right after bottom, and
        ''' the facies strings sit between layerNo and reliabilit.
        ''' </summary>
        Private bottomField As Double
        
        ''' <summary>
        ''' Gates bottom on write; it is set True when a bottom element is read.
        ''' </summary>
        Private bottomFieldSpecified As Boolean
        
        Private insertDateField As Date
        
        ''' <summary>
        ''' Defaults to False, so insertDate is omitted until this is set.
        ''' </summary>
        Private insertDateFieldSpecified As Boolean
        
        Private insertUserField As String
        
        ''' <summary>
        ''' Always written, as 0 when unset, because no Specified flag exists.
        ''' </summary>
        Private layerNoField As Integer
        
        Private mainFacie1Field As String
        
        Private mainFacie2Field As String
        
        Private reliabilitField As String
        
        Private subFaciesField As String
        
        Private topField As Double
        
        Private updateDateField As Date
        
        ''' <summary>
        ''' Gates updateDate, which is at Order 9 in this class.
        ''' </summary>
        Private updateDateFieldSpecified As Boolean
        
        Private updateUserField As String
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=0)>  _
        Public Property bottom() As Double
            Get
                Return Me.bottomField
            End Get
            Set
                Me.bottomField = value
                Me.RaisePropertyChanged("bottom")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property bottomSpecified() As Boolean
            Get
                Return Me.bottomFieldSpecified
            End Get
            Set
                Me.bottomFieldSpecified = value
                Me.RaisePropertyChanged("bottomSpecified")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=1)>  _
        Public Property insertDate() As Date
            Get
                Return Me.insertDateField
            End Get
            Set
                Me.insertDateField = value
                ' Order 1 here, not 3 as in the other layer types, so the element sequence is
                ' specific to deposEnv.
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
                ' Setting insertDate does not touch this flag; both must be set together for the
                ' date to appear in the XML.
                Me.RaisePropertyChanged("insertDateSpecified")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=2)>  _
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
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=3)>  _
        Public Property layerNo() As Integer
            Get
                Return Me.layerNoField
            End Get
            Set
                Me.layerNoField = value
                Me.RaisePropertyChanged("layerNo")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=4)>  _
        Public Property mainFacie1() As String
            Get
                Return Me.mainFacie1Field
            End Get
            Set
                Me.mainFacie1Field = value
                Me.RaisePropertyChanged("mainFacie1")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=5)>  _
        Public Property mainFacie2() As String
            Get
                Return Me.mainFacie2Field
            End Get
            Set
                Me.mainFacie2Field = value
                ' Plain string at Order 5; omitted when Nothing.
                Me.RaisePropertyChanged("mainFacie2")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=6)>  _
        Public Property reliabilit() As String
            Get
                Return Me.reliabilitField
            End Get
            Set
                Me.reliabilitField = value
                Me.RaisePropertyChanged("reliabilit")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=7)>  _
        Public Property subFacies() As String
            Get
                Return Me.subFaciesField
            End Get
            Set
                Me.subFaciesField = value
                ' Order 7 places subFacies after reliabilit and before top.
                Me.RaisePropertyChanged("subFacies")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=8)>  _
        Public Property top() As Double
            Get
                Return Me.topField
            End Get
            Set
                Me.topField = value
                Me.RaisePropertyChanged("top")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=9)>  _
        Public Property updateDate() As Date
            Get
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
                ' Must be True for updateDate to be written; the serializer sets it when the
                ' element is present.
                Me.RaisePropertyChanged("updateDateSpecified")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=10)>  _
        Public Property updateUser() As String
            Get
                Return Me.updateUserField
            End Get
            Set
                Me.updateUserField = value
                ' Order 10 makes updateUser the last of the eleven elements in this type.
                Me.RaisePropertyChanged("updateUser")
            End Set
        End Property
        
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            ' Notifies with the exact property name after the field has already changed.
            RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End Sub
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="BoreholeEnvironmentRead", WrapperNamespace:="http://svc.miljoeportalBBoringv200.jupiter.geus.dk/", IsWrapped:=true)>  _
    Partial Public Class BoreholeEnvironmentReadRequest
        
        ''' <summary>
        ''' IsWrapped True on the class makes this member a child element inside a
        ''' BoreholeEnvironmentRead wrapper element; XmlElement with Unqualified form writes that
        ''' child without a namespace.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://svc.miljoeportalBBoringv200.jupiter.geus.dk/", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public boreholeEnvironmentReadStruktur As boreholeEnvironmentReadStruktur
        
        ''' <summary>
        ''' A parameterless constructor lets the message object be created first and have its body
        ''' member assigned afterward.
        ''' </summary>
        Public Sub New()
            MyBase.New
        End Sub
        
        ''' <summary>
        ''' Takes the body structure in one step; the parameter shadows the field of the same name,
        ''' so Me is required to reach the field.
        ''' </summary>
        Public Sub New(ByVal boreholeEnvironmentReadStruktur As boreholeEnvironmentReadStruktur)
            MyBase.New
            ' Stores the reference as given; Nothing leaves the body member unset.
            Me.boreholeEnvironmentReadStruktur = boreholeEnvironmentReadStruktur
        End Sub
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="BoreholeEnvironmentReadResponse", WrapperNamespace:="http://svc.miljoeportalBBoringv200.jupiter.geus.dk/", IsWrapped:=true)>  _
    Partial Public Class BoreholeEnvironmentReadResponse1
        
        ''' <summary>
        ''' The bracketed name escapes the Return keyword; the body member sits inside a
        ''' BoreholeEnvironmentReadResponse wrapper element.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://svc.miljoeportalBBoringv200.jupiter.geus.dk/", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public [return] As boreholeEnvironmentReadResponse
        
        ''' <summary>
        ''' Allows construction with an empty body, which is then filled by assigning the return
        ''' member.
        ''' </summary>
        Public Sub New()
            MyBase.New
        End Sub
        
        ''' <summary>
        ''' Convenience constructor that sets the response payload directly; the parameter shares
        ''' the escaped name with the field.
        ''' </summary>
        Public Sub New(ByVal [return] As boreholeEnvironmentReadResponse)
            MyBase.New
            ' Me selects the field over the same-named parameter; without it, the parameter would
            ' be assigned to itself and the field would stay Nothing.
            Me.[return] = [return]
        End Sub
    End Class
End Namespace
