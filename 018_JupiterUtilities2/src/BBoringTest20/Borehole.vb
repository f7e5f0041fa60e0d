' Defines data classes that XmlSerializer maps to and from elements of one XML namespace, each
' class carrying its own element order and INotifyPropertyChanged plumbing. watlevMP is a flat
' record of sixteen elements. The other five classes each wrap a single child element: a
' boreholeConstructionStruktur, a receiptStruktur or a borehole number string. Every property
' setter stores the value and then raises PropertyChanged with the property's own name, so bound
' listeners see each assignment. Optional value-type elements are paired with XmlIgnore'd
' Specified flags; the serializer reads these to decide whether to write the element and sets them
' when it reads one.
Namespace BBoringTest20
''' <summary>
''' The sixteen elements are written in the fixed Order 0 to 15 below. The XmlType attribute places
''' the type in the service namespace, while the Unqualified form leaves the child elements without
''' a namespace. DebuggerStepThrough makes the debugger step over these accessors.
''' </summary>
<Serializable()> _
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.3130.0"),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://svc.miljoeportalBBoringv200.jupiter.geus.dk/")>  _
Public Class watlevMP
    Implements System.ComponentModel.INotifyPropertyChanged
    
    ''' <summary>
    ''' Reference-typed fields such as this string have no Specified flag. When left Nothing,
    ''' XmlSerializer leaves the element out, and when the element is absent on read the field stays
    ''' Nothing.
    ''' </summary>
    Private boreholeNoField As String
    
    Private descriptioField As String
    
    Private elevaMethoField As String
    
    ''' <summary>
    ''' Integer elements (elevation, intakeNo, watlevMPNo) have no Specified flag, so they are
    ''' always written. An unset value goes out as 0 and cannot be told apart from a real zero.
    ''' </summary>
    Private elevationField As Integer
    
    Private endDateField As Date
    
    ''' <summary>
    ''' Specified flags start False. A freshly constructed object therefore omits endDate, height,
    ''' insertDate, levPrecis, MUnderCtrP and updateDate until the matching flag is set to True.
    ''' </summary>
    Private endDateFieldSpecified As Boolean
    
    Private heightField As Double
    
    Private heightFieldSpecified As Boolean
    
    Private insertDateField As Date
    
    Private insertDateFieldSpecified As Boolean
    
    Private insertUserField As String
    
    Private intakeNoField As Integer
    
    Private levPrecisField As Double
    
    Private levPrecisFieldSpecified As Boolean
    
    Private mUnderCtrPField As Double
    
    Private mUnderCtrPFieldSpecified As Boolean
    
    ''' <summary>
    ''' startDate has no Specified flag, so it is always serialized. If never assigned it carries
    ''' the default Date value rather than being omitted.
    ''' </summary>
    Private startDateField As Date
    
    Private updateDateField As Date
    
    Private updateDateFieldSpecified As Boolean
    
    Private updateUserField As String
    
    Private verticarefField As String
    
    Private watlevMPNoField As Integer
    
    ''' <summary>
    ''' Once any member uses Order, XmlSerializer requires every serialized member of the class to
    ''' have one. A new element needs its own Order value, and changing these numbers changes the
    ''' sequence in which elements are written and expected on read.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=0)>  _
    Public Property boreholeNo() As String
        Get
            Return Me.boreholeNoField
        End Get
        Set
            Me.boreholeNoField = value
            ' The event fires after the field is stored, on every assignment, including one that
            ' repeats the current value. Handlers that read boreholeNo therefore see the new
            ' value.
            Me.RaisePropertyChanged("boreholeNo")
        End Set
    End Property
    
    <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=1)>  _
    Public Property descriptio() As String
        Get
            Return Me.descriptioField
        End Get
        Set
            Me.descriptioField = value
            Me.RaisePropertyChanged("descriptio")
        End Set
    End Property
    
    <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=2)>  _
    Public Property elevaMetho() As String
        Get
            Return Me.elevaMethoField
        End Get
        Set
            Me.elevaMethoField = value
            Me.RaisePropertyChanged("elevaMetho")
        End Set
    End Property
    
    <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=3)>  _
    Public Property elevation() As Integer
        Get
            Return Me.elevationField
        End Get
        Set
            Me.elevationField = value
            Me.RaisePropertyChanged("elevation")
        End Set
    End Property
    
    ''' <summary>
    ''' Assigning endDate does not touch endDateSpecified. A caller that wants the date written must
    ''' also set endDateSpecified to True, or the value stays only in the object.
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
    ''' XmlIgnore keeps the flag itself out of the XML. The serializer still finds it by the name
    ''' pattern endDate plus Specified, so renaming either property breaks the pairing.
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
    ''' height follows the same pairing. For example, height = 12.5 with heightSpecified left False
    ''' produces no height element, while also setting heightSpecified = True writes it.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=5)>  _
    Public Property height() As Double
        Get
            Return Me.heightField
        End Get
        Set
            Me.heightField = value
            Me.RaisePropertyChanged("height")
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property heightSpecified() As Boolean
        Get
            Return Me.heightFieldSpecified
        End Get
        Set
            Me.heightFieldSpecified = value
            Me.RaisePropertyChanged("heightSpecified")
        End Set
    End Property
    
    <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=6)>  _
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
    
    <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=7)>  _
    Public Property insertUser() As String
        Get
            Return Me.insertUserField
        End Get
        Set
            Me.insertUserField = value
            Me.RaisePropertyChanged("insertUser")
        End Set
    End Property
    
    <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=8)>  _
    Public Property intakeNo() As Integer
        Get
            Return Me.intakeNoField
        End Get
        Set
            Me.intakeNoField = value
            ' intakeNo is an Integer without a flag, so it is serialized even when never assigned,
            ' as 0.
            Me.RaisePropertyChanged("intakeNo")
        End Set
    End Property
    
    <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=9)>  _
    Public Property levPrecis() As Double
        Get
            Return Me.levPrecisField
        End Get
        Set
            Me.levPrecisField = value
            ' levPrecis is a Double paired with levPrecisSpecified. Reading XML that contains the
            ' element sets both the value and the flag.
            Me.RaisePropertyChanged("levPrecis")
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property levPrecisSpecified() As Boolean
        Get
            Return Me.levPrecisFieldSpecified
        End Get
        Set
            Me.levPrecisFieldSpecified = value
            Me.RaisePropertyChanged("levPrecisSpecified")
        End Set
    End Property
    
    ''' <summary>
    ''' The property name MUnderCtrP, not the lower-case field name, decides the XML element name
    ''' and the string passed to PropertyChanged. Both must stay in step if the property is renamed.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=10)>  _
    Public Property MUnderCtrP() As Double
        Get
            Return Me.mUnderCtrPField
        End Get
        Set
            Me.mUnderCtrPField = value
            Me.RaisePropertyChanged("MUnderCtrP")
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property MUnderCtrPSpecified() As Boolean
        Get
            Return Me.mUnderCtrPFieldSpecified
        End Get
        Set
            Me.mUnderCtrPFieldSpecified = value
            ' Flag notifications use their own names, such as MUnderCtrPSpecified. A listener
            ' watching only MUnderCtrP does not hear when just the flag changes.
            Me.RaisePropertyChanged("MUnderCtrPSpecified")
        End Set
    End Property
    
    <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=11)>  _
    Public Property startDate() As Date
        Get
            Return Me.startDateField
        End Get
        Set
            Me.startDateField = value
            Me.RaisePropertyChanged("startDate")
        End Set
    End Property
    
    <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=12)>  _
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
    
    <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=13)>  _
    Public Property updateUser() As String
        Get
            Return Me.updateUserField
        End Get
        Set
            Me.updateUserField = value
            Me.RaisePropertyChanged("updateUser")
        End Set
    End Property
    
    <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=14)>  _
    Public Property verticaref() As String
        Get
            Return Me.verticarefField
        End Get
        Set
            Me.verticarefField = value
            Me.RaisePropertyChanged("verticaref")
        End Set
    End Property
    
    <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=15)>  _
    Public Property watlevMPNo() As Integer
        Get
            Return Me.watlevMPNoField
        End Get
        Set
            Me.watlevMPNoField = value
            Me.RaisePropertyChanged("watlevMPNo")
        End Set
    End Property
    
    ''' <summary>
    ''' Handlers attach here. The event carries only the property name, not the old or new value, so
    ''' listeners read the property back to get the value.
    ''' </summary>
    Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
    
    ''' <summary>
    ''' Protected so derived classes can notify for their own members. RaiseEvent does nothing when
    ''' no handler is attached, so setters work before any listener exists.
    ''' </summary>
    Protected Sub RaisePropertyChanged(ByVal propertyName As String)
        RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
    End Sub
