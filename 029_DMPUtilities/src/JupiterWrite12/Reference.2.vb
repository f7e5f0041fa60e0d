' Defines XML-serializable request and record types whose properties map one-to-one to child
' elements in the urn:oio:dk.geus.jupiter.jupiterWriteV120 namespace. Each setter stores the value
' and then raises PropertyChanged with the property's name, so any listener hears about every
' assignment. Optional value-typed members are paired with a Boolean Specified flag that
' XmlSerializer reads to decide whether the element is written, so callers must set both the value
' and its flag. The wrapper classes each hold a single record, while fieldWatSoilType carries
' column-like fields and takes its change notification from its pcJupiterTable base.
Option Strict On
Option Explicit On


Namespace JupiterWrite12
    
    ''' <summary>
    ''' The XmlType namespace places this type in the write-service schema, and DebuggerStepThrough
    ''' makes the debugger step over these simple accessors.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.1590.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="urn:oio:dk.geus.jupiter.jupiterWriteV120")>  _
    Public Class deleteIntakeCatchmentPw
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' Keeps its default Date until assigned, and is emitted only while startdateSpecified is
        ''' True, so a date stored here without setting the flag never reaches the XML.
        ''' </summary>
        Private startdateField As Date
        
        Private startdateFieldSpecified As Boolean
        
        ''' <summary>
        ''' Has no Specified companion, so it is always serialized; an instance whose id was never
        ''' assigned sends 0.
        ''' </summary>
        Private intakeplantidField As Integer
        
        ''' <summary>
        ''' Order fixes the element sequence, startdate (0) before intakeplantid (1), and
        ''' XmlSerializer demands that once one member has an Order, every serialized member has
        ''' one. Unqualified form writes the child element without the type's namespace.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=0)>  _
        Public Property startdate() As Date
            Get
                Return Me.startdateField
            End Get
            Set
                Me.startdateField = value
                ' The event fires on every assignment, including when the new value equals the old
                ' one, so listeners can receive redundant notifications.
                Me.RaisePropertyChanged("startdate")
            End Set
        End Property
        
        ''' <summary>
        ''' XmlIgnore keeps the flag itself out of the document; XmlSerializer links it to startdate
        ''' by name, skipping the element on write when False and setting it True on read only when
        ''' the element is present.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property startdateSpecified() As Boolean
            Get
                Return Me.startdateFieldSpecified
            End Get
            Set
                ' Changing the flag leaves startdateField untouched, so clearing it drops the
                ' element from the output but keeps the stored date.
                Me.startdateFieldSpecified = value
                Me.RaisePropertyChanged("startdateSpecified")
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=1)>  _
        Public Property intakeplantid() As Integer
            Get
                Return Me.intakeplantidField
            End Get
            Set
                Me.intakeplantidField = value
                Me.RaisePropertyChanged("intakeplantid")
            End Set
        End Property
        
        ''' <summary>
        ''' Declared separately in each class; with no subscribers, RaiseEvent in Visual Basic does
        ''' nothing.
        ''' </summary>
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        ''' <summary>
        ''' Protected so that derived types can raise notifications too. The name arrives as a
        ''' literal string, and it must match the property exactly for bindings to react.
        ''' </summary>
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            ' A new PropertyChangedEventArgs is allocated on every call, with this instance as the
            ' sender.
            RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End Sub
    End Class
    
    ''' <summary>
    ''' Wraps a single watlevMp record as its only child element, and raises its own event only when
    ''' that property is reassigned.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.1590.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="urn:oio:dk.geus.jupiter.jupiterWriteV120")>  _
    Public Class insertWatLevMpPw
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        Private watLevMpField As watlevMp
        
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=0)>  _
        Public Property watLevMp() As watlevMp
            Get
                Return Me.watLevMpField
            End Get
            Set
                ' Assigning here does not subscribe to anything inside the held record, so this
                ' wrapper's event reflects only replacement of the whole value.
                Me.watLevMpField = value
                Me.RaisePropertyChanged("watLevMp")
            End Set
        End Property
        
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End Sub
    End Class
    
    ''' <summary>
    ''' Wraps one fieldWatSoilType record as its only child element, following the same
    ''' store-then-notify pattern as the other wrappers.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.1590.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="urn:oio:dk.geus.jupiter.jupiterWriteV120")>  _
    Public Class insertFieldWatSoilTypePw
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' Nothing until set; with IsNullable left False, XmlSerializer omits the element while it
        ''' is Nothing instead of writing an xsi:nil marker.
        ''' </summary>
        Private fieldWatSoilTypeField As fieldWatSoilType
        
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=0)>  _
        Public Property fieldWatSoilType() As fieldWatSoilType
            Get
                Return Me.fieldWatSoilTypeField
            End Get
            Set
                Me.fieldWatSoilTypeField = value
                Me.RaisePropertyChanged("fieldWatSoilType")
            End Set
        End Property
        
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End Sub
    End Class
    
    ''' <summary>
    ''' Record with eleven elements, written in Order 0 to 10. Its optional numeric and date members
    ''' are gated by Specified flags, and its string members are omitted when Nothing. It declares
    ''' neither PropertyChanged nor RaisePropertyChanged, so every setter relies on the members
    ''' inherited from pcJupiterTable.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.1590.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="urn:oio:dk.geus.jupiter.jupiterWriteV120")>  _
    Public Class fieldWatSoilType
        Inherits pcJupiterTable
        
        ''' <summary>
        ''' Defaults to 0, and is written only while administratoridSpecified is True, which lets
        ''' the XML tell an absent id apart from an id of 0.
        ''' </summary>
        Private administratoridField As Integer
        
        Private administratoridFieldSpecified As Boolean
        
        ''' <summary>
        ''' Strings need no flag: Nothing leaves the element out, while an empty string still
        ''' produces an empty element.
        ''' </summary>
        Private boreholenoField As String
        
        Private insertdateField As Date
        
        Private insertdateFieldSpecified As Boolean
        
        Private insertuserField As String
        
        ''' <summary>
        ''' permissionid and permissionno each carry their own flag, and setting one has no effect
        ''' on whether the other is emitted.
        ''' </summary>
        Private permissionidField As Integer
        
        Private permissionidFieldSpecified As Boolean
        
        Private permissionnoField As Integer
        
        Private permissionnoFieldSpecified As Boolean
        
        Private remarkField As String
        
        Private subsoiltypeField As String
        
        ''' <summary>
        ''' A Single keeps only about seven significant digits, so longer area values lose precision
        ''' here before they are serialized.
        ''' </summary>
        Private subsoiltypeareaField As Single
        
        Private subsoiltypeareaFieldSpecified As Boolean
        
        Private updatedateField As Date
        
        Private updatedateFieldSpecified As Boolean
        
        Private updateuserField As String
        
        ''' <summary>
        ''' Order 0 puts this element first. Inserting a new member means renumbering the ones after
        ''' it so the sequence still matches the schema.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=0)>  _
        Public Property administratorid() As Integer
            Get
                Return Me.administratoridField
            End Get
            Set
                ' Storing a value does not set administratoridSpecified; callers must also set
                ' that flag to True, or the id stays out of the XML.
                Me.administratoridField = value
                Me.RaisePropertyChanged("administratorid")
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property administratoridSpecified() As Boolean
            Get
                Return Me.administratoridFieldSpecified
            End Get
            Set
                Me.administratoridFieldSpecified = value
                Me.RaisePropertyChanged("administratoridSpecified")
            End Set
        End Property
        
        ''' <summary>
        ''' Order 1: written directly after administratorid, or first of all when that id is not
        ''' specified.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=1)>  _
        Public Property boreholeno() As String
            Get
                Return Me.boreholenoField
            End Get
            Set
                Me.boreholenoField = value
                Me.RaisePropertyChanged("boreholeno")
            End Set
        End Property
        
        ''' <summary>
        ''' Like the other dates, insertdate is written only when insertdateSpecified is True, so
        ''' the two must be set together.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=2)>  _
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
        Public Property permissionid() As Integer
            Get
                Return Me.permissionidField
            End Get
            Set
                Me.permissionidField = value
                Me.RaisePropertyChanged("permissionid")
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property permissionidSpecified() As Boolean
            Get
                Return Me.permissionidFieldSpecified
            End Get
            Set
                Me.permissionidFieldSpecified = value
                Me.RaisePropertyChanged("permissionidSpecified")
            End Set
        End Property
        
        ''' <summary>
        ''' Written at position 5 only when permissionnoSpecified is True; otherwise remark, at
        ''' position 6, follows permissionid directly.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=5)>  _
        Public Property permissionno() As Integer
            Get
                Return Me.permissionnoField
            End Get
            Set
                Me.permissionnoField = value
                Me.RaisePropertyChanged("permissionno")
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property permissionnoSpecified() As Boolean
            Get
                Return Me.permissionnoFieldSpecified
            End Get
            Set
                Me.permissionnoFieldSpecified = value
                Me.RaisePropertyChanged("permissionnoSpecified")
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=6)>  _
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
        ''' A plain string: the setter neither validates nor trims it, so whatever text is assigned
        ''' is serialized as is.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=7)>  _
        Public Property subsoiltype() As String
            Get
                Return Me.subsoiltypeField
            End Get
            Set
                Me.subsoiltypeField = value
                Me.RaisePropertyChanged("subsoiltype")
            End Set
        End Property
        
        ''' <summary>
        ''' Written at Order 8 only alongside a True subsoiltypeareaSpecified; an area of 0 with the
        ''' flag set still produces an element.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=8)>  _
        Public Property subsoiltypearea() As Single
            Get
                Return Me.subsoiltypeareaField
            End Get
            Set
                Me.subsoiltypeareaField = value
                Me.RaisePropertyChanged("subsoiltypearea")
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property subsoiltypeareaSpecified() As Boolean
            Get
                Return Me.subsoiltypeareaFieldSpecified
            End Get
            Set
                Me.subsoiltypeareaFieldSpecified = value
                Me.RaisePropertyChanged("subsoiltypeareaSpecified")
            End Set
        End Property
        
        ''' <summary>
        ''' Gated by updatedateSpecified in the same way as insertdate, and kept independent of it,
        ''' so either date can be sent without the other.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=9)>  _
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
        
        ''' <summary>
        ''' The last element (Order 10); a new member added after it would need Order 11.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=10)>  _
        Public Property updateuser() As String
            Get
                Return Me.updateuserField
            End Get
            Set
                ' Raises through the inherited RaisePropertyChanged, so the event sender is this
                ' fieldWatSoilType instance.
                Me.updateuserField = value
                Me.RaisePropertyChanged("updateuser")
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Wraps one grwChemSample record as its only child element, with the same single-property,
    ''' notify-on-set shape as the other wrappers.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.1590.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="urn:oio:dk.geus.jupiter.jupiterWriteV120")>  _
    Public Class updateGRWChemSamplePw
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        Private grwChemSampleField As grwChemSample
        
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=0)>  _
        Public Property grwChemSample() As grwChemSample
            Get
                Return Me.grwChemSampleField
            End Get
            Set
                ' The reference is stored before the event is raised, so a handler that reads
                ' grwChemSample sees the new value.
                Me.grwChemSampleField = value
                Me.RaisePropertyChanged("grwChemSample")
            End Set
        End Property
        
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        ''' <summary>
        ''' Same helper as in the other wrapper classes; each class keeps its own copy because each
        ''' implements INotifyPropertyChanged directly instead of sharing a base.
        ''' </summary>
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End Sub
    End Class
    
End Namespace
