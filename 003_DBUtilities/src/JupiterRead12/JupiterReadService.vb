' Defines the XML message classes for a read service in the
' urn:oio:dk.geus.jupiter.jupiterReadV120 namespace. Most request classes carry a single key
' value, such as a number or identifier string, while two carry no fields at all. The response
' class wraps one drwFirm result. Each class follows the same pattern: a private backing field, a
' public property that the XML serializer maps to an unqualified child element, and a
' PropertyChanged event raised on every assignment so that bound listeners can refresh. Classes
' share no state, and each instance keeps its own handler list.
Namespace JupiterRead12
<System.SerializableAttribute(),
 System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.1590.0"),
 System.Diagnostics.DebuggerStepThroughAttribute(),
 System.ComponentModel.DesignerCategoryAttribute("code"),
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="urn:oio:dk.geus.jupiter.jupiterReadV120")>
Partial Public Class getCode
    Implements System.ComponentModel.INotifyPropertyChanged
    ''' <summary>
    ''' Backing store for codeTypeNo. As an Integer, it reads as 0 until assigned, so a request that
    ''' is never filled in still carries a number rather than nothing.
    ''' </summary>
    Private codeTypeNoField As Integer
    ''' <summary>
    ''' Unqualified form writes the child element without the type's namespace. Order 0 fixes it as
    ''' the first child, which matters if more elements are added to this partial class later.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=0)>
    Public Property codeTypeNo() As Integer
        Get
            Return Me.codeTypeNoField
        End Get
        Set(value As Integer)
            ' The value is stored before the event is raised, so any handler that reads codeTypeNo
            ' back sees the new number. The event fires on every assignment, even when the value
            ' is unchanged.
            Me.codeTypeNoField = value
            Me.RaisePropertyChanged("codeTypeNo")
        End Set
    End Property
    ''' <summary>
    ''' Each instance has its own handler list. With no subscribers, RaiseEvent does nothing, so the
    ''' setters work without any listener attached.
    ''' </summary>
    Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
    Protected Sub RaisePropertyChanged(propertyName As String)
        ' The instance is passed as sender, and the given name as the changed property. The name
        ' must match the property exactly, or data-bound listeners will ignore or misroute the
        ' change.
        RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
    End Sub

End Class
<System.SerializableAttribute(),
 System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.1590.0"),
 System.Diagnostics.DebuggerStepThroughAttribute(),
 System.ComponentModel.DesignerCategoryAttribute("code"),
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="urn:oio:dk.geus.jupiter.jupiterReadV120")>
Partial Public Class getBorhDiam
    Implements System.ComponentModel.INotifyPropertyChanged
    ''' <summary>
    ''' String key that stays Nothing until assigned. In that case the XML serializer writes no
    ''' boreholeNo element, so the message goes out empty rather than with a blank value.
    ''' </summary>
    Private boreholeNoField As String
    <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=0)>
    Public Property boreholeNo() As String
        Get
            Return Me.boreholeNoField
        End Get
        Set(value As String)
            Me.boreholeNoField = value
            ' Uses the literal "boreholeNo". If the property is renamed, this string has to be
            ' changed with it.
            Me.RaisePropertyChanged("boreholeNo")
        End Set
    End Property
    Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
    Protected Sub RaisePropertyChanged(propertyName As String)
        RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
    End Sub

End Class
<System.SerializableAttribute(),
 System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.1590.0"),
 System.Diagnostics.DebuggerStepThroughAttribute(),
 System.ComponentModel.DesignerCategoryAttribute("code"),
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="urn:oio:dk.geus.jupiter.jupiterReadV120")>
Partial Public Class getStoreDoc
    Implements System.ComponentModel.INotifyPropertyChanged
    ''' <summary>
    ''' Integer identifier. As with other numeric keys here, an unset instance holds 0, which cannot
    ''' be told apart from a deliberate 0.
    ''' </summary>
    Private fileIDField As Integer
    <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=0)>
    Public Property fileID() As Integer
        Get
            Return Me.fileIDField
        End Get
        Set(value As Integer)
            Me.fileIDField = value
            ' Raised after the field is written, the same ordering as the other setters in this
            ' namespace.
            Me.RaisePropertyChanged("fileID")
        End Set
    End Property
    Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
    Protected Sub RaisePropertyChanged(propertyName As String)
        RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
    End Sub

End Class
<System.SerializableAttribute(),
 System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.1590.0"),
 System.Diagnostics.DebuggerStepThroughAttribute(),
 System.ComponentModel.DesignerCategoryAttribute("code"),
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="urn:oio:dk.geus.jupiter.jupiterReadV120")>
Partial Public Class getSECSample
    Implements System.ComponentModel.INotifyPropertyChanged
    ''' <summary>
    ''' Same shape as getBorhDiam's key: a borehole string element at position 0 that is omitted
    ''' when Nothing.
    ''' </summary>
    Private boreholeNoField As String
    <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=0)>
    Public Property boreholeNo() As String
        Get
            Return Me.boreholeNoField
        End Get
        Set(value As String)
            Me.boreholeNoField = value
            ' Notifies with "boreholeNo", matching this class's own property rather than the
            ' identically named one in getBorhDiam. Each class raises only its own event.
            Me.RaisePropertyChanged("boreholeNo")
        End Set
    End Property
    Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
    Protected Sub RaisePropertyChanged(propertyName As String)
        RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
    End Sub

End Class
<System.SerializableAttribute(),
 System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.1590.0"),
 System.Diagnostics.DebuggerStepThroughAttribute(),
 System.ComponentModel.DesignerCategoryAttribute("code"),
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="urn:oio:dk.geus.jupiter.jupiterReadV120")>
Partial Public Class getAdministratorCou
    Implements System.ComponentModel.INotifyPropertyChanged
    ''' <summary>
    ''' Integer county number sent as the only child element. A value of 0 is sent when it was never
    ''' set.
    ''' </summary>
    Private countyNoField As Integer
    <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=0)>
    Public Property countyNo() As Integer
        Get
            Return Me.countyNoField
        End Get
        Set(value As Integer)
            Me.countyNoField = value
            ' Listeners receive "countyNo" after the new number is already stored.
            Me.RaisePropertyChanged("countyNo")
        End Set
    End Property
    Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
    Protected Sub RaisePropertyChanged(propertyName As String)
        RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
    End Sub

End Class
<System.SerializableAttribute(),
 System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.1590.0"),
 System.Diagnostics.DebuggerStepThroughAttribute(),
 System.ComponentModel.DesignerCategoryAttribute("code"),
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="urn:oio:dk.geus.jupiter.jupiterReadV120")>
Partial Public Class getJupFieDe
    Implements System.ComponentModel.INotifyPropertyChanged
    ''' <summary>
    ''' Table name string, with the same null-omission behaviour as the other string keys.
    ''' </summary>
    Private tableNameField As String
    <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=0)>
    Public Property tableName() As String
        Get
            Return Me.tableNameField
        End Get
        Set(value As String)
            Me.tableNameField = value
            ' Raised with "tableName" whether or not the text differs from the previous value.
            Me.RaisePropertyChanged("tableName")
        End Set
    End Property
    Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
    Protected Sub RaisePropertyChanged(propertyName As String)
        RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
    End Sub

