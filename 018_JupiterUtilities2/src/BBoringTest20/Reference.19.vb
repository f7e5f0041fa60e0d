' Defines serializable data classes for delete requests and their replies: three "Struktur"
' classes, each pairing a borehole number with an ordered list of nullable integer numbers, and
' four "Response" classes, each holding one receiptStruktur value. XmlSerializer reads the
' attributes to map each property to an unqualified child element in the XML namespace set on the
' class, in the sequence fixed by Order. Every setter stores the value first and then raises
' PropertyChanged with the property's own name, so a listener that reads the property when
' notified gets the new value. The classes share no state, and the only ordering need is that
' properties are set before an object is serialized.
Option Strict On
Option Explicit On

Namespace BBoringTest20
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.3130.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://svc.miljoeportalBBoringv200.jupiter.geus.dk/")>  _
    Public Class boreholeWatLevMPDeleteResponse
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged

        ''' <summary>
        ''' Stays Nothing until assigned or filled by deserialization; while Nothing, no
        ''' receiptStruktur element is written, because IsNullable is left at its default of false.
        ''' </summary>
        Private receiptStrukturField As receiptStruktur

        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=0)>  _
        Public Property receiptStruktur() As receiptStruktur
            Get
                Return Me.receiptStrukturField
            End Get
            Set
                ' There is no equality check, so assigning the value already held still raises
                ' PropertyChanged once.
                Me.receiptStrukturField = value
                ' The literal must match the property name exactly, because listeners such as data
                ' bindings match on it; renaming the property without changing this string leaves
                ' them without notice.
                Me.RaisePropertyChanged("receiptStruktur")
            End Set
        End Property

        ''' <summary>
        ''' Handlers attached here never reach the XML, because XmlSerializer writes only public
        ''' read/write properties and fields, not events.
        ''' </summary>
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged

        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            ' RaiseEvent does nothing when no handler is attached, so setters run harmlessly
            ' during deserialization. Me is passed as the sender, so a handler shared across
            ' objects can tell them apart.
            RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End Sub
    End Class

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.3130.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://svc.miljoeportalBBoringv200.jupiter.geus.dk/")>  _
    Public Class boreholeGroutDeleteStruktur
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged

        ''' <summary>
        ''' Written as the first child element (Order 0), ahead of the number list; a Nothing value
        ''' leaves the element out.
        ''' </summary>
        Private boreholeNoField As String

        ''' <summary>
        ''' An array with XmlElementAttribute and no XmlArray becomes repeated groutNoList siblings
        ''' with no wrapper element. Because IsNullable is true, a Nothing entry becomes a nil
        ''' element rather than being skipped. For example, {3, Nothing, 7} gives three elements,
        ''' the middle one carrying xsi:nil="true". A Nothing array writes no elements.
        ''' </summary>
        Private groutNoListField() As System.Nullable(Of Integer)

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
        <System.Xml.Serialization.XmlElementAttribute("groutNoList", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, IsNullable:=true, Order:=1)>  _
        Public Property groutNoList() As System.Nullable(Of Integer)()
            Get
                ' Returns the stored array itself, not a copy. Setting one element in place, such
                ' as groutNoList(0) = 5, changes this object without raising PropertyChanged; only
                ' assigning a whole array notifies.
                Return Me.groutNoListField
            End Get
            Set
                Me.groutNoListField = value
                ' Raised after the field is replaced, so handlers see the new array.
                Me.RaisePropertyChanged("groutNoList")
            End Set
        End Property

        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged

        ''' <summary>
        ''' Protected, so only this class or a subclass can raise the event. Each class declares its
        ''' own copy because the classes share no base type other than Object.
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
    Public Class boreholeGroutDeleteResponse
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged

        ''' <summary>
        ''' Holds the single reply element for a grout delete; like the other response classes, it
        ''' writes nothing while Nothing.
        ''' </summary>
        Private receiptStrukturField As receiptStruktur

        '''<remarks/>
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

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.3130.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://svc.miljoeportalBBoringv200.jupiter.geus.dk/")>  _
    Public Class boreholeBorhDiamDeleteStruktur
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged

        ''' <summary>
        ''' Order 0 places the borehole number before the diameter numbers; a receiver reading the
        ''' elements in sequence depends on this position.
        ''' </summary>
        Private boreholeNoField As String

        ''' <summary>
        ''' Serialized the same way as groutNoList, but as repeated diameterNoList elements. Nothing
        ''' entries survive as nil elements, so a list of {Nothing} still yields one element.
        ''' </summary>
        Private diameterNoListField() As System.Nullable(Of Integer)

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
        <System.Xml.Serialization.XmlElementAttribute("diameterNoList", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, IsNullable:=true, Order:=1)>  _
        Public Property diameterNoList() As System.Nullable(Of Integer)()
            Get
                ' The caller and this object share the same array, so later in-place edits by
                ' either side are seen by both.
                Return Me.diameterNoListField
            End Get
            Set
                Me.diameterNoListField = value
                Me.RaisePropertyChanged("diameterNoList")
            End Set
        End Property

        ''' <summary>
        ''' Listeners attach per instance; replacing the whole object rather than setting its
        ''' properties raises nothing on the old instance.
        ''' </summary>
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged

        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            ' The name passed in arrives unchanged in PropertyChangedEventArgs.PropertyName.
            RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End Sub
    End Class

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.3130.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://svc.miljoeportalBBoringv200.jupiter.geus.dk/")>  _
    Public Class boreholeBorhDiamDeleteResponse
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged

        ''' <summary>
        ''' Same shape as the other responses; only the class name and its XML type differ.
        ''' </summary>
        Private receiptStrukturField As receiptStruktur

        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=0)>  _
        Public Property receiptStruktur() As receiptStruktur
            Get
                Return Me.receiptStrukturField
            End Get
            Set
                ' The setter does not check for Nothing, so clearing the receipt is allowed and
                ' still raises the event.
                Me.receiptStrukturField = value
                Me.RaisePropertyChanged("receiptStruktur")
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
    Public Class boreholeDrilMethDeleteStruktur
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged

        ''' <summary>
        ''' Same rules as the other boreholeNo fields: first element, and left out when Nothing.
        ''' </summary>
        Private boreholeNoField As String

        ''' <summary>
        ''' Each methodNoList element maps to one entry, nil entries included, and order is kept
        ''' both ways, so index positions survive a round trip through XML.
        ''' </summary>
        Private methodNoListField() As System.Nullable(Of Integer)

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
        <System.Xml.Serialization.XmlElementAttribute("methodNoList", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, IsNullable:=true, Order:=1)>  _
        Public Property methodNoList() As System.Nullable(Of Integer)()
            Get
                ' The reference is handed out unchanged, and an empty array serializes to no
                ' elements, just like Nothing.
                Return Me.methodNoListField
            End Get
            Set
                Me.methodNoListField = value
                ' Because the event name is a plain string, a mistyped literal compiles cleanly
                ' but leaves listeners watching "methodNoList" without notice.
                Me.RaisePropertyChanged("methodNoList")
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
    Public Class boreholeDrilMethDeleteResponse
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged

        ''' <summary>
        ''' Filled by deserialization when a reply arrives.
        ''' </summary>
        Private receiptStrukturField As receiptStruktur

        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=0)>  _
        Public Property receiptStruktur() As receiptStruktur
            Get
                Return Me.receiptStrukturField
            End Get
            Set
                ' The value is stored before the event is raised, so a handler reading
                ' receiptStruktur gets the value just assigned.
                Me.receiptStrukturField = value
                Me.RaisePropertyChanged("receiptStruktur")
            End Set
        End Property

        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged

        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            ' Handlers run one after another on the thread that called the setter, so a slow
            ' handler delays the assignment's return.
            RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End Sub
    End Class

End Namespace
