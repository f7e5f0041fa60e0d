' Defines the data classes that XmlSerializer turns to and from elements of the borehole
' environment service: a create request holding one borehole environment structure, that structure
' holding a borehole number and three repeated lists of layer records, and an update response
' holding a receiptStruktur. The three record types, chroStra, climStra and deposEnv, each carry
' top and bottom values, a layer number, text codes and insert and update audit fields. Every
' property setter stores its value and then raises PropertyChanged with the property's own name.
' For bottom, insertDate and updateDate, a paired Specified flag decides whether the element is
' written, and no setter sets that flag for the caller.
Option Explicit On
Option Strict On

Imports System.Xml.Serialization

Namespace BBoringProd20

'''<remarks/>
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.3130.0"),  _
 System.SerializableAttribute(),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://svc.miljoeportalBBoringv200.jupiter.geus.dk/")>  _
Public Class boreholeEnvironmentCreateStruktur
    Inherits Object
    Implements System.ComponentModel.INotifyPropertyChanged
    
    ''' <summary>
    ''' Holds the one nested structure carried by the create request. While it is Nothing,
    ''' XmlSerializer writes no boreholeEnvironmentStruktur element, since that element is not
    ''' marked nullable.
    ''' </summary>
    Private boreholeEnvironmentStrukturField As boreholeEnvironmentStruktur
    
    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=0)>  _
    Public Property boreholeEnvironmentStruktur() As boreholeEnvironmentStruktur
        Get
            Return Me.boreholeEnvironmentStrukturField
        End Get
        Set
            ' The value is stored before the event is raised, so handlers that read the property
            ' back see the new value. The event fires on every assignment, even when the same
            ' object is assigned again.
            Me.boreholeEnvironmentStrukturField = value
            Me.RaisePropertyChanged("boreholeEnvironmentStruktur")
        End Set
    End Property
    
    Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
    
    ''' <summary>
    ''' Protected, so derived classes can signal changes too. VB RaiseEvent does nothing when no
    ''' handler is attached, so no null check is needed. The name passed must match the property
    ''' name exactly for bindings to react, so renaming a property means renaming its string literal
    ''' too.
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
Public Class boreholeEnvironmentStruktur
    Inherits Object
    Implements System.ComponentModel.INotifyPropertyChanged
    
    ''' <summary>
    ''' Written first (Order 0), ahead of all three lists. A Nothing value leaves the element out of
    ''' the output.
    ''' </summary>
    Private boreholeNoField As String
    
    ''' <summary>
    ''' XmlElementAttribute is used here rather than XmlArrayAttribute, so each item becomes its own
    ''' chroStra sibling element with no wrapping list element. A Nothing array writes nothing.
    ''' Because IsNullable is set, a Nothing item inside the array is written as an empty element
    ''' marked xsi:nil.
    ''' </summary>
    Private chroStraField() As chroStra
    
    ''' <summary>
    ''' Uses the same repeated-element layout as the chroStra list. The Order values 1, 2 and 3 mean
    ''' every chroStra element is written before any climStra, and every climStra before any
    ''' deposEnv.
    ''' </summary>
    Private climStraField() As climStra
    
    Private deposEnvField() As deposEnv
    
    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=0)>  _
    Public Property boreholeNo() As String
        Get
            Return Me.boreholeNoField
        End Get
        Set
            Me.boreholeNoField = value
            Me.RaisePropertyChanged("boreholeNo")
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute("chroStra", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, IsNullable:=true, Order:=1)>  _
    Public Property chroStra() As chroStra()
        Get
            ' Returns the array itself, so replacing items inside it raises no PropertyChanged.
            ' Only assigning a new array through the setter does.
            Return Me.chroStraField
        End Get
        Set
            Me.chroStraField = value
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
            ' An empty array and a Nothing array both produce no deposEnv elements, so the two
            ' cannot be told apart in the written XML.
            Me.deposEnvField = value
            Me.RaisePropertyChanged("deposEnv")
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
Public Class chroStra
    Inherits Object
    Implements System.ComponentModel.INotifyPropertyChanged
    
    ''' <summary>
    ''' Defaults to 0.0. It reaches the XML only when bottomFieldSpecified is True, so an unset
    ''' bottom and a bottom of 0 are both left out unless the flag is set.
    ''' </summary>
    Private bottomField As Double
    
    ''' <summary>
    ''' Backs bottomSpecified. XmlSerializer reads this flag when writing and sets it to True when
    ''' it reads a bottom element, so after deserialization the flag tells whether the document
    ''' carried a bottom at all.
    ''' </summary>
    Private bottomFieldSpecified As Boolean
    
    Private chronStra1Field As String
    
    Private chronStra2Field As String
    
    ''' <summary>
    ''' A Date defaults to midnight on 1 January of year 1. Like bottom, this value is written only
    ''' when its Specified flag is True, so that default is never sent by accident.
    ''' </summary>
    Private insertDateField As Date
    
    Private insertDateFieldSpecified As Boolean
    
    Private insertUserField As String
    
    ''' <summary>
    ''' Unlike bottom, layerNo has no Specified companion, so it is always written. A record whose
    ''' layer number was never set goes out as layerNo 0.
    ''' </summary>
    Private layerNoField As Integer
    
    Private reliabilitField As String
    
    ''' <summary>
    ''' Also always written. Example: a new chroStra given only top = 3.5 serializes top 3.5,
    ''' layerNo 0 and any non-Nothing strings, but no bottom, insertDate or updateDate element.
    ''' </summary>
    Private topField As Double
    
    Private updateDateField As Date
    
    Private updateDateFieldSpecified As Boolean
    
    Private updateUserField As String
    
    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=0)>  _
    Public Property bottom() As Double
        Get
            Return Me.bottomField
        End Get
        Set
            ' This setter does not touch bottomFieldSpecified. Setting bottom = 12.0 alone still
            ' omits the element; callers must also set bottomSpecified = True, which raises a
            ' second PropertyChanged.
            Me.bottomField = value
            Me.RaisePropertyChanged("bottom")
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property bottomSpecified() As Boolean
        Get
            ' XmlIgnoreAttribute keeps this flag itself out of the XML. XmlSerializer pairs it
            ' with bottom only through the name pattern memberSpecified, so renaming either
            ' property breaks the pairing.
            Return Me.bottomFieldSpecified
        End Get
        Set
            Me.bottomFieldSpecified = value
            Me.RaisePropertyChanged("bottomSpecified")
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=1)>  _
    Public Property chronStra1() As String
        Get
            ' The string elements carry no IsNullable setting, so a Nothing value is omitted
            ' rather than written as nil.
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
            ' When insertDateSpecified is True, this value is written in xs:dateTime form. Order 3
            ' places it after the two chronStra text codes.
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
            ' Order 9 makes updateUser the last element of each chroStra.
            Return Me.updateUserField
        End Get
        Set
            Me.updateUserField = value
            Me.RaisePropertyChanged("updateUser")
        End Set
    End Property
    
    ''' <summary>
    ''' Handlers attached to a record hear only about that record's own properties. Changes to a
    ''' record are not forwarded through the enclosing boreholeEnvironmentStruktur's arrays.
    ''' </summary>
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
Public Class climStra
    Inherits Object
    Implements System.ComponentModel.INotifyPropertyChanged
    
    ''' <summary>
    ''' climStra mirrors chroStra field for field, with climaStra1 and climaStra2 in place of the
    ''' chronStra codes, so the same Specified rules apply: bottom is written only when
    ''' bottomFieldSpecified is True.
    ''' </summary>
    Private bottomField As Double
    
    Private bottomFieldSpecified As Boolean
    
    Private climaStra1Field As String
    
    Private climaStra2Field As String
    
    Private insertDateField As Date
    
    Private insertDateFieldSpecified As Boolean
    
    Private insertUserField As String
    
    ''' <summary>
    ''' Has no Specified flag, so it is always serialized, as 0 when never assigned.
    ''' </summary>
    Private layerNoField As Integer
    
    Private reliabilitField As String
    
    Private topField As Double
    
    Private updateDateField As Date
    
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
            ' Setting this flag to False hides a previously assigned bottom from the next
            ' serialization without clearing the stored value.
            Me.bottomFieldSpecified = value
            Me.RaisePropertyChanged("bottomSpecified")
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=1)>  _
    Public Property climaStra1() As String
        Get
            ' Written at Order 1, directly after bottom, or first when bottom is omitted.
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
            ' top and bottom are independent Doubles. No check here keeps one above the other.
            Me.topField = value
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
            ' updateUser ends the element sequence at Order 9, as in chroStra.
            Me.updateUserField = value
            Me.RaisePropertyChanged("updateUser")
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
Public Class deposEnv
    Inherits Object
    Implements System.ComponentModel.INotifyPropertyChanged
    
    ''' <summary>
    ''' deposEnv follows the same bottom rules as the other two record types, but its element order
    ''' differs: insertDate comes second (Order 1), and the facies codes sit between layerNo and
    ''' top.
    ''' </summary>
    Private bottomField As Double
    
    Private bottomFieldSpecified As Boolean
    
    Private insertDateField As Date
    
    Private insertDateFieldSpecified As Boolean
    
    Private insertUserField As String
    
    ''' <summary>
    ''' layerNo moves to Order 3 here. Like top, it has no Specified flag and is always written.
    ''' </summary>
    Private layerNoField As Integer
    
    ''' <summary>
    ''' mainFacie1 and mainFacie2 take Orders 4 and 5, and subFacies takes Order 7, after
    ''' reliabilit. Each is omitted when Nothing.
    ''' </summary>
    Private mainFacie1Field As String
    
    Private mainFacie2Field As String
    
    Private reliabilitField As String
    
    Private subFaciesField As String
    
    Private topField As Double
    
    Private updateDateField As Date
    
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
            ' Reading a document that lacks insertDate leaves this flag False and insertDate at
            ' its default, so check the flag before relying on the date.
            Me.insertDateFieldSpecified = value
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
            ' The same applies to updateDate after reading: a False flag means the stored date was
            ' never supplied.
            Me.updateDateFieldSpecified = value
            Me.RaisePropertyChanged("updateDateSpecified")
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=10)>  _
    Public Property updateUser() As String
        Get
            ' With eleven serialized elements, this type ends at Order 10 instead of 9.
            Return Me.updateUserField
        End Get
        Set
            Me.updateUserField = value
            Me.RaisePropertyChanged("updateUser")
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
Public Class boreholeEnvironmentUpdateResponse
    Inherits Object
    Implements System.ComponentModel.INotifyPropertyChanged
    
    ''' <summary>
    ''' Holds the single receiptStruktur element of the update response. If no such element is
    ''' present, the field stays at its default of Nothing.
    ''' </summary>
    Private receiptStrukturField As receiptStruktur
    
    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=0)>  _
    Public Property receiptStruktur() As receiptStruktur
        Get
            Return Me.receiptStrukturField
        End Get
        Set
            ' Assigning raises PropertyChanged like every other property here, so a bound view can
            ' refresh when a receipt is assigned.
            Me.receiptStrukturField = value
            Me.RaisePropertyChanged("receiptStruktur")
        End Set
    End Property
    
    Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
    
    ''' <summary>
    ''' Each of the six classes declares its own event and helper instead of sharing a base class,
    ''' so any change to the notification pattern must be made in all six.
    ''' </summary>
    Protected Sub RaisePropertyChanged(ByVal propertyName As String)
        RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
    End Sub
End Class

End Namespace
