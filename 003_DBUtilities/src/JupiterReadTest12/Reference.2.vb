' Defines small message classes that carry the inputs and the result of calls exchanged as XML.
' Nine of the eleven classes hold a single value, such as a borehole number, a table name, a
' sample ID, an SQL text or a result object. One holds two values and one holds none. Each value
' sits in a private backing field, and the public property setter writes that field and then
' raises PropertyChanged with the property's name, so bound views or other listeners hear of every
' assignment. XmlSerializer reads and writes the public properties as unqualified child elements
' in their Order sequence, while the class attribute fixes the XML namespace of each type.
' Instances share no state, and no call order is required.
Imports System.ComponentModel
Imports System.Xml.Serialization

Namespace JupiterReadTest12

    '''<remarks/>
    <System.SerializableAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.1590.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="urn:oio:dk.geus.jupiter.jupiterReadV120")>  _
    Partial Public Class getChrostra
        Implements System.ComponentModel.INotifyPropertyChanged

        ''' <summary>
        ''' Backing field for boreholeNo. It starts as Nothing, and while it is Nothing the
        ''' XmlSerializer leaves the boreholeNo element out, because the element attribute does not
        ''' set IsNullable.
        ''' </summary>
        Private boreholeNoField As String

        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=0)>  _
        Public Property boreholeNo() As String
            Get
                ' Returns the field exactly as stored, with no trimming or validation, so whatever
                ' a caller or the deserializer assigned comes back unchanged.
                Return Me.boreholeNoField
            End Get
            Set
                ' The field is written before the event is raised, so a handler that reads
                ' boreholeNo from the sender already sees the new value.
                Me.boreholeNoField = value
                ' Fires on every assignment, including one that repeats the current value and
                ' those the XmlSerializer makes while deserializing. The string must match the
                ' property name exactly, or bindings keyed on boreholeNo will not refresh.
                Me.RaisePropertyChanged("boreholeNo")
            End Set
        End Property

        ''' <summary>
        ''' Implementing INotifyPropertyChanged lets data-binding code subscribe. Subscribed
        ''' handlers stay referenced by this instance for as long as they remain attached.
        ''' </summary>
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged

        ''' <summary>
        ''' Protected, so only this class and subclasses can signal a change, for example for
        ''' members added in another Partial declaration of the class.
        ''' </summary>
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            ' In Visual Basic, RaiseEvent does nothing when no handler is attached, so no null
            ' check is needed. The args carry only the name, not the old or new value, so
            ' listeners must read the property to learn it.
            RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End Sub
    End Class

    '''<remarks/>
    <System.SerializableAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.1590.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="urn:oio:dk.geus.jupiter.jupiterReadV120")>  _
    Partial Public Class selectResponse
        Implements System.ComponentModel.INotifyPropertyChanged

        ''' <summary>
        ''' Holds the reply payload. It stays Nothing until assigned, and while it is Nothing no
        ''' return element is written.
        ''' </summary>
        Private returnField As selectResult

        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=0)>  _
        Public Property [return]() As selectResult
            Get
                Return Me.returnField
            End Get
            Set
                Me.returnField = value
                ' The property is declared as [return] because return is a Visual Basic keyword.
                ' The brackets appear neither in the XML element name nor in this notification
                ' string.
                Me.RaisePropertyChanged("return")
            End Set
        End Property

        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged

        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            ' Same pattern as the other classes: the sender is this response object and the args
            ' hold only the changed name.
            RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End Sub
    End Class

    '''<remarks/>
    <System.SerializableAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.1590.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="urn:oio:dk.geus.jupiter.jupiterReadV120")>  _
    Partial Public Class [select]
        Implements System.ComponentModel.INotifyPropertyChanged

        ''' <summary>
        ''' Holds the SQL text of the select message. The class brackets its name because select is
        ''' a keyword, and the XML type name stays select. The text is carried as given, with no
        ''' checks here; only XML escaping of characters such as &lt; and &amp; happens when it is
        ''' written.
        ''' </summary>
        Private sqlField As String

        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=0)>  _
        Public Property sql() As String
            Get
                Return Me.sqlField
            End Get
            Set
                Me.sqlField = value
                ' Like every setter in this file, storing and notifying are unconditional. A
                ' handler that assigns sql again from inside the event would recurse.
                Me.RaisePropertyChanged("sql")
            End Set
        End Property

        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged

        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End Sub
    End Class

    '''<remarks/>
    <System.SerializableAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.1590.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="urn:oio:dk.geus.jupiter.jupiterReadV120")>  _
    Partial Public Class getGravPack
        Implements System.ComponentModel.INotifyPropertyChanged

        ''' <summary>
        ''' Same role as the borehole number fields of the other request classes. It stays Nothing,
        ''' and its element is omitted, until set.
        ''' </summary>
        Private boreholeNoField As String

        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=0)>  _
        Public Property boreholeNo() As String
            Get
                Return Me.boreholeNoField
            End Get
            Set
                Me.boreholeNoField = value
                ' Raised after the store, with the exact property name, for the same binding
                ' reasons as in the other classes.
                Me.RaisePropertyChanged("boreholeNo")
            End Set
        End Property

        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged

        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End Sub
    End Class

    '''<remarks/>
    <System.SerializableAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.1590.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="urn:oio:dk.geus.jupiter.jupiterReadV120")>  _
    Partial Public Class getBoreDoc
        Implements System.ComponentModel.INotifyPropertyChanged

        ''' <summary>
        ''' Borehole number for this request. Nothing means the element is left out of the
        ''' serialized message.
        ''' </summary>
        Private boreholeNoField As String

        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=0)>  _
        Public Property boreholeNo() As String
            Get
                Return Me.boreholeNoField
            End Get
            Set
                Me.boreholeNoField = value
                ' Each assignment raises one PropertyChanged, so setting boreholeNo twice yields
                ' two notifications.
                Me.RaisePropertyChanged("boreholeNo")
            End Set
        End Property

        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged

        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End Sub
    End Class

    '''<remarks/>
    <System.SerializableAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.1590.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="urn:oio:dk.geus.jupiter.jupiterReadV120")>  _
    Partial Public Class getLimitList
        Implements System.ComponentModel.INotifyPropertyChanged

        ''' <summary>
        ''' This class declares no data properties, so a serialized instance is an empty element in
        ''' the class namespace. The event and helper give it the same shape as its siblings.
        ''' </summary>
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged

        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End Sub
    End Class

    '''<remarks/>
    <System.SerializableAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.1590.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="urn:oio:dk.geus.jupiter.jupiterReadV120")>  _
    Partial Public Class getSupplAnalyseParam
        Implements System.ComponentModel.INotifyPropertyChanged

        ''' <summary>
        ''' The first of two values in this message. As a String it defaults to Nothing and is then
        ''' omitted.
        ''' </summary>
        Private boreholeNoField As String

        ''' <summary>
        ''' An Integer, so it defaults to 0 rather than Nothing. With no permissionIDSpecified
        ''' member, the serializer writes this element even when it was never assigned, sending 0.
        ''' </summary>
        Private permissionIDField As Integer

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
        Public Property permissionID() As Integer
            Get
                ' Order 1 puts permissionID after boreholeNo, which has Order 0. Once Order is
                ' used, XmlSerializer requires it on every serialized member of the class, so a
                ' new property here would need its own value, such as 2.
                Return Me.permissionIDField
            End Get
            Set
                Me.permissionIDField = value
                ' Uses its own name string, so listeners can tell this change from a boreholeNo
                ' change on the same instance.
                Me.RaisePropertyChanged("permissionID")
            End Set
        End Property

        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged

        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End Sub
    End Class

    '''<remarks/>
    <System.SerializableAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.1590.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="urn:oio:dk.geus.jupiter.jupiterReadV120")>  _
    Partial Public Class getBoreCatchCond
        Implements System.ComponentModel.INotifyPropertyChanged

        ''' <summary>
        ''' Borehole number for this request. It is Nothing and left out of the XML until set.
        ''' </summary>
        Private boreholeNoField As String

        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=0)>  _
        Public Property boreholeNo() As String
            Get
                Return Me.boreholeNoField
            End Get
            Set
                Me.boreholeNoField = value
                ' The string matches the property name so bound controls refresh on assignment.
                Me.RaisePropertyChanged("boreholeNo")
            End Set
        End Property

        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged

        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End Sub
    End Class

    '''<remarks/>
    <System.SerializableAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.1590.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="urn:oio:dk.geus.jupiter.jupiterReadV120")>  _
    Partial Public Class getScreen
        Implements System.ComponentModel.INotifyPropertyChanged

        ''' <summary>
        ''' Borehole number for this request, with the same null behaviour as the other boreholeNo
        ''' fields.
        ''' </summary>
        Private boreholeNoField As String

        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=0)>  _
        Public Property boreholeNo() As String
            Get
                Return Me.boreholeNoField
            End Get
            Set
                Me.boreholeNoField = value
                ' Notifies after the field holds the new value. Any handler that throws will
                ' surface that exception from this setter.
                Me.RaisePropertyChanged("boreholeNo")
            End Set
        End Property

        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged

        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End Sub
    End Class

    '''<remarks/>
    <System.SerializableAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.1590.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="urn:oio:dk.geus.jupiter.jupiterReadV120")>  _
    Partial Public Class getJupField
        Implements System.ComponentModel.INotifyPropertyChanged

        ''' <summary>
        ''' Holds a table name, passed through as text with no checks in this class.
        ''' </summary>
        Private tableNameField As String

        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=0)>  _
        Public Property tableName() As String
            Get
                Return Me.tableNameField
            End Get
            Set
                Me.tableNameField = value
                ' Raised with tableName for each assignment, including assignments made during
                ' deserialization.
                Me.RaisePropertyChanged("tableName")
            End Set
        End Property

        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged

        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End Sub
    End Class

    '''<remarks/>
    <System.SerializableAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.1590.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="urn:oio:dk.geus.jupiter.jupiterReadV120")>  _
    Partial Public Class getSECAnalysis
        Implements System.ComponentModel.INotifyPropertyChanged

        ''' <summary>
        ''' An Integer that defaults to 0. Like permissionID, it has no Specified companion, so an
        ''' unset instance still serializes a sampleID of 0.
        ''' </summary>
        Private sampleIDField As Integer

        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=0)>  _
        Public Property sampleID() As Integer
            Get
                Return Me.sampleIDField
            End Get
            Set
                Me.sampleIDField = value
                ' Setting sampleID to 42 stores 42 and raises PropertyChanged once with sampleID.
                ' Setting 42 again raises it again, because no equality check is made.
                Me.RaisePropertyChanged("sampleID")
            End Set
        End Property

        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged

        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            ' As in the other classes, the sender is Me, so one handler shared across many
            ' messages can tell which instance changed.
            RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End Sub
    End Class

End Namespace