End Class
<System.SerializableAttribute(),
 System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.1590.0"),
 System.Diagnostics.DebuggerStepThroughAttribute(),
 System.ComponentModel.DesignerCategoryAttribute("code"),
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="urn:oio:dk.geus.jupiter.jupiterReadV120")>
Partial Public Class getCompoundList
    Implements System.ComponentModel.INotifyPropertyChanged
    ''' <summary>
    ''' This class declares no data members, so an instance serializes to an element with no
    ''' children. The event is still declared because the class implements INotifyPropertyChanged,
    ''' and the interface requires it.
    ''' </summary>
    Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
    Protected Sub RaisePropertyChanged(propertyName As String)
        ' No property in this class calls this method. It is kept protected so that additions to
        ' the partial class can raise notifications the same way.
        RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
    End Sub

End Class
<System.SerializableAttribute(),
 System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.1590.0"),
 System.Diagnostics.DebuggerStepThroughAttribute(),
 System.ComponentModel.DesignerCategoryAttribute("code"),
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="urn:oio:dk.geus.jupiter.jupiterReadV120")>
Partial Public Class getJupHeaDe
    Implements System.ComponentModel.INotifyPropertyChanged
    ''' <summary>
    ''' Like getCompoundList, this class has no fields, and its request element is empty. The event
    ''' exists only to satisfy the interface.
    ''' </summary>
    Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
    Protected Sub RaisePropertyChanged(propertyName As String)
        RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
    End Sub

End Class
<System.SerializableAttribute(),
 System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.1590.0"),
 System.Diagnostics.DebuggerStepThroughAttribute(),
 System.ComponentModel.DesignerCategoryAttribute("code"),
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="urn:oio:dk.geus.jupiter.jupiterReadV120")>
Partial Public Class getDRWPlantCompanyType
    Implements System.ComponentModel.INotifyPropertyChanged
    ''' <summary>
    ''' Integer plant identifier at element position 0. It defaults to 0 until assigned.
    ''' </summary>
    Private plantIDField As Integer
    <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=0)>
    Public Property plantID() As Integer
        Get
            Return Me.plantIDField
        End Get
        Set(value As Integer)
            Me.plantIDField = value
            ' Notification uses the exact property name "plantID", including its casing.
            Me.RaisePropertyChanged("plantID")
        End Set
    End Property
    Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
    Protected Sub RaisePropertyChanged(propertyName As String)
        RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
    End Sub

End Class
<System.SerializableAttribute(),
 System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.1590.0"),
 System.Diagnostics.DebuggerStepThroughAttribute(),
 System.ComponentModel.DesignerCategoryAttribute("code"),
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="urn:oio:dk.geus.jupiter.jupiterReadV120")>
Partial Public Class getDRWFirmResponse
    Implements System.ComponentModel.INotifyPropertyChanged
    ''' <summary>
    ''' Holds the single result object of the response. It stays Nothing until deserialization or
    ''' code assigns a drwFirm.
    ''' </summary>
    Private returnField As drwFirm
    ''' <summary>
    ''' The property is bracketed as [return] because Return is a Visual Basic keyword. The XML
    ''' element name is still taken from the property name, so it reads as return.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=0)>
    Public Property [return]() As drwFirm
        Get
            Return Me.returnField
        End Get
        Set(value As drwFirm)
            Me.returnField = value
            ' Notifies with "return", without brackets, which matches the name that bindings and
            ' the serializer use for this property.
            Me.RaisePropertyChanged("return")
        End Set
    End Property
    Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
    Protected Sub RaisePropertyChanged(propertyName As String)
        ' Same raising helper as the request classes. Handlers receive this response instance as
        ' sender.
        RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
    End Sub

End Class
End Namespace
