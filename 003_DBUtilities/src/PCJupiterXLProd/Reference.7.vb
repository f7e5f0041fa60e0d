' Defines data objects that XmlSerializer maps to and from the elements of a web service's
' messages, each one also reporting property changes through INotifyPropertyChanged. Request types
' pair an action string with one payload object, response types wrap a single responseAll value,
' and wrrexport holds the payload fields. Every property setter stores the new value first and
' then calls its class's own RaisePropertyChanged, so a listener that reads the property from its
' handler sees the new value. Value-type members that may be left out of the XML carry a companion
' Specified flag that the serializer reads and writes but never emits as an element.
Option Strict Off
Option Explicit On

Imports System
Imports System.ComponentModel
Imports System.Diagnostics
Imports System.Xml.Serialization

Namespace PCJupiterXLProd
    
    <System.SerializableAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9037.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://ws.pcjupiterxl/")>  _
    Partial Public Class userPriviledges
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' Holds the handlers for change notifications; VB's RaiseEvent does nothing when no
        ''' handler is attached, so raising it needs no null check.
        ''' </summary>
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        ''' <summary>
        ''' Builds fresh event args from the given name on each call and invokes the handlers
        ''' synchronously on the caller's thread; the name is passed through unchecked, so listeners
        ''' receive exactly the string the setter supplies.
        ''' </summary>
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            ' Me is passed as the sender so one handler attached to several objects can tell which
            ' of them changed.
            RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End Sub
    End Class
    
    <System.SerializableAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9037.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://ws.pcjupiterxl/")>  _
    Partial Public Class wrrexportCUDResponse
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' Backing store for totalResponse; it stays Nothing until the serializer or a caller sets
        ''' it, for example when the reply carries no totalResponse element.
        ''' </summary>
        Private totalResponseField As responseAll
        
        ''' <summary>
        ''' Order fixes the element's position in the XML sequence; XmlSerializer requires that once
        ''' any member of a type uses Order, every serialized member of it does too, so a new
        ''' element here needs an Order value as well.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=0)>  _
        Public Property totalResponse() As responseAll
            Get
                Return Me.totalResponseField
            End Get
            Set
                Me.totalResponseField = value
                ' Raised after the field is written and on every assignment, even when the new
                ' value equals the old one.
                Me.RaisePropertyChanged("totalResponse")
            End Set
        End Property
        
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End Sub
    End Class
    
    <System.SerializableAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9037.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://ws.pcjupiterxl/")>  _
    Partial Public Class wrrexportRequest
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' Operation name sent with the payload; the serializer writes it first because of Order 0
        ''' and leaves the element out when the value is Nothing.
        ''' </summary>
        Private actionField As String
        
        ''' <summary>
        ''' Payload record serialized after action; its own fields come out as child elements in the
        ''' order set on wrrexport.
        ''' </summary>
        Private wrrexportField As wrrexport
        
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
        Public Property wrrexport() As wrrexport
            Get
                Return Me.wrrexportField
            End Get
            Set
                ' Replacing the payload notifies listeners on the request, but the request does
                ' not subscribe to the old or new payload's own PropertyChanged event.
                Me.wrrexportField = value
                Me.RaisePropertyChanged("wrrexport")
            End Set
        End Property
        
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End Sub
    End Class
    
    <System.SerializableAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9037.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://ws.pcjupiterxl/")>  _
    Partial Public Class wrrexport
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' Pairs with amountFieldSpecified: an Integer cannot be Nothing, so the flag, not the
        ''' value, decides whether the amount element appears.
        ''' </summary>
        Private amountField As Integer
        
        ''' <summary>
        ''' Defaults to False, so a new wrrexport omits amount even after amount is set. Example:
        ''' amount = 5 with the flag still False yields no amount element; setting amountSpecified =
        ''' True as well yields an amount element holding 5.
        ''' </summary>
        Private amountFieldSpecified As Boolean
        
        Private eiplantidField As Integer
        
        Private eiplantidFieldSpecified As Boolean
        
        Private expidField As Integer
        
        Private expidFieldSpecified As Boolean
        
        Private guidField As String
        
        Private guidDrwplantField As String
        
        Private guidDrwplantEiField As String
        
        Private ieField As String
        
        Private insertdateField As Date
        
        Private insertdateFieldSpecified As Boolean
        
        Private insertuserField As String
        
        Private plantidField As Integer
        
        Private plantidFieldSpecified As Boolean
        
        Private remarkField As String
        
        Private updatedateField As Date
        
        Private updatedateFieldSpecified As Boolean
        
        Private updateuserField As String
        
        Private yearField As Date
        
        ''' <summary>
        ''' Order 0 puts amount first among wrrexport's elements; eiplantid, expid and the rest
        ''' follow by their Order values 1 through 13.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=0)>  _
        Public Property amount() As Integer
            Get
                Return Me.amountField
            End Get
            Set
                Me.amountField = value
                Me.RaisePropertyChanged("amount")
            End Set
        End Property
        
        ''' <summary>
        ''' XmlIgnore keeps this flag out of the XML itself; XmlSerializer still links it to amount
        ''' by the name pattern and sets it to True when it reads an amount element.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property amountSpecified() As Boolean
            Get
                Return Me.amountFieldSpecified
            End Get
            Set
                ' Changing the flag raises its own notification, separate from the one for amount,
                ' so listeners see two events when a caller sets both.
                Me.amountFieldSpecified = value
                Me.RaisePropertyChanged("amountSpecified")
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=1)>  _
        Public Property eiplantid() As Integer
            Get
                Return Me.eiplantidField
            End Get
            Set
                Me.eiplantidField = value
                Me.RaisePropertyChanged("eiplantid")
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property eiplantidSpecified() As Boolean
            Get
                Return Me.eiplantidFieldSpecified
            End Get
            Set
                Me.eiplantidFieldSpecified = value
                Me.RaisePropertyChanged("eiplantidSpecified")
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=2)>  _
        Public Property expid() As Integer
            Get
                Return Me.expidField
            End Get
            Set
                Me.expidField = value
                Me.RaisePropertyChanged("expid")
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property expidSpecified() As Boolean
            Get
                Return Me.expidFieldSpecified
            End Get
            Set
                Me.expidFieldSpecified = value
                Me.RaisePropertyChanged("expidSpecified")
            End Set
        End Property
        
        ''' <summary>
        ''' String members need no Specified flag: a Nothing value leaves the element out, while an
        ''' empty string still writes an empty element.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=3)>  _
        Public Property guid() As String
            Get
                Return Me.guidField
            End Get
            Set
                Me.guidField = value
                Me.RaisePropertyChanged("guid")
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=4)>  _
        Public Property guidDrwplant() As String
            Get
                Return Me.guidDrwplantField
            End Get
            Set
                Me.guidDrwplantField = value
                Me.RaisePropertyChanged("guidDrwplant")
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=5)>  _
        Public Property guidDrwplantEi() As String
            Get
                Return Me.guidDrwplantEiField
            End Get
            Set
                Me.guidDrwplantEiField = value
                Me.RaisePropertyChanged("guidDrwplantEi")
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=6)>  _
        Public Property ie() As String
            Get
                Return Me.ieField
            End Get
            Set
                Me.ieField = value
                Me.RaisePropertyChanged("ie")
            End Set
        End Property
        
        ''' <summary>
        ''' Dates start at Date.MinValue until set; while insertdateSpecified is False that default
        ''' is not sent.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=7)>  _
        Public Property insertdate() As Date
            Get
                Return Me.insertdateField
            End Get
            Set
                Me.insertdateField = value
                Me.RaisePropertyChanged("insertdate")
            End Set
        End Property
        
        ''' <summary>
        ''' Set to True by the serializer when the incoming XML contains insertdate, which lets a
        ''' reader tell a missing date from a real one.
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
        
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=8)>  _
        Public Property insertuser() As String
            Get
                Return Me.insertuserField
            End Get
            Set
                Me.insertuserField = value
                Me.RaisePropertyChanged("insertuser")
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=9)>  _
        Public Property plantid() As Integer
            Get
                Return Me.plantidField
            End Get
            Set
                Me.plantidField = value
                Me.RaisePropertyChanged("plantid")
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property plantidSpecified() As Boolean
            Get
                Return Me.plantidFieldSpecified
            End Get
            Set
                Me.plantidFieldSpecified = value
                Me.RaisePropertyChanged("plantidSpecified")
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=10)>  _
        Public Property remark() As String
            Get
                Return Me.remarkField
            End Get
            Set
                Me.remarkField = value
                Me.RaisePropertyChanged("remark")
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=11)>  _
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
        
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=12)>  _
        Public Property updateuser() As String
            Get
                Return Me.updateuserField
            End Get
            Set
                Me.updateuserField = value
                Me.RaisePropertyChanged("updateuser")
            End Set
        End Property
        
        ''' <summary>
        ''' Unlike the other Date members, year has no Specified flag, so XmlSerializer always
        ''' writes it, sending Date.MinValue when it was never assigned.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=13)>  _
        Public Property year() As Date
            Get
                Return Me.yearField
            End Get
            Set
                Me.yearField = value
                Me.RaisePropertyChanged("year")
            End Set
        End Property
        
        ''' <summary>
        ''' Declared per class rather than inherited, since each type derives directly from Object;
        ''' handlers attached here see changes to any wrrexport field, including the Specified
        ''' flags.
        ''' </summary>
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        ''' <summary>
        ''' Protected, so partial-class code or subclasses can announce changes for members that do
        ''' not go through these setters.
        ''' </summary>
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End Sub
    End Class
    
    <System.SerializableAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9037.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://ws.pcjupiterxl/")>  _
    Partial Public Class poisoilsampleCUDResponse
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' Gives poisoilsample replies the same single-element shape as wrrexportCUDResponse, so
        ''' code reading either reply finds its result under totalResponse.
        ''' </summary>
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
    
    <System.SerializableAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9037.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://ws.pcjupiterxl/")>  _
    Partial Public Class poisoilsampleRequest
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' Action string and payload follow the same layout as wrrexportRequest; only the payload
        ''' type differs, and its element name comes from the property name poisoilsample.
        ''' </summary>
        Private actionField As String
        
        Private poisoilsampleField As poisoilsample
        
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
        
        ''' <summary>
        ''' Order 1 places the payload after action; the poisoilsample type's own members are
        ''' serialized as its child elements.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=1)>  _
        Public Property poisoilsample() As poisoilsample
            Get
                Return Me.poisoilsampleField
            End Get
            Set
                Me.poisoilsampleField = value
                Me.RaisePropertyChanged("poisoilsample")
            End Set
        End Property
        
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        ''' <summary>
        ''' Listeners on a request are notified only when action or the poisoilsample reference is
        ''' replaced, not when fields inside the payload object change.
        ''' </summary>
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End Sub
    End Class
    
End Namespace
