' Defines the XML-serializable records exchanged when project phases are created, read and
' updated. These are a full content record, a short record holding the numeric id and the SYS id,
' an update wrapper, and three responses that each carry a receipt, two of which also return a
' phase record. XmlSerializer maps each public property to an unqualified child element and writes
' those elements in ascending Order. Optional value-type members are paired with an XmlIgnore
' Boolean named after them plus Specified, and the element is written only while that flag is
' True. Every setter stores its value and then raises PropertyChanged with the property's name, so
' bound views follow both deserialization and edits.
Namespace BBoringTest20

    ''' <summary>
    ''' Full content of one project phase, used as the body of an update and as the payload of a
    ''' read response. Its ten elements are numbered Order 0 to 9. The four Date members and
    ''' projectPhaseId have Specified companions, while localityId has none. DebuggerStepThrough
    ''' makes the debugger step over these accessors rather than into them.
    ''' </summary>
    <System.SerializableAttribute(),
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.3130.0"),
     System.Diagnostics.DebuggerStepThroughAttribute(),
     System.ComponentModel.DesignerCategoryAttribute("code"),
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://svc.miljoeportalBBoringv200.jupiter.geus.dk/")>
    Public Class projectPhaseContentStruktur
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged

        Private insertDateField As Date

        ''' <summary>
        ''' False by default, so a Date assigned without also setting this flag is left out of the
        ''' XML. After reading, it is True only if the element was present in the message.
        ''' </summary>
        Private insertDateFieldSpecified As Boolean

        Private insertUserField As String

        ''' <summary>
        ''' This Integer has no Specified companion, so localityId is always written, as 0 if never
        ''' assigned, and a missing element on input leaves it at 0.
        ''' </summary>
        Private localityIdField As Integer

        Private projectEndField As Date

        Private projectEndFieldSpecified As Boolean

        Private projectPhaseIdField As Integer

        ''' <summary>
        ''' While this is False, a projectPhaseId of 0 and a projectPhaseId of 42 serialize the same
        ''' way, with no element at all.
        ''' </summary>
        Private projectPhaseIdFieldSpecified As Boolean

        ''' <summary>
        ''' String members need no Specified flag, because XmlSerializer skips a Nothing value and
        ''' leaves the field Nothing when the element is absent.
        ''' </summary>
        Private projectPhaseIdSYSField As String

        Private projectPhaseIdentField As String

        Private projectStartField As Date

        Private projectStartFieldSpecified As Boolean

        Private updateDateField As Date

        Private updateDateFieldSpecified As Boolean

        Private updateUserField As String

        ''' <summary>
        ''' Order 0 makes insertDate the first child element, and the serializer writes children in
        ''' ascending Order, so renumbering any property changes the element sequence on the wire.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=0)>
        Public Property insertDate() As Date
            Get
                Return Me.insertDateField
            End Get
            Set
                Me.insertDateField = value
                ' The event fires after the store and without comparing old and new values, so
                ' assigning the same value again still notifies listeners.
                Me.RaisePropertyChanged("insertDate")
            End Set
        End Property

        ''' <summary>
        ''' XmlIgnore keeps the flag itself out of the XML. The serializer finds it by the name
        ''' insertDate plus Specified and consults it to decide whether insertDate is written, so
        ''' set both when building a message.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property insertDateSpecified() As Boolean
            Get
                Return Me.insertDateFieldSpecified
            End Get
            Set
                Me.insertDateFieldSpecified = value
                Me.RaisePropertyChanged("insertDateSpecified")
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=1)>
        Public Property insertUser() As String
            Get
                Return Me.insertUserField
            End Get
            Set
                Me.insertUserField = value
                Me.RaisePropertyChanged("insertUser")
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=2)>
        Public Property localityId() As Integer
            Get
                Return Me.localityIdField
            End Get
            Set
                Me.localityIdField = value
                Me.RaisePropertyChanged("localityId")
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=3)>
        Public Property projectEnd() As Date
            Get
                Return Me.projectEndField
            End Get
            Set
                Me.projectEndField = value
                Me.RaisePropertyChanged("projectEnd")
            End Set
        End Property

        ''' <summary>
        ''' Setting projectEnd alone does not mark it present, just as with insertDate, so a caller
        ''' must also set this to True or the end date is dropped.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property projectEndSpecified() As Boolean
            Get
                Return Me.projectEndFieldSpecified
            End Get
            Set
                Me.projectEndFieldSpecified = value
                Me.RaisePropertyChanged("projectEndSpecified")
            End Set
        End Property

        ''' <summary>
        ''' The phase id inside the content record is serialized only when projectPhaseIdSpecified
        ''' is True, and is otherwise dropped even if nonzero.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=4)>
        Public Property projectPhaseId() As Integer
            Get
                Return Me.projectPhaseIdField
            End Get
            Set
                Me.projectPhaseIdField = value
                Me.RaisePropertyChanged("projectPhaseId")
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property projectPhaseIdSpecified() As Boolean
            Get
                Return Me.projectPhaseIdFieldSpecified
            End Get
            Set
                Me.projectPhaseIdFieldSpecified = value
                Me.RaisePropertyChanged("projectPhaseIdSpecified")
            End Set
        End Property

        ''' <summary>
        ''' The SYS id is held as text beside the integer id, and the same pair appears in
        ''' projectPhaseReadStruktur, the record a create response returns.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=5)>
        Public Property projectPhaseIdSYS() As String
            Get
                Return Me.projectPhaseIdSYSField
            End Get
            Set
                Me.projectPhaseIdSYSField = value
                Me.RaisePropertyChanged("projectPhaseIdSYS")
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=6)>
        Public Property projectPhaseIdent() As String
            Get
                Return Me.projectPhaseIdentField
            End Get
            Set
                Me.projectPhaseIdentField = value
                Me.RaisePropertyChanged("projectPhaseIdent")
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=7)>
        Public Property projectStart() As Date
            Get
                Return Me.projectStartField
            End Get
            Set
                Me.projectStartField = value
                Me.RaisePropertyChanged("projectStart")
            End Set
        End Property

        ''' <summary>
        ''' The start date follows the same rule as the other Date members: projectStart at Order 7
        ''' is emitted only while this flag is True.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property projectStartSpecified() As Boolean
            Get
                Return Me.projectStartFieldSpecified
            End Get
            Set
                Me.projectStartFieldSpecified = value
                Me.RaisePropertyChanged("projectStartSpecified")
            End Set
        End Property

        ''' <summary>
        ''' Order 8 places updateDate after projectStart and before updateUser. Like insertDate, its
        ''' presence is governed by a separate Specified flag.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=8)>
        Public Property updateDate() As Date
            Get
                Return Me.updateDateField
            End Get
            Set
                Me.updateDateField = value
                Me.RaisePropertyChanged("updateDate")
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property updateDateSpecified() As Boolean
            Get
                Return Me.updateDateFieldSpecified
            End Get
            Set
                Me.updateDateFieldSpecified = value
                Me.RaisePropertyChanged("updateDateSpecified")
            End Set
        End Property

        ''' <summary>
        ''' updateUser is the last element at Order 9. As a String it disappears from the output
        ''' whenever it is Nothing.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=9)>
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
        ''' Listeners attach here to hear of every setter call, and with no handler attached,
        ''' RaiseEvent does nothing.
        ''' </summary>
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged

        ''' <summary>
        ''' The helper is Protected so derived classes can notify for their own members. The name is
        ''' passed through as given, so each setter's literal must match its property name for
        ''' bindings to react.
        ''' </summary>
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End Sub
    End Class

    ''' <summary>
    ''' Answer to a create call, carrying the phase's identifiers in projectPhaseReadStruktur at
    ''' Order 0 followed by a receipt at Order 1. Either member is Nothing when its element is
    ''' absent from the reply.
    ''' </summary>
    <System.SerializableAttribute(),
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.3130.0"),
     System.Diagnostics.DebuggerStepThroughAttribute(),
     System.ComponentModel.DesignerCategoryAttribute("code"),
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://svc.miljoeportalBBoringv200.jupiter.geus.dk/")>
    Public Class projectPhaseCreateResponse
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged

        ''' <summary>
        ''' The short id record is used here rather than the full content record, so a caller learns
        ''' only projectPhaseId and projectPhaseIdSYS from a create.
        ''' </summary>
        Private projectPhaseReadStrukturField As projectPhaseReadStruktur

        Private receiptStrukturField As receiptStruktur

        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=0)>
        Public Property projectPhaseReadStruktur() As projectPhaseReadStruktur
            Get
                Return Me.projectPhaseReadStrukturField
            End Get
            Set
                Me.projectPhaseReadStrukturField = value
                Me.RaisePropertyChanged("projectPhaseReadStruktur")
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=1)>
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
    ''' Minimal reference to a phase, holding the numeric id, which can be flagged absent, and the
    ''' SYS id string. These two elements match Orders 4 and 5 of the content record but are
    ''' numbered 0 and 1 here.
    ''' </summary>
    <System.SerializableAttribute(),
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.3130.0"),
     System.Diagnostics.DebuggerStepThroughAttribute(),
     System.ComponentModel.DesignerCategoryAttribute("code"),
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://svc.miljoeportalBBoringv200.jupiter.geus.dk/")>
    Public Class projectPhaseReadStruktur
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged

        Private projectPhaseIdField As Integer

        Private projectPhaseIdFieldSpecified As Boolean

        Private projectPhaseIdSYSField As String

        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=0)>
        Public Property projectPhaseId() As Integer
            Get
                Return Me.projectPhaseIdField
            End Get
            Set
                Me.projectPhaseIdField = value
                Me.RaisePropertyChanged("projectPhaseId")
            End Set
        End Property

        ''' <summary>
        ''' When a create response leaves this False, projectPhaseId reads as 0, so check the flag
        ''' before trusting the number.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property projectPhaseIdSpecified() As Boolean
            Get
                Return Me.projectPhaseIdFieldSpecified
            End Get
            Set
                Me.projectPhaseIdFieldSpecified = value
                Me.RaisePropertyChanged("projectPhaseIdSpecified")
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=1)>
        Public Property projectPhaseIdSYS() As String
            Get
                Return Me.projectPhaseIdSYSField
            End Get
            Set
                Me.projectPhaseIdSYSField = value
                Me.RaisePropertyChanged("projectPhaseIdSYS")
            End Set
        End Property

        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged

        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End Sub
    End Class

    ''' <summary>
    ''' Wraps one content record as the single element of an update message. If the record is
    ''' Nothing, the element is omitted and the message carries no phase data.
    ''' </summary>
    <System.SerializableAttribute(),
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.3130.0"),
     System.Diagnostics.DebuggerStepThroughAttribute(),
     System.ComponentModel.DesignerCategoryAttribute("code"),
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://svc.miljoeportalBBoringv200.jupiter.geus.dk/")>
    Public Class projectPhaseUpdateStruktur
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged

        Private projectPhaseContentStrukturField As projectPhaseContentStruktur

        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=0)>
        Public Property projectPhaseContentStruktur() As projectPhaseContentStruktur
            Get
                ' The getter returns the wrapped record itself, so edits made through it change
                ' what this wrapper will serialize. Those edits raise the record's own
                ' PropertyChanged, not this wrapper's.
                Return Me.projectPhaseContentStrukturField
            End Get
            Set
                Me.projectPhaseContentStrukturField = value
                Me.RaisePropertyChanged("projectPhaseContentStruktur")
            End Set
        End Property

        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged

        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End Sub
    End Class

    ''' <summary>
    ''' Answer to an update call, holding only a receipt and no phase data. To see the stored state
    ''' after an update, a separate read is needed.
    ''' </summary>
    <System.SerializableAttribute(),
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.3130.0"),
     System.Diagnostics.DebuggerStepThroughAttribute(),
     System.ComponentModel.DesignerCategoryAttribute("code"),
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://svc.miljoeportalBBoringv200.jupiter.geus.dk/")>
    Public Class projectPhaseUpdateResponse
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged

        Private receiptStrukturField As receiptStruktur

        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=0)>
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
    ''' Answer to a read call, with the full content record at Order 0 and the receipt at Order 1.
    ''' Either may be Nothing when its element is missing from the reply.
    ''' </summary>
    <System.SerializableAttribute(),
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.3130.0"),
     System.Diagnostics.DebuggerStepThroughAttribute(),
     System.ComponentModel.DesignerCategoryAttribute("code"),
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://svc.miljoeportalBBoringv200.jupiter.geus.dk/")>
    Public Class projectPhaseReadResponse
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged

        Private projectPhaseContentStrukturField As projectPhaseContentStruktur

        Private receiptStrukturField As receiptStruktur

        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=0)>
        Public Property projectPhaseContentStruktur() As projectPhaseContentStruktur
            Get
                ' Inside the returned record, optional Date members and projectPhaseId are
                ' meaningful only where their Specified flags are True, since unset values read as
                ' the type's default.
                Return Me.projectPhaseContentStrukturField
            End Get
            Set
                Me.projectPhaseContentStrukturField = value
                Me.RaisePropertyChanged("projectPhaseContentStruktur")
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=1)>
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

        ''' <summary>
        ''' Each class keeps its own copy of this helper and event because none shares a base other
        ''' than Object, so a change to notification behaviour must be repeated in every class here.
        ''' </summary>
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End Sub
    End Class
End Namespace
