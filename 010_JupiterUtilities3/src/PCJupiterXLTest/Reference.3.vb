Option Strict On
Option Explicit On


Namespace PCJupiterXLTest
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9037.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://ws.pcjupiterxl/")>  _
    Public Class grwsampleremarkRequest
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' The action text is sent exactly as given, because nothing in this class checks it. A
        ''' Nothing value leaves the element out of the request.
        ''' </summary>
        Private actionField As String
        
        Private grwsampleremarkField As grwsampleremark
        
        ''' <summary>
        ''' The Order values fix the element sequence the schema expects. XmlSerializer requires
        ''' that if any member of a type has Order, every serialized member has one, so a new
        ''' property here needs an Order too.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=0)>  _
        Public Property action() As String
            Get
                Return Me.actionField
            End Get
            Set
                Me.actionField = value
                ' This string must match the property name exactly. If the property is renamed and
                ' this string is not, bound listeners miss the change.
                Me.RaisePropertyChanged("action")
            End Set
        End Property
        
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
        ''' In VB, RaiseEvent does nothing when no handler is attached, so these objects also work
        ''' with no subscriber.
        ''' </summary>
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        ''' <summary>
        ''' This runs on every set, including when the new value equals the old one, so listeners
        ''' can see repeated notifications.
        ''' </summary>
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End Sub
    End Class
    
    ''' <summary>
    ''' A remark on a chemistry sample. Integer and Date cannot hold Nothing, so each optional
    ''' value-type field has a matching Specified flag. That flag, not the value, decides whether
    ''' the element is written.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9037.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://ws.pcjupiterxl/")>  _
    Public Class grwsampleremark
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        Private guidField As String
        
        Private guidGrwchemsampleField As String
        
        ''' <summary>
        ''' While insertdateSpecified is False, insertdate is left out of the message whatever it
        ''' holds. Without that, an unset Date would go out as Date.MinValue.
        ''' </summary>
        Private insertdateField As Date
        
        Private insertdateFieldSpecified As Boolean
        
        Private insertuserField As String
        
        Private remarkField As String
        
        Private remarkidField As Integer
        
        Private remarkidFieldSpecified As Boolean
        
        Private remarktypeField As String
        
        Private sampleidField As Integer
        
        Private sampleidFieldSpecified As Boolean
        
        Private updatedateField As Date
        
        Private updatedateFieldSpecified As Boolean
        
        Private updateuserField As String
        
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=0)>  _
        Public Property guid() As String
            Get
                Return Me.guidField
            End Get
            Set
                Me.guidField = value
                Me.RaisePropertyChanged("guid")
            End Set
        End Property
        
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
        
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=2)>  _
        Public Property insertdate() As Date
            Get
                Return Me.insertdateField
            End Get
            Set
                ' Setting the value does not set insertdateSpecified. Callers must set both, or
                ' the date is silently dropped from the request.
                Me.insertdateField = value
                Me.RaisePropertyChanged("insertdate")
            End Set
        End Property
        
        ''' <summary>
        ''' XmlIgnore keeps the flag itself off the wire. The serializer reads it to decide whether
        ''' to write insertdate, and sets it True when insertdate is present in incoming XML.
        ''' </summary>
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
        
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=4)>  _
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
        ''' remarkid follows the same pair rule. The value 0 with remarkidSpecified False sends no
        ''' element, while 0 with it True sends an explicit 0.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=5)>  _
        Public Property remarkid() As Integer
            Get
                Return Me.remarkidField
            End Get
            Set
                ' This does not touch remarkidSpecified, so an id set here is not sent until the
                ' flag is also True.
                Me.remarkidField = value
                Me.RaisePropertyChanged("remarkid")
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property remarkidSpecified() As Boolean
            Get
                Return Me.remarkidFieldSpecified
            End Get
            Set
                Me.remarkidFieldSpecified = value
                Me.RaisePropertyChanged("remarkidSpecified")
            End Set
        End Property
        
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
        
        ''' <summary>
        ''' sampleid is optional in the same way and is only written while sampleidSpecified is
        ''' True.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=7)>  _
        Public Property sampleid() As Integer
            Get
                Return Me.sampleidField
            End Get
            Set
                Me.sampleidField = value
                Me.RaisePropertyChanged("sampleid")
            End Set
        End Property
        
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
        
        ''' <summary>
        ''' updatedate is only written while updatedateSpecified is True. Otherwise the element is
        ''' absent rather than carrying Date.MinValue.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=8)>  _
        Public Property updatedate() As Date
            Get
                Return Me.updatedateField
            End Get
            Set
                Me.updatedateField = value
                Me.RaisePropertyChanged("updatedate")
            End Set
        End Property
        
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
        
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=9)>  _
        Public Property updateuser() As String
            Get
                Return Me.updateuserField
            End Get
            Set
                Me.updateuserField = value
                Me.RaisePropertyChanged("updateuser")
            End Set
        End Property
        
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End Sub
    End Class
    
    ''' <summary>
    ''' Reply to the plant intake lookup. The property name differs from the element name. The
    ''' XmlElement name keeps the element on the wire as getDRWPlantIntakePlantResponse, so renaming
    ''' the property does not change the message.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9037.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://ws.pcjupiterxl/")>  _
    Public Class getDRWPlantIntakePlantResponse
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        Private getDRWPlantIntakePlantResponse1Field As responseAll
        
        ''' <summary>
        ''' Because the element name is given here explicitly, the message only changes if this
        ''' string changes.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute("getDRWPlantIntakePlantResponse", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=0)>  _
        Public Property getDRWPlantIntakePlantResponse1() As responseAll
            Get
                Return Me.getDRWPlantIntakePlantResponse1Field
            End Get
            Set
                Me.getDRWPlantIntakePlantResponse1Field = value
                Me.RaisePropertyChanged("getDRWPlantIntakePlantResponse1")
            End Set
        End Property
        
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End Sub
    End Class
    
    ''' <summary>
    ''' Request for the intakes of one drinking-water plant. plantID has no Specified flag, so it is
    ''' always written, and an instance left unset sends 0.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9037.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://ws.pcjupiterxl/")>  _
    Public Class getDRWPlantIntakePlant
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        Private plantIDField As Integer
        
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=0)>  _
        Public Property plantID() As Integer
            Get
                Return Me.plantIDField
            End Get
            Set
                Me.plantIDField = value
                Me.RaisePropertyChanged("plantID")
            End Set
        End Property
        
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End Sub
    End Class
    
    ''' <summary>
    ''' Reply to a recovery add, change or delete. After deserialization, totalResponse is Nothing
    ''' when the reply had no totalResponse element.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9037.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://ws.pcjupiterxl/")>  _
    Public Class recoveryCUDResponse
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        Private totalResponseField As responseAll
        
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=0)>  _
        Public Property totalResponse() As responseAll
            Get
                Return Me.totalResponseField
            End Get
            Set
                Me.totalResponseField = value
                Me.RaisePropertyChanged("totalResponse")
            End Set
        End Property
        
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End Sub
    End Class
    
    ''' <summary>
    ''' Request wrapper for one recovery reading. It has the same layout as grwsampleremarkRequest:
    ''' action first, then the record, both unqualified.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9037.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://ws.pcjupiterxl/")>  _
    Public Class recoveryRequest
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        Private actionField As String
        
        Private recoveryField As recovery
        
        ''' <summary>
        ''' action is not checked here. Nothing omits the element, and any other text is passed
        ''' through unchanged.
        ''' </summary>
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
        
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=1)>  _
        Public Property recovery() As recovery
            Get
                Return Me.recoveryField
            End Get
            Set
                Me.recoveryField = value
                Me.RaisePropertyChanged("recovery")
            End Set
        End Property
        
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End Sub
    End Class
    
    ''' <summary>
    ''' One recovery reading for a borehole after pumping. It has thirteen elements with Order 0 to
    ''' 12. The optional value-type fields are paired with Specified flags, but recoveryno and
    ''' timeaftpum are not.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9037.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://ws.pcjupiterxl/")>  _
    Public Class recovery
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        Private boreholenoField As String
        
        Private guidField As String
        
        Private guidPumpingField As String
        
        Private insertdateField As Date
        
        Private insertdateFieldSpecified As Boolean
        
        Private insertuserField As String
        
        ''' <summary>
        ''' pumpingid and pumpingno are only written while their Specified flags are True. Setting
        ''' the number alone does not make it appear in the request.
        ''' </summary>
        Private pumpingidField As Integer
        
        Private pumpingidFieldSpecified As Boolean
        
        Private pumpingnoField As Integer
        
        Private pumpingnoFieldSpecified As Boolean
        
        Private recoveryidField As Integer
        
        Private recoveryidFieldSpecified As Boolean
        
        ''' <summary>
        ''' recoveryno has no Specified flag, so it is always written. An unset instance sends 0,
        ''' not an absent element.
        ''' </summary>
        Private recoverynoField As Integer
        
        ''' <summary>
        ''' timeaftpum is also always written, with 0 when never set. The server cannot tell "not
        ''' given" from an explicit 0.
        ''' </summary>
        Private timeaftpumField As Integer
        
        Private updatedateField As Date
        
        Private updatedateFieldSpecified As Boolean
        
        Private updateuserField As String
        
        ''' <summary>
        ''' waterlevel is Decimal, written through XmlConvert with the invariant culture. A value of
        ''' 12.35 goes out as "12.35" whatever the machine's locale, and keeps its decimal digits
        ''' exactly rather than passing through floating point.
        ''' </summary>
        Private waterlevelField As Decimal
        
        ''' <summary>
        ''' The level is only sent while this is True. With it False, a level of 0 is omitted rather
        ''' than sent.
        ''' </summary>
        Private waterlevelFieldSpecified As Boolean
        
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
        
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=3)>  _
        Public Property insertdate() As Date
            Get
                Return Me.insertdateField
            End Get
            Set
                Me.insertdateField = value
                Me.RaisePropertyChanged("insertdate")
            End Set
        End Property
        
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
        
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=5)>  _
        Public Property pumpingid() As Integer
            Get
                Return Me.pumpingidField
            End Get
            Set
                Me.pumpingidField = value
                Me.RaisePropertyChanged("pumpingid")
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property pumpingidSpecified() As Boolean
            Get
                Return Me.pumpingidFieldSpecified
            End Get
            Set
                Me.pumpingidFieldSpecified = value
                Me.RaisePropertyChanged("pumpingidSpecified")
            End Set
        End Property
        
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
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property pumpingnoSpecified() As Boolean
            Get
                Return Me.pumpingnoFieldSpecified
            End Get
            Set
                Me.pumpingnoFieldSpecified = value
                Me.RaisePropertyChanged("pumpingnoSpecified")
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=7)>  _
        Public Property recoveryid() As Integer
            Get
                Return Me.recoveryidField
            End Get
            Set
                ' This does not set recoveryidSpecified, so the id stays off the wire until the
                ' flag is set as well.
                Me.recoveryidField = value
                Me.RaisePropertyChanged("recoveryid")
            End Set
        End Property
        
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
        
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=8)>  _
        Public Property recoveryno() As Integer
            Get
                Return Me.recoverynoField
            End Get
            Set
                Me.recoverynoField = value
                Me.RaisePropertyChanged("recoveryno")
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=9)>  _
        Public Property timeaftpum() As Integer
            Get
                Return Me.timeaftpumField
            End Get
            Set
                Me.timeaftpumField = value
                Me.RaisePropertyChanged("timeaftpum")
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=10)>  _
        Public Property updatedate() As Date
            Get
                Return Me.updatedateField
            End Get
            Set
                Me.updatedateField = value
                Me.RaisePropertyChanged("updatedate")
            End Set
        End Property
        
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
        
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=11)>  _
        Public Property updateuser() As String
            Get
                Return Me.updateuserField
            End Get
            Set
                Me.updateuserField = value
                Me.RaisePropertyChanged("updateuser")
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=12)>  _
        Public Property waterlevel() As Decimal
            Get
                Return Me.waterlevelField
            End Get
            Set
                ' Assigning a level does not mark it as specified, so waterlevelSpecified has to
                ' be set True separately for the value to be sent.
                Me.waterlevelField = value
                Me.RaisePropertyChanged("waterlevel")
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property waterlevelSpecified() As Boolean
            Get
                Return Me.waterlevelFieldSpecified
            End Get
            Set
                Me.waterlevelFieldSpecified = value
                Me.RaisePropertyChanged("waterlevelSpecified")
            End Set
        End Property
        
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End Sub
    End Class
    
End Namespace