End Class

''' <summary>
''' Wraps one boreholeConstructionStruktur as its only element, at Order 0. No member checks the
''' child before serialization.
''' </summary>
<Serializable()> _
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.3130.0"),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://svc.miljoeportalBBoringv200.jupiter.geus.dk/")>  _
Public Class boreholeConstructionCreateStruktur
    Implements System.ComponentModel.INotifyPropertyChanged
    
    ''' <summary>
    ''' Holds the single child. Its value comes from the caller or from deserialization through the
    ''' property setter below.
    ''' </summary>
    Private boreholeConstructionStrukturField As boreholeConstructionStruktur
    
    <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=0)>  _
    Public Property boreholeConstructionStruktur() As boreholeConstructionStruktur
        Get
            Return Me.boreholeConstructionStrukturField
        End Get
        Set
            Me.boreholeConstructionStrukturField = value
            Me.RaisePropertyChanged("boreholeConstructionStruktur")
        End Set
    End Property
    
    Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
    
    Protected Sub RaisePropertyChanged(ByVal propertyName As String)
        RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
    End Sub
End Class

''' <summary>
''' Same single-element shape as the wrapper above, but holding a receiptStruktur. XmlSerializer
''' assigns through the setter when it reads the element, so PropertyChanged also fires during
''' deserialization.
''' </summary>
<Serializable()> _
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.3130.0"),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://svc.miljoeportalBBoringv200.jupiter.geus.dk/")>  _
Public Class boreholeConstructionCreateResponse
    Implements System.ComponentModel.INotifyPropertyChanged
    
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
    
    Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
    
    Protected Sub RaisePropertyChanged(ByVal propertyName As String)
        RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
    End Sub
End Class

''' <summary>
''' Has the same member, type, element name and Order as boreholeConstructionCreateStruktur, so
''' their child elements are laid out identically. Only the class name differs, and the two are not
''' interchangeable in code.
''' </summary>
<Serializable()> _
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.3130.0"),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://svc.miljoeportalBBoringv200.jupiter.geus.dk/")>  _
Public Class boreholeConstructionUpdateStruktur
    Implements System.ComponentModel.INotifyPropertyChanged
    
    Private boreholeConstructionStrukturField As boreholeConstructionStruktur
    
    <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=0)>  _
    Public Property boreholeConstructionStruktur() As boreholeConstructionStruktur
        Get
            Return Me.boreholeConstructionStrukturField
        End Get
        Set
            Me.boreholeConstructionStrukturField = value
            Me.RaisePropertyChanged("boreholeConstructionStruktur")
        End Set
    End Property
    
    Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
    
    Protected Sub RaisePropertyChanged(ByVal propertyName As String)
        RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
    End Sub
