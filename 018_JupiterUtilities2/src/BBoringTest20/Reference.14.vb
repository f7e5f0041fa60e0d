' Defines the XML message classes for reading, listing and creating documents tied to a locality.
' Each class keeps private backing fields behind public properties, and XmlSerializer maps those
' properties to unqualified child elements in the sequence fixed by their Order values. The Read,
' List and Create structure classes hold only identifiers or document content, while the two
' Response classes also carry a receiptStruktur member alongside their results. Every setter
' stores the value and then calls the class's own RaisePropertyChanged, so listeners always
' observe the new value. Paired Specified flags decide whether optional integer elements are
' written at all.
Option Strict On
Option Explicit On


Namespace BBoringTest20
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.3130.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://svc.miljoeportalBBoringv200.jupiter.geus.dk/")>  _
    Partial Public Class localityGeotechDocReadStruktur
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' This field has no Specified companion, so XmlSerializer always writes the element, and a
        ''' missing element on read leaves the default 0.
        ''' </summary>
        Private documentIdField As Integer
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=0)>  _
        Public Property documentId() As Integer
            Get
                Return Me.documentIdField
            End Get
            Set
                Me.documentIdField = value
                ' The event fires on every assignment after the store, even when the new value
                ' equals the old one, so bound listeners can receive redundant notifications.
                Me.RaisePropertyChanged("documentId")
            End Set
        End Property
        
        ''' <summary>
        ''' Declaring the event makes VB create the hidden PropertyChangedEvent delegate field that
        ''' RaisePropertyChanged reads directly.
        ''' </summary>
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            ' Copying the delegate to a local makes the null test and the call below use the same
            ' snapshot. If the last handler detaches on another thread between the two, the call
            ' still goes to the snapshot instead of hitting Nothing.
            Dim propertyChanged As System.ComponentModel.PropertyChangedEventHandler = Me.PropertyChangedEvent
            If (Not (propertyChanged) Is Nothing) Then
                ' Each handler receives this instance as sender along with the exact string passed
                ' in, so callers must spell the name as the property is declared for bindings to
                ' match.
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
    Partial Public Class localityGeotechDocReadResponse
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' This field backs an element named boreholeGeotechDocStruktur even though its type is
        ''' localityGeotechDocStruktur. The element name comes from the property name, so renaming
        ''' the property changes the XML contract.
        ''' </summary>
        Private boreholeGeotechDocStrukturField As localityGeotechDocStruktur
        
        ''' <summary>
        ''' The receipt element follows the document element on the wire because its property has
        ''' Order 1 and the document property has Order 0.
        ''' </summary>
        Private receiptStrukturField As receiptStruktur
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=0)>  _
        Public Property boreholeGeotechDocStruktur() As localityGeotechDocStruktur
            Get
                Return Me.boreholeGeotechDocStrukturField
            End Get
            Set
                ' When this is set to Nothing, XmlSerializer leaves the element out entirely
                ' rather than writing an empty element, because IsNullable is not set on the
                ' attribute.
                Me.boreholeGeotechDocStrukturField = value
                Me.RaisePropertyChanged("boreholeGeotechDocStruktur")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=1)>  _
        Public Property receiptStruktur() As receiptStruktur
            Get
                Return Me.receiptStrukturField
            End Get
            Set
                ' Replacing the receipt raises only this property's notification; changes made
                ' inside the receipt object itself are not reported through this class.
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
    Partial Public Class localityGeotechDocStruktur
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' A Nothing comment is omitted from the XML, while an empty string is written as an empty
        ''' element, so the two stay distinguishable on the wire.
        ''' </summary>
        Private commentField As String
        
        ''' <summary>
        ''' Holds raw bytes that the base64Binary data type on the property turns into base64 text.
        ''' For example, three bytes become four characters and four bytes become eight with
        ''' padding.
        ''' </summary>
        Private documentField() As Byte
        
        Private documentIdField As Integer
        
        ''' <summary>
        ''' While this is false, documentId is left out of the XML even if documentIdField holds a
        ''' nonzero value. On read, XmlSerializer sets it to True only when the element was present.
        ''' </summary>
        Private documentIdFieldSpecified As Boolean
        
        Private documentNameField As String
        
        Private documentTypeField As String
        
        Private localityIdField As Integer
        
        ''' <summary>
        ''' This plays the same role for localityId as documentIdFieldSpecified does for documentId:
        ''' false suppresses the element and leaves a read value of 0 indistinguishable from absent.
        ''' </summary>
        Private localityIdFieldSpecified As Boolean
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=0)>  _
        Public Property comment() As String
            Get
                Return Me.commentField
            End Get
            Set
                Me.commentField = value
                Me.RaisePropertyChanged("comment")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, DataType:="base64Binary", Order:=1)>  _
        Public Property document() As Byte()
            Get
                Return Me.documentField
            End Get
            Set
                ' Only the caller's array reference is stored. Later edits to that array's
                ' contents change what gets serialized without raising PropertyChanged.
                Me.documentField = value
                Me.RaisePropertyChanged("document")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=2)>  _
        Public Property documentId() As Integer
            Get
                Return Me.documentIdField
            End Get
            Set
                ' Setting documentId does not touch documentIdSpecified, so a caller who wants the
                ' element sent must also set that flag to True.
                Me.documentIdField = value
                Me.RaisePropertyChanged("documentId")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property documentIdSpecified() As Boolean
            Get
                ' The XmlIgnore attribute on this property keeps the flag itself out of the XML.
                ' XmlSerializer pairs it with documentId purely by the name suffix Specified.
                Return Me.documentIdFieldSpecified
            End Get
            Set
                Me.documentIdFieldSpecified = value
                Me.RaisePropertyChanged("documentIdSpecified")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=3)>  _
        Public Property documentName() As String
            Get
                Return Me.documentNameField
            End Get
            Set
                Me.documentNameField = value
                Me.RaisePropertyChanged("documentName")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=4)>  _
        Public Property documentType() As String
            Get
                Return Me.documentTypeField
            End Get
            Set
                Me.documentTypeField = value
                ' Order 4 places documentType after documentName and before localityId. Changing
                ' any Order value reorders the elements and can break a peer that expects a fixed
                ' sequence.
                Me.RaisePropertyChanged("documentType")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=5)>  _
        Public Property localityId() As Integer
            Get
                Return Me.localityIdField
            End Get
            Set
                ' As with documentId, assigning localityId leaves localityIdSpecified unchanged,
                ' so a value set here alone is not serialized.
                Me.localityIdField = value
                Me.RaisePropertyChanged("localityId")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property localityIdSpecified() As Boolean
            Get
                Return Me.localityIdFieldSpecified
            End Get
            Set
                ' Flipping this flag raises its own PropertyChanged notification separately from
                ' localityId, so listeners see two events when both are set.
                Me.localityIdFieldSpecified = value
                Me.RaisePropertyChanged("localityIdSpecified")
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
    Partial Public Class localityGeotechDocListStruktur
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' This is the only member of the list structure. It has no Specified flag, so the element
        ''' is always written, and an unset value goes out as 0.
        ''' </summary>
        Private localityIdField As Integer
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=0)>  _
        Public Property localityId() As Integer
            Get
                Return Me.localityIdField
            End Get
            Set
                Me.localityIdField = value
                Me.RaisePropertyChanged("localityId")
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
    Partial Public Class localityGeotechDocListResponse
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' Because XmlElement sits on an array, each entry becomes its own documentId element
        ''' directly inside the response with no wrapper. IsNullable makes a Nothing entry appear as
        ''' an element marked xsi:nil instead of being dropped. For example, the array {5, Nothing,
        ''' 7} yields three documentId elements with the second one nil.
        ''' </summary>
        Private documentIdField() As System.Nullable(Of Integer)
        
        Private localityIdField As Integer
        
        Private localityIdFieldSpecified As Boolean
        
        Private receiptStrukturField As receiptStruktur
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute("documentId", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, IsNullable:=true, Order:=0)>  _
        Public Property documentId() As System.Nullable(Of Integer)()
            Get
                Return Me.documentIdField
            End Get
            Set
                ' Because the whole array is replaced, adding or removing ids means building a new
                ' array and assigning it here to get a notification.
                Me.documentIdField = value
                Me.RaisePropertyChanged("documentId")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=1)>  _
        Public Property localityId() As Integer
            Get
                ' When localityIdSpecified is false after a read, this returns 0 because no
                ' localityId element was present.
                Return Me.localityIdField
            End Get
            Set
                Me.localityIdField = value
                Me.RaisePropertyChanged("localityId")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property localityIdSpecified() As Boolean
            Get
                Return Me.localityIdFieldSpecified
            End Get
            Set
                Me.localityIdFieldSpecified = value
                Me.RaisePropertyChanged("localityIdSpecified")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=2)>  _
        Public Property receiptStruktur() As receiptStruktur
            Get
                ' Order 2 puts the receipt after all documentId elements and after localityId in
                ' the response.
                Return Me.receiptStrukturField
            End Get
            Set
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
    Partial Public Class localityGeotechDocCreateStruktur
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' Unlike the read structure, this class has no documentId and no Specified flags, so
        ''' localityId is always written and every string or byte member is omitted only when it is
        ''' Nothing.
        ''' </summary>
        Private commentField As String
        
        ''' <summary>
        ''' Document content supplied by the caller is sent as base64 text in the same way as the
        ''' read structure's document field.
        ''' </summary>
        Private documentField() As Byte
        
        Private documentNameField As String
        
        Private documentTypeField As String
        
        Private localityIdField As Integer
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=0)>  _
        Public Property comment() As String
            Get
                Return Me.commentField
            End Get
            Set
                Me.commentField = value
                Me.RaisePropertyChanged("comment")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, DataType:="base64Binary", Order:=1)>  _
        Public Property document() As Byte()
            Get
                Return Me.documentField
            End Get
            Set
                ' The reference is stored without copying, matching the read structure, so the
                ' caller must not reuse the buffer before serialization if its contents could
                ' change.
                Me.documentField = value
                Me.RaisePropertyChanged("document")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=2)>  _
        Public Property documentName() As String
            Get
                Return Me.documentNameField
            End Get
            Set
                Me.documentNameField = value
                Me.RaisePropertyChanged("documentName")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=3)>  _
        Public Property documentType() As String
            Get
                Return Me.documentTypeField
            End Get
            Set
                Me.documentTypeField = value
                Me.RaisePropertyChanged("documentType")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=4)>  _
        Public Property localityId() As Integer
            Get
                Return Me.localityIdField
            End Get
            Set
                ' A value of 0 cannot be told apart from an unset value here, since the element is
                ' emitted regardless.
                Me.localityIdField = value
                Me.RaisePropertyChanged("localityId")
            End Set
        End Property
        
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        ''' <summary>
        ''' This copy of the notification helper belongs to this class alone; it is Protected, so
        ''' only this class or a derived type can raise the event.
        ''' </summary>
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            Dim propertyChanged As System.ComponentModel.PropertyChangedEventHandler = Me.PropertyChangedEvent
            If (Not (propertyChanged) Is Nothing) Then
                propertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
            End If
        End Sub
    End Class
End Namespace
