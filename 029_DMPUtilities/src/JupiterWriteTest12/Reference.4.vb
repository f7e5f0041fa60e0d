' Defines data classes that XmlSerializer turns into XML message bodies and reads back from them,
' all in one target namespace. The request bodies carry integer or string keys or a single nested
' object, and the response bodies carry a returned id plus a list of elmErr entries. Every class
' uses one pattern: each public property is backed by a private field, and its setter stores the
' value and then calls the class's own RaisePropertyChanged, which fires the
' INotifyPropertyChanged event. Value-type elements that may be absent are paired with an
' XmlIgnore'd Specified flag, which the serializer reads to decide whether to write the element
' and sets when it reads one. The classes link only by nesting: insertWRRWatCourDrainPwResponse
' holds a newWrrWatCourDrainRet as its return element.
Option Strict Off
Option Explicit On

Imports System
Imports System.ComponentModel
Imports System.Diagnostics
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace JupiterWriteTest12
    
    ''' <summary>
    ''' Every class here carries the same attribute set. XmlType places the type in the shared urn
    ''' namespace, Serializable allows runtime serialization, and DebuggerStepThrough makes the
    ''' debugger step over these members. Because every element attribute uses Form Unqualified,
    ''' child elements are written without a namespace qualifier.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.1590.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="urn:oio:dk.geus.jupiter.jupiterWriteV120")>  _
    Public Class newGrwChemSampleRet
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' Backs elmErr. XmlElement on an array property makes each item a separate, unwrapped
        ''' elmErr element, so Nothing writes no elmErr elements at all. Because IsNullable is true,
        ''' a Nothing entry inside the array is written as an empty element marked xsi:nil. With
        ''' Order 0, these entries come before sampleId.
        ''' </summary>
        Private elmErrField() As elementError
        
        ''' <summary>
        ''' An Integer defaults to 0, so this field alone cannot tell an unset id from a real id of
        ''' 0, and sampleIdFieldSpecified carries that distinction.
        ''' </summary>
        Private sampleIdField As Integer
        
        ''' <summary>
        ''' XmlSerializer reads this through sampleIdSpecified. When it is False, the sampleId
        ''' element is left out of the output, and when a sampleId element is read back the
        ''' serializer sets it to True. Code that assigns sampleId must also set this to True, or
        ''' the value is dropped on write.
        ''' </summary>
        Private sampleIdFieldSpecified As Boolean
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute("elmErr", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, IsNullable:=true, Order:=0)>  _
        Public Property elmErr() As elementError()
            Get
                Return Me.elmErrField
            End Get
            Set
                Me.elmErrField = value
                ' No equality check comes before the notification, so every assignment raises
                ' PropertyChanged, even one with an unchanged value and those the serializer makes
                ' while reading XML.
                Me.RaisePropertyChanged("elmErr")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=1)>  _
        Public Property sampleId() As Integer
            Get
                Return Me.sampleIdField
            End Get
            Set
                Me.sampleIdField = value
                Me.RaisePropertyChanged("sampleId")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property sampleIdSpecified() As Boolean
            Get
                Return Me.sampleIdFieldSpecified
            End Get
            Set
                Me.sampleIdFieldSpecified = value
                Me.RaisePropertyChanged("sampleIdSpecified")
            End Set
        End Property
        
        ''' <summary>
        ''' Declaring the event makes Visual Basic create the hidden PropertyChangedEvent delegate
        ''' field that RaisePropertyChanged reads; that field is Nothing until a handler is added.
        ''' </summary>
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        ''' <summary>
        ''' Every setter in the class calls this. For example, setting sampleId to 42 with one
        ''' handler attached calls that handler once with sender Me and PropertyName "sampleId".
        ''' </summary>
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            ' The delegate is copied to a local so that the Nothing test and the call use one
            ' instance even if handlers are added or removed in between.
            Dim propertyChanged As System.ComponentModel.PropertyChangedEventHandler = Me.PropertyChangedEvent
            ' With no handlers attached, nothing is raised and the setter's assignment still
            ' stands.
            If (Not (propertyChanged) Is Nothing) Then
                propertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
            End If
        End Sub
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.1590.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="urn:oio:dk.geus.jupiter.jupiterWriteV120")>  _
    Public Class insertGRWChemSamplePw
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' The nested object is written as one grwChemSample element. When this field is Nothing
        ''' the serializer omits the element, since IsNullable is not set on it.
        ''' </summary>
        Private grwChemSampleField As grwChemSample
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=0)>  _
        Public Property grwChemSample() As grwChemSample
            Get
                Return Me.grwChemSampleField
            End Get
            Set
                Me.grwChemSampleField = value
                Me.RaisePropertyChanged("grwChemSample")
            End Set
        End Property
        
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        ''' <summary>
        ''' Works the same as the first class's RaisePropertyChanged, and its one caller passes the
        ''' name "grwChemSample".
        ''' </summary>
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            Dim propertyChanged As System.ComponentModel.PropertyChangedEventHandler = Me.PropertyChangedEvent
            If (Not (propertyChanged) Is Nothing) Then
                propertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
            End If
        End Sub
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.1590.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="urn:oio:dk.geus.jupiter.jupiterWriteV120")>  _
    Public Class deleteCatchPermPw
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' This Integer has no Specified flag, so the permissionid element is always written, and
        ''' an instance that was never assigned sends a permissionid of 0.
        ''' </summary>
        Private permissionidField As Integer
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=0)>  _
        Public Property permissionid() As Integer
            Get
                Return Me.permissionidField
            End Get
            Set
                Me.permissionidField = value
                Me.RaisePropertyChanged("permissionid")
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
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.1590.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="urn:oio:dk.geus.jupiter.jupiterWriteV120")>  _
    Public Class deleteDRWSampleRemarkPw
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' Both keys are always written, sampleid first at Order 0 and then remarkid at Order 1. An
        ''' unassigned key goes out as 0.
        ''' </summary>
        Private sampleidField As Integer
        
        ''' <summary>
        ''' XmlSerializer rejects a type in which only some serialized members set Order, so any new
        ''' element property added to these classes needs an Order value too. The XmlIgnore'd
        ''' Specified properties are exempt.
        ''' </summary>
        Private remarkidField As Integer
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=0)>  _
        Public Property sampleid() As Integer
            Get
                Return Me.sampleidField
            End Get
            Set
                Me.sampleidField = value
                Me.RaisePropertyChanged("sampleid")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=1)>  _
        Public Property remarkid() As Integer
            Get
                Return Me.remarkidField
            End Get
            Set
                Me.remarkidField = value
                Me.RaisePropertyChanged("remarkid")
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
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.1590.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="urn:oio:dk.geus.jupiter.jupiterWriteV120")>  _
    Public Class updateDRWFirmPw
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' Wrapped the same way as in insertGRWChemSamplePw: a single drwFirm element that is left
        ''' out when the field is Nothing.
        ''' </summary>
        Private drwFirmField As drwFirm
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=0)>  _
        Public Property drwFirm() As drwFirm
            Get
                Return Me.drwFirmField
            End Get
            Set
                Me.drwFirmField = value
                Me.RaisePropertyChanged("drwFirm")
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
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.1590.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="urn:oio:dk.geus.jupiter.jupiterWriteV120")>  _
    Public Class deleteDRWChemAnalysisPw
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' The three Integer keys are written as sampleid, compoundno and analysisno at Order 0, 1
        ''' and 2. None of them has a Specified flag, so each is always present and defaults to 0.
        ''' </summary>
        Private sampleidField As Integer
        
        Private compoundnoField As Integer
        
        Private analysisnoField As Integer
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=0)>  _
        Public Property sampleid() As Integer
            Get
                Return Me.sampleidField
            End Get
            Set
                Me.sampleidField = value
                Me.RaisePropertyChanged("sampleid")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=1)>  _
        Public Property compoundno() As Integer
            Get
                Return Me.compoundnoField
            End Get
            Set
                Me.compoundnoField = value
                Me.RaisePropertyChanged("compoundno")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=2)>  _
        Public Property analysisno() As Integer
            Get
                Return Me.analysisnoField
            End Get
            Set
                Me.analysisnoField = value
                Me.RaisePropertyChanged("analysisno")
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
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.1590.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="urn:oio:dk.geus.jupiter.jupiterWriteV120")>  _
    Public Class deleteWatlevelPw
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' For this String element, Nothing leaves boreholeNo out entirely, while an empty string
        ''' still writes an empty boreholeNo element. The receiver therefore sees the two cases
        ''' differently.
        ''' </summary>
        Private boreholeNoField As String
        
        ''' <summary>
        ''' Always written after boreholeNo; an unassigned value goes out as 0.
        ''' </summary>
        Private watlevelNoField As Integer
        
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
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=1)>  _
        Public Property watlevelNo() As Integer
            Get
                Return Me.watlevelNoField
            End Get
            Set
                Me.watlevelNoField = value
                Me.RaisePropertyChanged("watlevelNo")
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
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.1590.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="urn:oio:dk.geus.jupiter.jupiterWriteV120")>  _
    Public Class insertWRRWatCourDrainPwResponse
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' The property is named [return] in brackets because Return is a Visual Basic keyword. The
        ''' brackets are not part of the name, so both the XML element name and the notified
        ''' property name are plain "return".
        ''' </summary>
        Private returnField As newWrrWatCourDrainRet
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=0)>  _
        Public Property [return]() As newWrrWatCourDrainRet
            Get
                Return Me.returnField
            End Get
            Set
                Me.returnField = value
                Me.RaisePropertyChanged("return")
            End Set
        End Property
        
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        ''' <summary>
        ''' Its one caller passes the unbracketed "return", which is the name a binding sees.
        ''' </summary>
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            Dim propertyChanged As System.ComponentModel.PropertyChangedEventHandler = Me.PropertyChangedEvent
            If (Not (propertyChanged) Is Nothing) Then
                propertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
            End If
        End Sub
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.1590.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="urn:oio:dk.geus.jupiter.jupiterWriteV120")>  _
    Public Class newWrrWatCourDrainRet
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' Unlike newGrwChemSampleRet, the id here has Order 0 and comes before the elmErr entries
        ''' at Order 1, so the two response types write their elements in opposite order.
        ''' </summary>
        Private drainageareaidField As Integer
        
        ''' <summary>
        ''' Follows the same rule as sampleIdFieldSpecified. It must be True for drainageareaid to
        ''' be written, and the serializer sets it when the element is read. When it is False, a
        ''' drainageareaid of 0 means the element was absent, not an id of 0.
        ''' </summary>
        Private drainageareaidFieldSpecified As Boolean
        
        ''' <summary>
        ''' Same mapping as the elmErr in newGrwChemSampleRet: one unwrapped element per item,
        ''' xsi:nil for Nothing entries, and no elements when the array itself is Nothing.
        ''' </summary>
        Private elmErrField() As elementError
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=0)>  _
        Public Property drainageareaid() As Integer
            Get
                Return Me.drainageareaidField
            End Get
            Set
                Me.drainageareaidField = value
                Me.RaisePropertyChanged("drainageareaid")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property drainageareaidSpecified() As Boolean
            Get
                Return Me.drainageareaidFieldSpecified
            End Get
            Set
                Me.drainageareaidFieldSpecified = value
                Me.RaisePropertyChanged("drainageareaidSpecified")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute("elmErr", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, IsNullable:=true, Order:=1)>  _
        Public Property elmErr() As elementError()
            Get
                Return Me.elmErrField
            End Get
            Set
                Me.elmErrField = value
                Me.RaisePropertyChanged("elmErr")
            End Set
        End Property
        
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        ''' <summary>
        ''' Each class keeps its own copy of this helper and event; nothing is shared between
        ''' instances or classes, so a handler on one object never sees changes made to another.
        ''' </summary>
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            Dim propertyChanged As System.ComponentModel.PropertyChangedEventHandler = Me.PropertyChangedEvent
            If (Not (propertyChanged) Is Nothing) Then
                propertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
            End If
        End Sub
    End Class
    
End Namespace