End Class

''' <summary>
''' Identical in layout to boreholeConstructionCreateResponse, holding one receiptStruktur at Order
''' 0.
''' </summary>
<Serializable()> _
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.3130.0"),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://svc.miljoeportalBBoringv200.jupiter.geus.dk/")>  _
Public Class boreholeConstructionUpdateResponse
    Implements System.ComponentModel.INotifyPropertyChanged
    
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
    
    Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
    
    Protected Sub RaisePropertyChanged(ByVal propertyName As String)
        RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
    End Sub
End Class

''' <summary>
''' Carries only a borehole number as a string element. A Nothing value omits that element, leaving
''' an empty boreholeGeologyReadStruktur in the XML.
''' </summary>
<Serializable()> _
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.3130.0"),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://svc.miljoeportalBBoringv200.jupiter.geus.dk/")>  _
Public Class boreholeGeologyReadStruktur
    Implements System.ComponentModel.INotifyPropertyChanged
    
    Private boreholeNoField As String
    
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
    
    Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
    
    Protected Sub RaisePropertyChanged(ByVal propertyName As String)
        ' Each class declares its own event and RaisePropertyChanged rather than sharing a base
        ' class. A change to notification behaviour has to be repeated in all six classes.
        RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
    End Sub
End Class
End Namespace
