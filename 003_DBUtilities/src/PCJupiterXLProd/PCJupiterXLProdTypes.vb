' Defines four XML-serializable message shapes for a web service: a request and a response for
' supplanalyseparam, and a request and a response for wrrfeebill. Each request carries an action
' string followed by its payload object, and each response carries one responseAll under
' totalResponse. All four classes follow one pattern: a private backing field per property, and a
' setter that stores the value and then raises PropertyChanged with the property's name, so data
' binding or other listeners learn of every assignment. The Order values on the XmlElement
' attributes fix the sequence in which XmlSerializer writes and expects the child elements.
Imports System.ComponentModel
Imports System.Xml.Serialization

Namespace PCJupiterXLProd

    ''' <summary>
    ''' The XmlType attribute places this type in the service's XML namespace, while each property's
    ''' Unqualified form writes its child element without a namespace prefix; changing either alters
    ''' the XML the service must accept.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.3752.0"), _
     System.SerializableAttribute(), _
     System.Diagnostics.DebuggerStepThroughAttribute(), _
     System.ComponentModel.DesignerCategoryAttribute("code"), _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://ws.pcjupiterxl/")> _
    Public Class supplanalyseparamCUDResponse
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged

        ''' <summary>
        ''' Backing store for totalResponse; it is Nothing until set, and XmlSerializer leaves a
        ''' null element of this kind out when writing.
        ''' </summary>
        Private totalResponseField As responseAll

        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=0)> _
        Public Property totalResponse() As responseAll
            Get
                Return Me.totalResponseField
            End Get
            Set(ByVal value As responseAll)
                Me.totalResponseField = value
                ' The event is raised after the field is assigned, so a handler reading
                ' totalResponse sees the new value; it fires on every set, even when the value is
                ' unchanged.
                Me.RaisePropertyChanged("totalResponse")
            End Set
        End Property

        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged

        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            ' RaiseEvent does nothing when no handler is attached, so objects used only for
            ' serialization need no subscriber.
            RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End Sub

    End Class

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.3752.0"), _
     System.SerializableAttribute(), _
     System.Diagnostics.DebuggerStepThroughAttribute(), _
     System.ComponentModel.DesignerCategoryAttribute("code"), _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://ws.pcjupiterxl/")> _
    Public Class supplanalyseparamRequest
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged

        ''' <summary>
        ''' The action string is written before the payload because of Order 0 versus Order 1; a
        ''' null action leaves its element out of the serialized request.
        ''' </summary>
        Private actionField As String

        Private supplanalyseparamField As supplanalyseparam

        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=0)> _
        Public Property action() As String
            Get
                Return Me.actionField
            End Get
            Set(ByVal value As String)
                Me.actionField = value
                ' The string passed must match the property name exactly, since listeners identify
                ' the changed member by this text.
                Me.RaisePropertyChanged("action")
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=1)> _
        Public Property supplanalyseparam() As supplanalyseparam
            Get
                Return Me.supplanalyseparamField
            End Get
            Set(ByVal value As supplanalyseparam)
                Me.supplanalyseparamField = value
                Me.RaisePropertyChanged("supplanalyseparam")
            End Set
        End Property

        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged

        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End Sub

    End Class

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.3752.0"), _
     System.SerializableAttribute(), _
     System.Diagnostics.DebuggerStepThroughAttribute(), _
     System.ComponentModel.DesignerCategoryAttribute("code"), _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://ws.pcjupiterxl/")> _
    Public Class wrrfeebillCUDResponse
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged

        ''' <summary>
        ''' Same shape as supplanalyseparamCUDResponse: the service's overall reply is held here and
        ''' surfaced through totalResponse.
        ''' </summary>
        Private totalResponseField As responseAll

        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=0)> _
        Public Property totalResponse() As responseAll
            Get
                Return Me.totalResponseField
            End Get
            Set(ByVal value As responseAll)
                Me.totalResponseField = value
                Me.RaisePropertyChanged("totalResponse")
            End Set
        End Property

        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged

        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End Sub

    End Class

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.3752.0"), _
     System.SerializableAttribute(), _
     System.Diagnostics.DebuggerStepThroughAttribute(), _
     System.ComponentModel.DesignerCategoryAttribute("code"), _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://ws.pcjupiterxl/")> _
    Public Class wrrfeebillRequest
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged

        Private actionField As String

        ''' <summary>
        ''' Payload of the wrrfeebill request, written as the second element after action.
        ''' </summary>
        Private wrrfeebillField As wrrfeebill

        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=0)> _
        Public Property action() As String
            Get
                Return Me.actionField
            End Get
            Set(ByVal value As String)
                Me.actionField = value
                Me.RaisePropertyChanged("action")
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=1)> _
        Public Property wrrfeebill() As wrrfeebill
            Get
                Return Me.wrrfeebillField
            End Get
            Set(ByVal value As wrrfeebill)
                Me.wrrfeebillField = value
                ' Renaming this property without changing the string here would leave listeners
                ' told about a member that no longer exists.
                Me.RaisePropertyChanged("wrrfeebill")
            End Set
        End Property

        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged

        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End Sub

    End Class

End Namespace
