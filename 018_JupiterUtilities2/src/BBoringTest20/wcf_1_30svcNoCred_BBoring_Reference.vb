' Holds request and response shapes for deleting child records of a borehole, mapped to XML
' elements by XmlSerializer through the attributes on each class and property. Each request class
' pairs one borehole number with a list of nullable integer record numbers. Each response class
' wraps a single receiptStruktur. Every property setter stores the value and then announces the
' change through INotifyPropertyChanged, so bound views or listeners see assignments made by the
' serializer as well as by callers.
Option Strict On
Option Explicit On

Imports System
Imports System.CodeDom.Compiler
Imports System.ComponentModel

Namespace BBoringTest20
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.3130.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://svc.miljoeportalBBoringv200.jupiter.geus.dk/")>  _
    Partial Public Class boreholeIntakeDeleteStruktur
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' Written first (Order 0) as an unqualified element; a Nothing value leaves the element
        ''' out, because IsNullable is not set here.
        ''' </summary>
        Private boreholeNoField As String
        
        ''' <summary>
        ''' Kept as a plain array, so the setter stores the caller's reference; changing an element
        ''' in place later raises no PropertyChanged.
        ''' </summary>
        Private intakeNoListField() As System.Nullable(Of Integer)
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=0)>  _
        Public Property boreholeNo() As String
            Get
                Return Me.boreholeNoField
            End Get
            Set
                ' The value is stored before the event fires, so a handler that reads the property
                ' back already sees the new value.
                Me.boreholeNoField = value
                ' Raised on every assignment, even when the new value equals the old one, so
                ' listeners must tolerate repeated notifications.
                Me.RaisePropertyChanged("boreholeNo")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute("intakeNoList", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, IsNullable:=true, Order:=1)>  _
        Public Property intakeNoList() As System.Nullable(Of Integer)()
            Get
                ' Once XmlElementAttribute is applied to an array, its items are written as
                ' repeated sibling elements rather than inside a wrapper. For example, {4,
                ' Nothing, 7} produces three intakeNoList elements, and the middle one carries
                ' xsi:nil="true" because IsNullable is true.
                Return Me.intakeNoListField
            End Get
            Set
                ' Replacing the whole array is the only change that reaches listeners; resizing or
                ' editing the old array does not.
                Me.intakeNoListField = value
                Me.RaisePropertyChanged("intakeNoList")
            End Set
        End Property
        
        ''' <summary>
        ''' Visual Basic backs this event with a hidden field named PropertyChangedEvent, which
        ''' RaisePropertyChanged reads directly.
        ''' </summary>
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        ''' <summary>
        ''' Protected so derived classes and the other half of this Partial class can signal changes
        ''' of their own by passing the property name as text.
        ''' </summary>
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            ' Copying the delegate to a local first means a handler that detaches between the
            ' Nothing test and the call cannot cause a NullReferenceException.
            Dim propertyChanged As System.ComponentModel.PropertyChangedEventHandler = Me.PropertyChangedEvent
            ' With no subscribers the field is Nothing, and the notification is skipped silently.
            If (Not (propertyChanged) Is Nothing) Then
                propertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
            End If
        End Sub
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.3130.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://svc.miljoeportalBBoringv200.jupiter.geus.dk/")>  _
    Partial Public Class boreholeIntakeDeleteResponse
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' The structure of the receipt type comes from its own definition; this class only carries
        ''' the reference and reports when it is replaced.
        ''' </summary>
        Private receiptStrukturField As receiptStruktur
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=0)>  _
        Public Property receiptStruktur() As receiptStruktur
            Get
                Return Me.receiptStrukturField
            End Get
            Set
                ' A receipt filled in by the serializer triggers this setter as well, so listeners
                ' are notified while deserialization is still running.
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
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.3130.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://svc.miljoeportalBBoringv200.jupiter.geus.dk/")>  _
    Partial Public Class boreholeScreenDeleteStruktur
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        Private boreholeNoField As String
        
        ''' <summary>
        ''' Mirrors the intake request: the borehole number comes first and the screen numbers
        ''' follow as repeated elements.
        ''' </summary>
        Private screenNoListField() As System.Nullable(Of Integer)
        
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
        <System.Xml.Serialization.XmlElementAttribute("screenNoList", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, IsNullable:=true, Order:=1)>  _
        Public Property screenNoList() As System.Nullable(Of Integer)()
            Get
                Return Me.screenNoListField
            End Get
            Set
                ' Stores the reference unchanged, so a Nothing array means no screenNoList
                ' elements are written.
                Me.screenNoListField = value
                Me.RaisePropertyChanged("screenNoList")
            End Set
        End Property
        
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            ' Same local-copy pattern as the other classes; each class raises its own event rather
            ' than sharing a base.
            Dim propertyChanged As System.ComponentModel.PropertyChangedEventHandler = Me.PropertyChangedEvent
            If (Not (propertyChanged) Is Nothing) Then
                propertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
            End If
        End Sub
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.3130.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://svc.miljoeportalBBoringv200.jupiter.geus.dk/")>  _
    Partial Public Class boreholeScreenDeleteResponse
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' Plays the same role as the intake response field, for screen deletions.
        ''' </summary>
        Private receiptStrukturField As receiptStruktur
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=0)>  _
        Public Property receiptStruktur() As receiptStruktur
            Get
                Return Me.receiptStrukturField
            End Get
            Set
                ' Setting Nothing here still raises PropertyChanged, so listeners should allow for
                ' a missing receipt.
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
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.3130.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://svc.miljoeportalBBoringv200.jupiter.geus.dk/")>  _
    Partial Public Class boreholeCasingDeleteStruktur
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        Private boreholeNoField As String
        
        ''' <summary>
        ''' Each entry is Integer? rather than Integer, so a list may carry explicit nil entries
        ''' next to real casing numbers.
        ''' </summary>
        Private casingNoListField() As System.Nullable(Of Integer)
        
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
        <System.Xml.Serialization.XmlElementAttribute("casingNoList", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, IsNullable:=true, Order:=1)>  _
        Public Property casingNoList() As System.Nullable(Of Integer)()
            Get
                Return Me.casingNoListField
            End Get
            Set
                ' No copy or validation is made; empty, duplicate or nil entries pass through to
                ' the XML as given.
                Me.casingNoListField = value
                Me.RaisePropertyChanged("casingNoList")
            End Set
        End Property
        
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            ' The sender passed to handlers is this instance, and the event arguments carry only
            ' the property name, not the old or new value.
            Dim propertyChanged As System.ComponentModel.PropertyChangedEventHandler = Me.PropertyChangedEvent
            If (Not (propertyChanged) Is Nothing) Then
                propertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
            End If
        End Sub
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.3130.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://svc.miljoeportalBBoringv200.jupiter.geus.dk/")>  _
    Partial Public Class boreholeCasingDeleteResponse
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' Wraps the receipt returned for a casing deletion, using the same element name and order
        ''' as the other responses.
        ''' </summary>
        Private receiptStrukturField As receiptStruktur
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=0)>  _
        Public Property receiptStruktur() As receiptStruktur
            Get
                Return Me.receiptStrukturField
            End Get
            Set
                ' The same notification pattern as the other setters, so a change to one response
                ' class usually belongs in all of them.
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
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.3130.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://svc.miljoeportalBBoringv200.jupiter.geus.dk/")>  _
    Partial Public Class boreholeWatlevMPDeleteStruktur
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' Identifies the borehole whose water-level entries listed below are targeted; it is
        ''' always the first element written.
        ''' </summary>
        Private boreholeNoField As String
        
        ''' <summary>
        ''' The element name watLevMPNoList keeps its mixed casing in the XML exactly as written in
        ''' the attribute, so renaming the property alone leaves the wire format unchanged.
        ''' </summary>
        Private watLevMPNoListField() As System.Nullable(Of Integer)
        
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
        <System.Xml.Serialization.XmlElementAttribute("watLevMPNoList", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, IsNullable:=true, Order:=1)>  _
        Public Property watLevMPNoList() As System.Nullable(Of Integer)()
            Get
                Return Me.watLevMPNoListField
            End Get
            Set
                ' A new array replaces the old one outright; there is no merging with entries that
                ' were already held.
                Me.watLevMPNoListField = value
                Me.RaisePropertyChanged("watLevMPNoList")
            End Set
        End Property
        
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            ' The final class repeats the copy-then-invoke step, so raising is harmless when no
            ' one has subscribed.
            Dim propertyChanged As System.ComponentModel.PropertyChangedEventHandler = Me.PropertyChangedEvent
            If (Not (propertyChanged) Is Nothing) Then
                propertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
            End If
        End Sub
    End Class
    
End Namespace
