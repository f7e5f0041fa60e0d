' Declares XML-serializable data classes of two shapes: request-shaped classes pair a borehole
' number string with an array of nullable integers, and response-shaped classes wrap a single
' receiptStruktur. XmlSerializer reads the attributes: the XmlType namespace qualifies each type,
' Order fixes the element sequence, and Unqualified form writes child elements without a
' namespace. Every property setter stores its value and then calls the class's own
' RaisePropertyChanged, which raises PropertyChanged for any listener. No class shares state with
' another; each keeps its own backing fields and its own event.
Option Strict On
Option Explicit On

Imports System


Namespace BBoringProd20
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.3130.0"),  _
     System.SerializableAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://svc.miljoeportalBBoringv200.jupiter.renrano.dk/"),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class boreholeGroutDeleteStruktur
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' Holds the borehole number text exactly as assigned, with no trimming, format check or
        ''' null check; a Nothing value is left out of the XML when serialized.
        ''' </summary>
        Private boreholeNoField As String
        
        ''' <summary>
        ''' The array reference is kept as passed in, so changing an element in place (for example
        ''' groutNoList(0) = 5) bypasses the setter and raises no PropertyChanged.
        ''' </summary>
        Private groutNoListField() As System.Nullable(Of Integer)
        
        ''' <summary>
        ''' Order:=0 makes this element come before groutNoList in the XML; once any member uses
        ''' Order, XmlSerializer requires every serialized member of the class to specify one.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=0)>  _
        Public Property boreholeNo() As String
            Get
                Return Me.boreholeNoField
            End Get
            Set
                ' No equality check guards the store, so assigning the same value again still
                ' raises PropertyChanged.
                Me.boreholeNoField = value
                ' The literal must match the property name exactly, or a listener that compares
                ' PropertyName would miss the change.
                Me.RaisePropertyChanged("boreholeNo")
            End Set
        End Property
        
        ''' <summary>
        ''' With no XmlArray wrapper, each array item becomes its own sibling groutNoList element.
        ''' IsNullable:=true writes a Nothing item as an element marked xsi:nil="true". For example,
        ''' {3, Nothing, 7} yields three groutNoList elements with the middle one nil, so positions
        ''' survive a round trip.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute("groutNoList", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, IsNullable:=true, Order:=1)>  _
        Public Property groutNoList() As System.Nullable(Of Integer)()
            Get
                Return Me.groutNoListField
            End Get
            Set
                ' Notification comes after the store, so a handler that reads groutNoList already
                ' sees the new array.
                Me.groutNoListField = value
                Me.RaisePropertyChanged("groutNoList")
            End Set
        End Property
        
        ''' <summary>
        ''' Subscribers are called synchronously, in subscription order, on whichever thread runs
        ''' the setter.
        ''' </summary>
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        ''' <summary>
        ''' Protected, so only this class or a subclass can raise the event; every setter in the
        ''' class routes through here after updating its field.
        ''' </summary>
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            ' PropertyChangedEvent is the backing delegate field that Visual Basic creates for the
            ' PropertyChanged event. Copying it to a local first means that a handler removed on
            ' another thread between the test and the call cannot turn the call into a null
            ' reference.
            Dim propertyChanged As System.ComponentModel.PropertyChangedEventHandler = Me.PropertyChangedEvent
            ' With no subscribers the delegate is Nothing and the change goes unreported.
            If (Not (propertyChanged) Is Nothing) Then
                ' A new event args object is built for each raise, with this instance as sender.
                ' An exception thrown by a handler propagates out of the property setter after the
                ' field has already been updated.
                propertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
            End If
        End Sub
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.3130.0"),  _
     System.SerializableAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://svc.miljoeportalBBoringv200.jupiter.renrano.dk/"),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class boreholeWatLevMPDeleteResponse
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' Sole payload of the response; the receiptStruktur is held by reference, so edits to its
        ''' own members are not reported through this class's event.
        ''' </summary>
        Private receiptStrukturField As receiptStruktur
        
        ''' <summary>
        ''' Serialized as a single unqualified receiptStruktur element, which is left out when the
        ''' field is Nothing.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=0)>  _
        Public Property receiptStruktur() As receiptStruktur
            Get
                Return Me.receiptStrukturField
            End Get
            Set
                ' Replacing the receipt, even with Nothing, raises PropertyChanged named
                ' receiptStruktur.
                Me.receiptStrukturField = value
                Me.RaisePropertyChanged("receiptStruktur")
            End Set
        End Property
        
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        ''' <summary>
        ''' Each class carries its own copy of this helper because the classes share no base type
        ''' other than Object.
        ''' </summary>
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            Dim propertyChanged As System.ComponentModel.PropertyChangedEventHandler = Me.PropertyChangedEvent
            If (Not (propertyChanged) Is Nothing) Then
                propertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
            End If
        End Sub
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.3130.0"),  _
     System.SerializableAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://svc.miljoeportalBBoringv200.jupiter.renrano.dk/"),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class boreholeWatlevMPDeleteStruktur
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' Written first (Order 0), so the borehole number precedes the watLevMPNoList elements.
        ''' </summary>
        Private boreholeNoField As String
        
        ''' <summary>
        ''' Nullable(Of Integer) items allow a listed number to be absent; Nothing entries are
        ''' written as nil elements rather than dropped.
        ''' </summary>
        Private watLevMPNoListField() As System.Nullable(Of Integer)
        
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
        
        ''' <summary>
        ''' Because the elements are flat and unwrapped, an empty array writes no watLevMPNoList
        ''' elements at all and looks the same in the XML as Nothing.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute("watLevMPNoList", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, IsNullable:=true, Order:=1)>  _
        Public Property watLevMPNoList() As System.Nullable(Of Integer)()
            Get
                Return Me.watLevMPNoListField
            End Get
            Set
                ' The caller and this object share the same array, so later edits by either side
                ' are seen by both without any notification.
                Me.watLevMPNoListField = value
                Me.RaisePropertyChanged("watLevMPNoList")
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
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.3130.0"),  _
     System.SerializableAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://svc.miljoeportalBBoringv200.jupiter.renrano.dk/"),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class boreholeCasingDeleteResponse
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' Holds the receipt for the casing response; null means no receiptStruktur element is
        ''' written.
        ''' </summary>
        Private receiptStrukturField As receiptStruktur
        
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=0)>  _
        Public Property receiptStruktur() As receiptStruktur
            Get
                Return Me.receiptStrukturField
            End Get
            Set
                ' The field is updated before the event fires, so handlers observe the new
                ' receipt.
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
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.3130.0"),  _
     System.SerializableAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://svc.miljoeportalBBoringv200.jupiter.renrano.dk/"),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class boreholeCasingDeleteStruktur
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' Element order 0 places the borehole number ahead of the casingNoList items.
        ''' </summary>
        Private boreholeNoField As String
        
        ''' <summary>
        ''' Each entry may be Nothing; a Nothing entry keeps its position in the array.
        ''' </summary>
        Private casingNoListField() As System.Nullable(Of Integer)
        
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
        
        ''' <summary>
        ''' Setting casingNoList to {1, 2} serializes as two consecutive casingNoList elements
        ''' holding 1 and 2, directly after boreholeNo.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute("casingNoList", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, IsNullable:=true, Order:=1)>  _
        Public Property casingNoList() As System.Nullable(Of Integer)()
            Get
                Return Me.casingNoListField
            End Get
            Set
                ' Replacing the array raises the event; mutating the old array's items does not.
                Me.casingNoListField = value
                Me.RaisePropertyChanged("casingNoList")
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
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.3130.0"),  _
     System.SerializableAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://svc.miljoeportalBBoringv200.jupiter.renrano.dk/"),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class boreholeScreenDeleteResponse
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' Single receipt payload, exposed through the receiptStruktur property with change
        ''' notification.
        ''' </summary>
        Private receiptStrukturField As receiptStruktur
        
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=0)>  _
        Public Property receiptStruktur() As receiptStruktur
            Get
                Return Me.receiptStrukturField
            End Get
            Set
                ' The event name passed here is the property name, which binding listeners use to
                ' decide what to refresh.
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
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.3130.0"),  _
     System.SerializableAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://svc.miljoeportalBBoringv200.jupiter.renrano.dk/"),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class boreholeScreenDeleteStruktur
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' Stored unchanged; an empty string is written as an empty boreholeNo element, while
        ''' Nothing omits the element.
        ''' </summary>
        Private boreholeNoField As String
        
        ''' <summary>
        ''' Backing array for screenNoList; its length is not limited here, and each item becomes
        ''' one XML element.
        ''' </summary>
        Private screenNoListField() As System.Nullable(Of Integer)
        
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
        
        ''' <summary>
        ''' A list of {Nothing} serializes as one screenNoList element with xsi:nil="true", while an
        ''' empty list serializes as no elements.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute("screenNoList", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, IsNullable:=true, Order:=1)>  _
        Public Property screenNoList() As System.Nullable(Of Integer)()
            Get
                Return Me.screenNoListField
            End Get
            Set
                ' Raising after the assignment keeps the notification consistent with what the
                ' getter returns.
                Me.screenNoListField = value
                Me.RaisePropertyChanged("screenNoList")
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
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.3130.0"),  _
     System.SerializableAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://svc.miljoeportalBBoringv200.jupiter.renrano.dk/"),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class boreholeIntakeDeleteResponse
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' Receipt object for this response, held by reference without copying.
        ''' </summary>
        Private receiptStrukturField As receiptStruktur
        
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=0)>  _
        Public Property receiptStruktur() As receiptStruktur
            Get
                Return Me.receiptStrukturField
            End Get
            Set
                ' Every assignment notifies, including one that repeats the current receipt.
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
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.3130.0"),  _
     System.SerializableAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://svc.miljoeportalBBoringv200.jupiter.renrano.dk/"),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class boreholeIntakeDeleteStruktur
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' Borehole number written as the first child element, with no namespace prefix because of
        ''' the Unqualified form.
        ''' </summary>
        Private boreholeNoField As String
        
        ''' <summary>
        ''' Items are nullable integers, so a value such as {4, Nothing} keeps two positions, the
        ''' second one nil.
        ''' </summary>
        Private intakeNoListField() As System.Nullable(Of Integer)
        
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
        
        ''' <summary>
        ''' Order:=1 puts the repeated intakeNoList elements after boreholeNo; the element name is
        ''' given explicitly and matches the property name.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute("intakeNoList", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, IsNullable:=true, Order:=1)>  _
        Public Property intakeNoList() As System.Nullable(Of Integer)()
            Get
                Return Me.intakeNoListField
            End Get
            Set
                ' Assigning Nothing clears the list, and no intakeNoList elements are produced on
                ' serialization.
                Me.intakeNoListField = value
                Me.RaisePropertyChanged("intakeNoList")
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
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.3130.0"),  _
     System.SerializableAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://svc.miljoeportalBBoringv200.jupiter.renrano.dk/"),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class boreholeDepositEnvironmentDeleteResponse
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' Receipt payload for this response; when it is Nothing, the serialized response has no
        ''' child element.
        ''' </summary>
        Private receiptStrukturField As receiptStruktur
        
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=0)>  _
        Public Property receiptStruktur() As receiptStruktur
            Get
                Return Me.receiptStrukturField
            End Get
            Set
                ' The setter notifies unconditionally, so listeners should tolerate repeated
                ' events for the same value.
                Me.receiptStrukturField = value
                Me.RaisePropertyChanged("receiptStruktur")
            End Set
        End Property
        
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        ''' <summary>
        ''' Takes a private copy of the delegate before invoking it, for the same thread-safety
        ''' reason as in the other classes.
        ''' </summary>
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            Dim propertyChanged As System.ComponentModel.PropertyChangedEventHandler = Me.PropertyChangedEvent
            If (Not (propertyChanged) Is Nothing) Then
                propertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
            End If
        End Sub
    End Class
    
End Namespace
