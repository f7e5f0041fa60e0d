' Defines XML-serializable data classes for borehole mineral and minor-component rows, plus
' several wrappers that pair a borehole, geology or locality payload with a receiptStruktur. Every
' property setter stores its value in a private backing field and then calls its class's
' RaisePropertyChanged, which fires INotifyPropertyChanged.PropertyChanged with the property's
' name so that bound views or observers see each assignment. XmlSerializer writes and reads the
' child elements in the sequence given by each Order value. Each insertDate and updateDate is
' paired with a Specified flag that decides whether the date element is emitted at all. Option
' Strict forbids implicit narrowing conversions in this code.
Option Strict On
Option Explicit On


Namespace BBoringProd20
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.3130.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://svc.miljoeportalBBoringv200.jupiter.geus.dk/")>  _
    Partial Public Class minerals
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' Backing value for amount, the first element (Order 0). It is kept as text, so whatever
        ''' the service sends passes through without numeric parsing. When it is Nothing,
        ''' XmlSerializer leaves the element out instead of writing an empty one.
        ''' </summary>
        Private amountField As String
        
        ''' <summary>
        ''' Kept as a string rather than a number, so leading zeros or letters in the value survive
        ''' a round trip unchanged.
        ''' </summary>
        Private boreholeNoField As String
        
        ''' <summary>
        ''' Holds Date.MinValue until assigned. It is only written out while
        ''' insertDateFieldSpecified is True.
        ''' </summary>
        Private insertDateField As Date
        
        ''' <summary>
        ''' XmlSerializer's naming convention links the insertDateSpecified property to insertDate.
        ''' When writing, False suppresses the insertDate element. When reading, the serializer sets
        ''' it to True if the element is present, so False after reading means the service sent no
        ''' date.
        ''' </summary>
        Private insertDateFieldSpecified As Boolean
        
        Private insertUserField As String
        
        ''' <summary>
        ''' Has no Specified companion, so this element is always written, with 0 when it was never
        ''' assigned.
        ''' </summary>
        Private mineralNoField As Integer
        
        Private mineralTypeField As String
        
        Private sampleNoField As Integer
        
        ''' <summary>
        ''' Follows the same rule as insertDateField: it is ignored on output unless
        ''' updateDateFieldSpecified is True.
        ''' </summary>
        Private updateDateField As Date
        
        Private updateDateFieldSpecified As Boolean
        
        Private updateUserField As String
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=0)>  _
        Public Property amount() As String
            Get
                ' Returns the stored value as is, with no defaulting, so a string read back can be
                ' Nothing.
                Return Me.amountField
            End Get
            Set
                ' The field is assigned before the notification, so a handler that reads amount
                ' during the event already sees the new value. Swapping these two lines would hand
                ' observers the old value.
                Me.amountField = value
                ' The name passed must match the property name exactly, because listeners such as
                ' data bindings compare on this string. Renaming the property without changing
                ' this literal silently breaks those listeners. The event fires on every
                ' assignment, even when the value is unchanged.
                Me.RaisePropertyChanged("amount")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=1)>  _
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
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=2)>  _
        Public Property insertDate() As Date
            Get
                Return Me.insertDateField
            End Get
            Set
                Me.insertDateField = value
                ' Assigning a date here does not set insertDateSpecified. A caller must also set
                ' that flag to True, or the date is dropped during serialization even though the
                ' property holds it.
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
                ' The flag raises its own notification, so setting both insertDate and
                ' insertDateSpecified produces two separate PropertyChanged events.
                Me.RaisePropertyChanged("insertDateSpecified")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=3)>  _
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
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=4)>  _
        Public Property mineralNo() As Integer
            Get
                Return Me.mineralNoField
            End Get
            Set
                ' No range check is made. Zero or negative numbers are stored and serialized
                ' exactly as given.
                Me.mineralNoField = value
                Me.RaisePropertyChanged("mineralNo")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=5)>  _
        Public Property mineralType() As String
            Get
                Return Me.mineralTypeField
            End Get
            Set
                Me.mineralTypeField = value
                Me.RaisePropertyChanged("mineralType")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=6)>  _
        Public Property sampleNo() As Integer
            Get
                Return Me.sampleNoField
            End Get
            Set
                Me.sampleNoField = value
                Me.RaisePropertyChanged("sampleNo")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=7)>  _
        Public Property updateDate() As Date
            Get
                Return Me.updateDateField
            End Get
            Set
                Me.updateDateField = value
                ' As with insertDate, the value is only emitted once updateDateSpecified has been
                ' set to True.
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
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=8)>  _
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
        ''' Declaring the event makes Visual Basic create a hidden delegate field named
        ''' PropertyChangedEvent. RaisePropertyChanged reads that field directly, because RaiseEvent
        ''' cannot hand back the delegate.
        ''' </summary>
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        ''' <summary>
        ''' Protected, so derived classes and other parts of this partial class can signal changes
        ''' to properties they add. Each class in this namespace carries its own copy of this
        ''' routine, because none shares a base type other than Object.
        ''' </summary>
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            ' Copies the delegate into a local first. If another thread removes the last handler
            ' between the check and the call, the local still holds the earlier list, so the call
            ' cannot hit Nothing.
            Dim propertyChangedHandler As System.ComponentModel.PropertyChangedEventHandler = Me.PropertyChangedEvent
            ' When no handler is attached, the delegate field is Nothing and the routine does
            ' nothing. Setters therefore work the same with or without subscribers.
            If (Not (propertyChangedHandler) Is Nothing) Then
                ' Passes Me as the sender and the property name in PropertyChangedEventArgs, so a
                ' single handler can serve several instances and tell apart which one changed and
                ' which property.
                propertyChangedHandler(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
            End If
        End Sub
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.3130.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://svc.miljoeportalBBoringv200.jupiter.geus.dk/")>  _
    Partial Public Class minorComps
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' Element Order 0 in this class, whereas in minerals boreholeNo sits at Order 1, after
        ''' amount. The two classes share the same pattern but not the same element positions.
        ''' </summary>
        Private boreholeNoField As String
        
        ''' <summary>
        ''' Free-text value written at Order 1. Nothing omits the element, and an empty string
        ''' writes an empty element, so the two cases are distinct on the wire.
        ''' </summary>
        Private degreeOfMixingField As String
        
        Private insertDateField As Date
        
        ''' <summary>
        ''' Same contract as in minerals: False keeps insertDate out of the XML, and after
        ''' deserialization it reports whether the element was received.
        ''' </summary>
        Private insertDateFieldSpecified As Boolean
        
        Private insertUserField As String
        
        ''' <summary>
        ''' Plain Integer with no Specified flag, so the serialized output cannot tell "not set"
        ''' from an explicit 0.
        ''' </summary>
        Private minorCompNoField As Integer
        
        Private minorCompTypeField As String
        
        Private sampleNoField As Integer
        
        Private updateDateField As Date
        
        ''' <summary>
        ''' Controls whether updateDate is emitted, and it is filled in by the serializer on read.
        ''' </summary>
        Private updateDateFieldSpecified As Boolean
        
        Private updateUserField As String
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=0)>  _
        Public Property boreholeNo() As String
            Get
                Return Me.boreholeNoField
            End Get
            Set
                ' Stores the value and then notifies under the name "boreholeNo". The order and
                ' the exact spelling matter for the same reasons as in minerals.
                Me.boreholeNoField = value
                Me.RaisePropertyChanged("boreholeNo")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=1)>  _
        Public Property degreeOfMixing() As String
            Get
                Return Me.degreeOfMixingField
            End Get
            Set
                ' No validation or trimming is applied. The text is kept and serialized exactly as
                ' assigned.
                Me.degreeOfMixingField = value
                Me.RaisePropertyChanged("degreeOfMixing")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=2)>  _
        Public Property insertDate() As Date
            Get
                Return Me.insertDateField
            End Get
            Set
                ' Setting the date alone is not enough for it to be sent. insertDateSpecified must
                ' also be True.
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
                ' This assignment is what switches the insertDate element on or off in the
                ' serialized output. It fires its own change event.
                Me.insertDateFieldSpecified = value
                Me.RaisePropertyChanged("insertDateSpecified")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=3)>  _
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
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=4)>  _
        Public Property minorCompNo() As Integer
            Get
                Return Me.minorCompNoField
            End Get
            Set
                ' Any Integer is accepted, and the value is always emitted because it has no
                ' Specified flag.
                Me.minorCompNoField = value
                Me.RaisePropertyChanged("minorCompNo")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=5)>  _
        Public Property minorCompType() As String
            Get
                Return Me.minorCompTypeField
            End Get
            Set
                Me.minorCompTypeField = value
                Me.RaisePropertyChanged("minorCompType")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=6)>  _
        Public Property sampleNo() As Integer
            Get
                Return Me.sampleNoField
            End Get
            Set
                ' Same always-written Integer rule as minorCompNo, placed at Order 6.
                Me.sampleNoField = value
                Me.RaisePropertyChanged("sampleNo")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=7)>  _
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
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=8)>  _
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
        ''' Backed by the hidden PropertyChangedEvent field that the RaisePropertyChanged routine
        ''' below reads.
        ''' </summary>
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            ' Takes a local snapshot of the delegate so that a concurrent unsubscribe cannot turn
            ' the call into a null invocation.
            Dim propertyChangedHandler As System.ComponentModel.PropertyChangedEventHandler = Me.PropertyChangedEvent
            If (Not (propertyChangedHandler) Is Nothing) Then
                propertyChangedHandler(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
            End If
        End Sub
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.3130.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://svc.miljoeportalBBoringv200.jupiter.geus.dk/")>  _
    Partial Public Class boreholeGeologyCreateResponse
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' Holds a reference to a nested object serialized as a child element at Order 0. Changes
        ''' made inside that object do not raise this class's PropertyChanged. Only replacing the
        ''' whole reference through the setter does.
        ''' </summary>
        Private boreholeGeologyReadStrukturField As boreholeGeologyReadStruktur
        
        ''' <summary>
        ''' Serialized after the payload (Order 1). When it is Nothing, the element is omitted on
        ''' write. After reading, it stays Nothing if the response contained no such element.
        ''' </summary>
        Private receiptStrukturField As receiptStruktur
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=0)>  _
        Public Property boreholeGeologyReadStruktur() As boreholeGeologyReadStruktur
            Get
                Return Me.boreholeGeologyReadStrukturField
            End Get
            Set
                ' The setter stores the reference itself, so the caller and this object share the
                ' same instance afterwards.
                Me.boreholeGeologyReadStrukturField = value
                Me.RaisePropertyChanged("boreholeGeologyReadStruktur")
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
                ' Notifies only on replacement of the receipt object, not on edits to its
                ' contents.
                Me.RaisePropertyChanged("receiptStruktur")
            End Set
        End Property
        
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            Dim propertyChangedHandler As System.ComponentModel.PropertyChangedEventHandler = Me.PropertyChangedEvent
            If (Not (propertyChangedHandler) Is Nothing) Then
                propertyChangedHandler(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
            End If
        End Sub
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.3130.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://svc.miljoeportalBBoringv200.jupiter.geus.dk/")>  _
    Partial Public Class boreholeGeologyReadStruktur
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' The only data member of this class. A Nothing value yields an element that contains no
        ''' boreholeNo child.
        ''' </summary>
        Private boreholeNoField As String
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=0)>  _
        Public Property boreholeNo() As String
            Get
                Return Me.boreholeNoField
            End Get
            Set
                ' Assigns the value and then raises "boreholeNo", using the same
                ' assign-then-notify order as the other classes.
                Me.boreholeNoField = value
                Me.RaisePropertyChanged("boreholeNo")
            End Set
        End Property
        
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            Dim propertyChangedHandler As System.ComponentModel.PropertyChangedEventHandler = Me.PropertyChangedEvent
            If (Not (propertyChangedHandler) Is Nothing) Then
                propertyChangedHandler(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
            End If
        End Sub
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.3130.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://svc.miljoeportalBBoringv200.jupiter.geus.dk/")>  _
    Partial Public Class boreholeGeologyCreateStruktur
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' Wraps exactly one boreholeGeologyStruktur as its only child element. The wrapper adds no
        ''' fields of its own.
        ''' </summary>
        Private boreholeGeologyStrukturField As boreholeGeologyStruktur
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=0)>  _
        Public Property boreholeGeologyStruktur() As boreholeGeologyStruktur
            Get
                Return Me.boreholeGeologyStrukturField
            End Get
            Set
                ' Keeps the caller's reference. Later changes made through that reference show up
                ' here without any event from this class.
                Me.boreholeGeologyStrukturField = value
                Me.RaisePropertyChanged("boreholeGeologyStruktur")
            End Set
        End Property
        
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            Dim propertyChangedHandler As System.ComponentModel.PropertyChangedEventHandler = Me.PropertyChangedEvent
            If (Not (propertyChangedHandler) Is Nothing) Then
                propertyChangedHandler(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
            End If
        End Sub
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.3130.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://svc.miljoeportalBBoringv200.jupiter.geus.dk/")>  _
    Partial Public Class boreholeGeologyReadResponse
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' Payload element at Order 0, read back before the receipt. When the element is absent
        ''' from the XML, it stays Nothing.
        ''' </summary>
        Private boreholeGeologyStrukturField As boreholeGeologyStruktur
        
        ''' <summary>
        ''' Second element (Order 1). Code reading a response should check it for Nothing before
        ''' use, because the serializer sets it only when the element was present.
        ''' </summary>
        Private receiptStrukturField As receiptStruktur
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=0)>  _
        Public Property boreholeGeologyStruktur() As boreholeGeologyStruktur
            Get
                Return Me.boreholeGeologyStrukturField
            End Get
            Set
                ' Replacing the payload raises "boreholeGeologyStruktur", the property's name,
                ' which here is the same as its type name.
                Me.boreholeGeologyStrukturField = value
                Me.RaisePropertyChanged("boreholeGeologyStruktur")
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
                Me.RaisePropertyChanged("receiptStruktur")
            End Set
        End Property
        
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            Dim propertyChangedHandler As System.ComponentModel.PropertyChangedEventHandler = Me.PropertyChangedEvent
            If (Not (propertyChangedHandler) Is Nothing) Then
                propertyChangedHandler(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
            End If
        End Sub
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.3130.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://svc.miljoeportalBBoringv200.jupiter.geus.dk/")>  _
    Partial Public Class localityReadResponse
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' The element name comes from the property name, locality, not from the type
        ''' localityContentStruktur. Renaming the property would change the XML element it maps to.
        ''' </summary>
        Private localityField As localityContentStruktur
        
        Private receiptStrukturField As receiptStruktur
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=0)>  _
        Public Property locality() As localityContentStruktur
            Get
                Return Me.localityField
            End Get
            Set
                Me.localityField = value
                ' The notification uses "locality", the property name, because listeners look up
                ' the property by this name.
                Me.RaisePropertyChanged("locality")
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
                ' Same receipt pattern as the other responses: the reference is stored and then
                ' announced.
                Me.RaisePropertyChanged("receiptStruktur")
            End Set
        End Property
        
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            Dim propertyChangedHandler As System.ComponentModel.PropertyChangedEventHandler = Me.PropertyChangedEvent
            If (Not (propertyChangedHandler) Is Nothing) Then
                propertyChangedHandler(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
            End If
        End Sub
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.3130.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://svc.miljoeportalBBoringv200.jupiter.geus.dk/")>  _
    Partial Public Class boreholeReadResponse
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' Payload at Order 0. As with the other response classes, only swapping the whole object
        ''' raises a change event here.
        ''' </summary>
        Private boreholeContentStrukturField As boreholeContentStruktur
        
        Private receiptStrukturField As receiptStruktur
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=0)>  _
        Public Property boreholeContentStruktur() As boreholeContentStruktur
            Get
                Return Me.boreholeContentStrukturField
            End Get
            Set
                ' Stores the reference before notifying, so handlers read the new payload through
                ' the getter.
                Me.boreholeContentStrukturField = value
                Me.RaisePropertyChanged("boreholeContentStruktur")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=1)>  _
        Public Property receiptStruktur() As receiptStruktur
            Get
                Return Me.receiptStrukturField
            End Get
            Set
                ' Replacing the receipt raises "receiptStruktur". The nested object's own changes
                ' do not reach this class's listeners.
                Me.receiptStrukturField = value
                Me.RaisePropertyChanged("receiptStruktur")
            End Set
        End Property
        
        ''' <summary>
        ''' Backed by the hidden PropertyChangedEvent field read in the routine below.
        ''' </summary>
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            ' Reads the delegate once into a local so that the check and the call use the same
            ' value, even if handlers change on another thread.
            Dim propertyChangedHandler As System.ComponentModel.PropertyChangedEventHandler = Me.PropertyChangedEvent
            If (Not (propertyChangedHandler) Is Nothing) Then
                propertyChangedHandler(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
            End If
        End Sub
    End Class
    
End Namespace
