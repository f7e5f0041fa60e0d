' Defines the message types exchanged with a web service and serialized with XmlSerializer. Two
' request wrappers each pair an action string with one record, either a sample remark or a
' recovery reading. One request carries only a plant ID, and two response wrappers each hold a
' single responseAll result. A caller fills a record, places it in its wrapper and serializes it;
' child elements are written in the sequence set by each Order value and carry no namespace prefix
' because Form is Unqualified. Value-typed members that may be absent pair with an ignored Boolean
' Specified flag, and every setter raises PropertyChanged after storing its value.
Imports System.ComponentModel
Imports System.Xml.Serialization

Namespace PCJupiterXLProd
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9037.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://ws.pcjupiterxl/")>  _
    Partial Public Class grwsampleremarkRequest
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' Free-form action text written as the first child element; nothing here restricts its
        ''' values, and if it is left as Nothing the serializer writes no action element at all.
        ''' </summary>
        Private actionField As String
        
        ''' <summary>
        ''' Record payload written after action because of its Order of 1; a request whose payload
        ''' is Nothing goes out with only the action element.
        ''' </summary>
        Private grwsampleremarkField As grwsampleremark
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=0)>  _
        Public Property action() As String
            Get
                ' Reads the stored value directly; a fresh instance returns Nothing until the
                ' setter or the deserializer assigns it.
                Return Me.actionField
            End Get
            Set
                Me.actionField = value
                ' Fires on every assignment, including one that repeats the current value, because
                ' the setter does no comparison, so listeners can receive redundant notifications.
                Me.RaisePropertyChanged("action")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=1)>  _
        Public Property grwsampleremark() As grwsampleremark
            Get
                Return Me.grwsampleremarkField
            End Get
            Set
                Me.grwsampleremarkField = value
                Me.RaisePropertyChanged("grwsampleremark")
            End Set
        End Property
        
        ''' <summary>
        ''' Backs the INotifyPropertyChanged contract; each handler receives this instance as sender
        ''' and the changed property's name as a plain string.
        ''' </summary>
        Public Event PropertyChanged As PropertyChangedEventHandler Implements INotifyPropertyChanged.PropertyChanged
        
        ''' <summary>
        ''' Called by every setter in this class; the string passed must match the property name
        ''' exactly, so renaming a property without editing its literal leaves bound views listening
        ''' for a name that is never raised.
        ''' </summary>
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            ' In Visual Basic, RaiseEvent does nothing when no handler is attached, so instances
            ' built only for serialization pay no cost here.
            RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs(propertyName))
        End Sub
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9037.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://ws.pcjupiterxl/")>  _
    Partial Public Class grwsampleremark
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' First element of the remark record; as a reference type it needs no Specified flag,
        ''' because a Nothing value is simply left out of the XML.
        ''' </summary>
        Private guidField As String
        
        ''' <summary>
        ''' Second string key, written at Order 1 right after guid; like guid, it is omitted rather
        ''' than sent empty when it is Nothing.
        ''' </summary>
        Private guidGrwchemsampleField As String
        
        ''' <summary>
        ''' A Date cannot be Nothing, so an unset value is Date.MinValue; whether it reaches the XML
        ''' depends on the flag below, not on this value.
        ''' </summary>
        Private insertdateField As Date
        
        ''' <summary>
        ''' Gate for insertdate: XmlSerializer writes the element only while this is True and sets
        ''' it to True when it reads the element, so assigning insertdate alone leaves the date out
        ''' of a request.
        ''' </summary>
        Private insertdateFieldSpecified As Boolean
        
        Private insertuserField As String
        
        Private remarkField As String
        
        ''' <summary>
        ''' An Integer defaults to 0, which on its own cannot be told apart from an id that was
        ''' never given; the flag below makes that distinction.
        ''' </summary>
        Private remarkidField As Integer
        
        ''' <summary>
        ''' Must be set to True together with remarkid when the id is meant to be sent; for example,
        ''' remarkid 42 with this flag False serializes no remarkid element.
        ''' </summary>
        Private remarkidFieldSpecified As Boolean
        
        Private remarktypeField As String
        
        ''' <summary>
        ''' Integer sample key, written at Order 7 between remarktype and updatedate, but only when
        ''' sampleidFieldSpecified is True.
        ''' </summary>
        Private sampleidField As Integer
        
        ''' <summary>
        ''' After deserialization, a False value here means the response had no sampleid element and
        ''' sampleid holds its default of 0.
        ''' </summary>
        Private sampleidFieldSpecified As Boolean
        
        ''' <summary>
        ''' Same pattern as insertdate: the stored Date is only meaningful when the matching flag is
        ''' True.
        ''' </summary>
        Private updatedateField As Date
        
        ''' <summary>
        ''' Gate for updatedate, read and written by XmlSerializer by naming convention; it has no
        ''' effect on the value itself.
        ''' </summary>
        Private updatedateFieldSpecified As Boolean
        
        Private updateuserField As String
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=0)>  _
        Public Property guid() As String
            Get
                ' Returns whatever was last assigned or deserialized, with no trimming or format
                ' check on the guid text.
                Return Me.guidField
            End Get
            Set
                Me.guidField = value
                Me.RaisePropertyChanged("guid")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=1)>  _
        Public Property guidGrwchemsample() As String
            Get
                Return Me.guidGrwchemsampleField
            End Get
            Set
                Me.guidGrwchemsampleField = value
                Me.RaisePropertyChanged("guidGrwchemsample")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=2)>  _
        Public Property insertdate() As Date
            Get
                ' When insertdateSpecified is False, this getter still returns a value,
                ' Date.MinValue on a fresh instance, so callers should check the flag before
                ' trusting it.
                Return Me.insertdateField
            End Get
            Set
                ' Storing a date does not switch insertdateSpecified on; a caller sending a date
                ' must set both properties.
                Me.insertdateField = value
                Me.RaisePropertyChanged("insertdate")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property insertdateSpecified() As Boolean
            Get
                Return Me.insertdateFieldSpecified
            End Get
            Set
                Me.insertdateFieldSpecified = value
                ' Raises its own notification separate from the one for insertdate, so setting a
                ' date and its flag fires two PropertyChanged events.
                Me.RaisePropertyChanged("insertdateSpecified")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=3)>  _
        Public Property insertuser() As String
            Get
                Return Me.insertuserField
            End Get
            Set
                Me.insertuserField = value
                Me.RaisePropertyChanged("insertuser")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=4)>  _
        Public Property remark() As String
            Get
                Return Me.remarkField
            End Get
            Set
                ' The remark text goes out unchanged; XmlSerializer escapes characters such as
                ' ampersand and less-than when it writes the element.
                Me.remarkField = value
                Me.RaisePropertyChanged("remark")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=5)>  _
        Public Property remarkid() As Integer
            Get
                Return Me.remarkidField
            End Get
            Set
                ' Example: assigning 42 here and True to remarkidSpecified produces a remarkid
                ' element with 42; skipping the second step drops the element.
                Me.remarkidField = value
                Me.RaisePropertyChanged("remarkid")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property remarkidSpecified() As Boolean
            Get
                ' A True value after deserialization shows that the incoming XML contained a
                ' remarkid element, even when that element held 0.
                Return Me.remarkidFieldSpecified
            End Get
            Set
                Me.remarkidFieldSpecified = value
                Me.RaisePropertyChanged("remarkidSpecified")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=6)>  _
        Public Property remarktype() As String
            Get
                Return Me.remarktypeField
            End Get
            Set
                Me.remarktypeField = value
                Me.RaisePropertyChanged("remarktype")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=7)>  _
        Public Property sampleid() As Integer
            Get
                Return Me.sampleidField
            End Get
            Set
                ' Stores the key without checking its range; negative numbers and 0 are passed to
                ' the serializer as they are.
                Me.sampleidField = value
                Me.RaisePropertyChanged("sampleid")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property sampleidSpecified() As Boolean
            Get
                Return Me.sampleidFieldSpecified
            End Get
            Set
                Me.sampleidFieldSpecified = value
                Me.RaisePropertyChanged("sampleidSpecified")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=8)>  _
        Public Property updatedate() As Date
            Get
                Return Me.updatedateField
            End Get
            Set
                ' Same two-step rule as insertdate: the value and updatedateSpecified must both be
                ' set for the element to be written.
                Me.updatedateField = value
                Me.RaisePropertyChanged("updatedate")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property updatedateSpecified() As Boolean
            Get
                Return Me.updatedateFieldSpecified
            End Get
            Set
                Me.updatedateFieldSpecified = value
                Me.RaisePropertyChanged("updatedateSpecified")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=9)>  _
        Public Property updateuser() As String
            Get
                Return Me.updateuserField
            End Get
            Set
                ' Last element of the remark record at Order 9; a Nothing value is omitted, not
                ' sent as an empty element.
                Me.updateuserField = value
                Me.RaisePropertyChanged("updateuser")
            End Set
        End Property
        
        ''' <summary>
        ''' Each record instance has its own event; listeners attached to a wrapper are not told
        ''' when fields inside its nested record change.
        ''' </summary>
        Public Event PropertyChanged As PropertyChangedEventHandler Implements INotifyPropertyChanged.PropertyChanged
        
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            ' Builds a new PropertyChangedEventArgs for each call; the name string is the only
            ' payload handlers receive.
            RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs(propertyName))
        End Sub
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9037.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://ws.pcjupiterxl/")>  _
    Partial Public Class getDRWPlantIntakePlantResponse
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' Holds the single result object; its element name comes from the attribute, so the 1 at
        ''' the end of the property name never appears in the XML.
        ''' </summary>
        Private getDRWPlantIntakePlantResponse1Field As responseAll
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute("getDRWPlantIntakePlantResponse", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=0)>  _
        Public Property getDRWPlantIntakePlantResponse1() As responseAll
            Get
                ' Returns Nothing until a response has been deserialized into this instance or the
                ' property is set by hand.
                Return Me.getDRWPlantIntakePlantResponse1Field
            End Get
            Set
                ' Notifications use the property name with its trailing 1, which differs from the
                ' XML element name; bindings must use the property name.
                Me.getDRWPlantIntakePlantResponse1Field = value
                Me.RaisePropertyChanged("getDRWPlantIntakePlantResponse1")
            End Set
        End Property
        
        ''' <summary>
        ''' Event for the response wrapper alone; nothing here forwards changes from inside the
        ''' responseAll it holds.
        ''' </summary>
        Public Event PropertyChanged As PropertyChangedEventHandler Implements INotifyPropertyChanged.PropertyChanged
        
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            ' Uses the same pattern as the other classes in this file: a plain name string and
            ' this instance as sender.
            RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs(propertyName))
        End Sub
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9037.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://ws.pcjupiterxl/")>  _
    Partial Public Class getDRWPlantIntakePlant
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' An Integer with no Specified flag, so the plantID element is written on every request; a
        ''' request built without setting it sends plantID 0.
        ''' </summary>
        Private plantIDField As Integer
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=0)>  _
        Public Property plantID() As Integer
            Get
                ' Reads the stored ID directly; 0 here may be a real value or simply the default,
                ' because this class keeps no flag to tell them apart.
                Return Me.plantIDField
            End Get
            Set
                ' Accepts any Integer, including negative values, with no check before
                ' serialization.
                Me.plantIDField = value
                Me.RaisePropertyChanged("plantID")
            End Set
        End Property
        
        Public Event PropertyChanged As PropertyChangedEventHandler Implements INotifyPropertyChanged.PropertyChanged
        
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs(propertyName))
        End Sub
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9037.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://ws.pcjupiterxl/")>  _
    Partial Public Class recoveryCUDResponse
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' Single result element of this response; unlike the plant-intake response, its XML
        ''' element name matches the property name, so no attribute override is needed.
        ''' </summary>
        Private totalResponseField As responseAll
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=0)>  _
        Public Property totalResponse() As responseAll
            Get
                ' Nothing on a fresh instance, and also after deserialization if the XML lacked a
                ' totalResponse element.
                Return Me.totalResponseField
            End Get
            Set
                Me.totalResponseField = value
                ' The notification name matches the XML element name here, so bindings and
                ' serialization use the same string.
                Me.RaisePropertyChanged("totalResponse")
            End Set
        End Property
        
        Public Event PropertyChanged As PropertyChangedEventHandler Implements INotifyPropertyChanged.PropertyChanged
        
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs(propertyName))
        End Sub
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9037.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://ws.pcjupiterxl/")>  _
    Partial Public Class recoveryRequest
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' Same role as the action text in the remark request: written first and omitted when
        ''' Nothing.
        ''' </summary>
        Private actionField As String
        
        ''' <summary>
        ''' The recovery record is written second at Order 1; if it is left as Nothing, the request
        ''' carries only its action.
        ''' </summary>
        Private recoveryField As recovery
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=0)>  _
        Public Property action() As String
            Get
                Return Me.actionField
            End Get
            Set
                Me.actionField = value
                Me.RaisePropertyChanged("action")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=1)>  _
        Public Property recovery() As recovery
            Get
                ' Returns the same instance that was assigned, so edits made through this
                ' reference change the request before it is serialized.
                Return Me.recoveryField
            End Get
            Set
                Me.recoveryField = value
                ' Fires only when the whole record is replaced; edits to fields inside the record
                ' raise events on the record, not on this wrapper.
                Me.RaisePropertyChanged("recovery")
            End Set
        End Property
        
        Public Event PropertyChanged As PropertyChangedEventHandler Implements INotifyPropertyChanged.PropertyChanged
        
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs(propertyName))
        End Sub
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9037.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://ws.pcjupiterxl/")>  _
    Partial Public Class recovery
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' First element of the recovery record; a string key, omitted from the XML when Nothing.
        ''' </summary>
        Private boreholenoField As String
        
        Private guidField As String
        
        ''' <summary>
        ''' String link written at Order 2 between guid and insertdate; nothing here checks it
        ''' against pumpingid or pumpingno.
        ''' </summary>
        Private guidPumpingField As String
        
        ''' <summary>
        ''' Defaults to Date.MinValue and reaches the XML only when insertdateFieldSpecified is
        ''' True.
        ''' </summary>
        Private insertdateField As Date
        
        Private insertdateFieldSpecified As Boolean
        
        Private insertuserField As String
        
        ''' <summary>
        ''' Paired with pumpingidFieldSpecified; 0 with a False flag means absent, while 0 with a
        ''' True flag sends an explicit 0.
        ''' </summary>
        Private pumpingidField As Integer
        
        Private pumpingidFieldSpecified As Boolean
        
        ''' <summary>
        ''' Also gated by its own flag; pumpingno and pumpingid are independent, so either can be
        ''' sent without the other.
        ''' </summary>
        Private pumpingnoField As Integer
        
        Private pumpingnoFieldSpecified As Boolean
        
        ''' <summary>
        ''' Gated by recoveryidFieldSpecified like the other optional ids in this record.
        ''' </summary>
        Private recoveryidField As Integer
        
        Private recoveryidFieldSpecified As Boolean
        
        ''' <summary>
        ''' Unlike the ids above, this Integer has no Specified flag, so it is written on every
        ''' serialization; for example, pumpingno 3 with its flag False and recoveryno left at 0
        ''' yields a recoveryno element with 0 and no pumpingno element.
        ''' </summary>
        Private recoverynoField As Integer
        
        ''' <summary>
        ''' Also lacks a Specified flag, so the element is written with 0 when it is never assigned.
        ''' </summary>
        Private timeaftpumField As Integer
        
        ''' <summary>
        ''' Optional Date, written at Order 10 only while updatedateFieldSpecified is True.
        ''' </summary>
        Private updatedateField As Date
        
        Private updatedateFieldSpecified As Boolean
        
        Private updateuserField As String
        
        ''' <summary>
        ''' Decimal keeps base-ten digits exactly, so a reading such as 12.35 is written as 12.35
        ''' without floating-point rounding; it is sent only when waterlevelFieldSpecified is True.
        ''' </summary>
        Private waterlevelField As Decimal
        
        ''' <summary>
        ''' Gate for waterlevel: a real reading of 0 must still have this set to True, or it is
        ''' indistinguishable from a missing reading and is left out.
        ''' </summary>
        Private waterlevelFieldSpecified As Boolean
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=0)>  _
        Public Property boreholeno() As String
            Get
                Return Me.boreholenoField
            End Get
            Set
                Me.boreholenoField = value
                Me.RaisePropertyChanged("boreholeno")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=1)>  _
        Public Property guid() As String
            Get
                Return Me.guidField
            End Get
            Set
                Me.guidField = value
                Me.RaisePropertyChanged("guid")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=2)>  _
        Public Property guidPumping() As String
            Get
                Return Me.guidPumpingField
            End Get
            Set
                Me.guidPumpingField = value
                Me.RaisePropertyChanged("guidPumping")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=3)>  _
        Public Property insertdate() As Date
            Get
                ' Check insertdateSpecified before using this value; on an unset record it returns
                ' Date.MinValue.
                Return Me.insertdateField
            End Get
            Set
                Me.insertdateField = value
                Me.RaisePropertyChanged("insertdate")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property insertdateSpecified() As Boolean
            Get
                Return Me.insertdateFieldSpecified
            End Get
            Set
                Me.insertdateFieldSpecified = value
                Me.RaisePropertyChanged("insertdateSpecified")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=4)>  _
        Public Property insertuser() As String
            Get
                Return Me.insertuserField
            End Get
            Set
                Me.insertuserField = value
                Me.RaisePropertyChanged("insertuser")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=5)>  _
        Public Property pumpingid() As Integer
            Get
                Return Me.pumpingidField
            End Get
            Set
                ' Storing an id does not set pumpingidSpecified; both are needed for the element
                ' to be written.
                Me.pumpingidField = value
                Me.RaisePropertyChanged("pumpingid")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property pumpingidSpecified() As Boolean
            Get
                ' After deserialization, True means the XML contained a pumpingid element.
                Return Me.pumpingidFieldSpecified
            End Get
            Set
                Me.pumpingidFieldSpecified = value
                Me.RaisePropertyChanged("pumpingidSpecified")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=6)>  _
        Public Property pumpingno() As Integer
            Get
                Return Me.pumpingnoField
            End Get
            Set
                Me.pumpingnoField = value
                Me.RaisePropertyChanged("pumpingno")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property pumpingnoSpecified() As Boolean
            Get
                ' Reports whether pumpingno will be written; it changes only through this property
                ' or through deserialization.
                Return Me.pumpingnoFieldSpecified
            End Get
            Set
                Me.pumpingnoFieldSpecified = value
                Me.RaisePropertyChanged("pumpingnoSpecified")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=7)>  _
        Public Property recoveryid() As Integer
            Get
                Return Me.recoveryidField
            End Get
            Set
                Me.recoveryidField = value
                Me.RaisePropertyChanged("recoveryid")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property recoveryidSpecified() As Boolean
            Get
                Return Me.recoveryidFieldSpecified
            End Get
            Set
                Me.recoveryidFieldSpecified = value
                Me.RaisePropertyChanged("recoveryidSpecified")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=8)>  _
        Public Property recoveryno() As Integer
            Get
                Return Me.recoverynoField
            End Get
            Set
                ' Any value stored here is serialized, including the default 0, because no flag
                ' gates this element.
                Me.recoverynoField = value
                Me.RaisePropertyChanged("recoveryno")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=9)>  _
        Public Property timeaftpum() As Integer
            Get
                Return Me.timeaftpumField
            End Get
            Set
                ' Stored as given, with no range check; a negative value is passed to the
                ' serializer unchanged.
                Me.timeaftpumField = value
                Me.RaisePropertyChanged("timeaftpum")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=10)>  _
        Public Property updatedate() As Date
            Get
                Return Me.updatedateField
            End Get
            Set
                ' As with insertdate, set updatedateSpecified as well, or the new date stays local
                ' to the object.
                Me.updatedateField = value
                Me.RaisePropertyChanged("updatedate")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property updatedateSpecified() As Boolean
            Get
                Return Me.updatedateFieldSpecified
            End Get
            Set
                Me.updatedateFieldSpecified = value
                Me.RaisePropertyChanged("updatedateSpecified")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=11)>  _
        Public Property updateuser() As String
            Get
                Return Me.updateuserField
            End Get
            Set
                ' Written at Order 11, after updatedate and before waterlevel, when it is not
                ' Nothing.
                Me.updateuserField = value
                Me.RaisePropertyChanged("updateuser")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=12)>  _
        Public Property waterlevel() As Decimal
            Get
                Return Me.waterlevelField
            End Get
            Set
                ' Assigning a reading leaves waterlevelSpecified unchanged, so a freshly built
                ' record drops the level until the flag is set.
                Me.waterlevelField = value
                Me.RaisePropertyChanged("waterlevel")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property waterlevelSpecified() As Boolean
            Get
                ' XmlIgnore keeps this flag out of the XML; it only steers whether the waterlevel
                ' element is emitted.
                Return Me.waterlevelFieldSpecified
            End Get
            Set
                Me.waterlevelFieldSpecified = value
                Me.RaisePropertyChanged("waterlevelSpecified")
            End Set
        End Property
        
        ''' <summary>
        ''' Notifications for the recovery record fire on this instance, not on the recoveryRequest
        ''' that holds it.
        ''' </summary>
        Public Event PropertyChanged As PropertyChangedEventHandler Implements INotifyPropertyChanged.PropertyChanged
        
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            ' Sends the property name exactly as it is passed in; every setter above uses its own
            ' property name, including the Specified flags.
            RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs(propertyName))
        End Sub
    End Class
    
End Namespace
