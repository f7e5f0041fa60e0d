' Data classes for service messages, serialized by XmlSerializer into the service's XML namespace
' with unqualified child elements in a fixed order. Each class keeps its values in private fields
' behind properties whose setters raise PropertyChanged with the property's name, so listeners
' such as data binding hear of each assignment. selectResult carries an error, a result set and a
' status. elementError holds an element name and a message. borecatchcondCUDResponse wraps a total
' response.
Option Explicit On
Option Strict On


Namespace PCJupiterXLProd
''' <summary>
''' Select result: Order 0, 1 and 2 put error, resultset and status in that sequence in the XML.
''' </summary>
<System.Serializable(),
 System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9037.0"),
 System.Diagnostics.DebuggerStepThroughAttribute(),
 System.ComponentModel.DesignerCategoryAttribute("code"),
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://ws.pcjupiterxl/")>
Public Class selectResult
    Inherits Object
    Implements System.ComponentModel.INotifyPropertyChanged

    ''' <summary>
    ''' Backing fields start as Nothing, and XmlSerializer leaves a Nothing element out of the
    ''' output.
    ''' </summary>
    Private errorField As elementError

    Private resultsetField As selectResultSet

    Private statusField As responseStatus

    <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=0)>
    Public Property [error]() As elementError
        Get
            Return Me.errorField
        End Get
        Set(ByVal value As elementError)
            Me.errorField = value
            ' Raised on every assignment, even when the value is unchanged, and only through the
            ' setter, not for direct field writes.
            Me.RaisePropertyChanged("error")
        End Set
    End Property

    <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=1)>
    Public Property resultset() As selectResultSet
        Get
            Return Me.resultsetField
        End Get
        Set(ByVal value As selectResultSet)
            Me.resultsetField = value
            Me.RaisePropertyChanged("resultset")
        End Set
    End Property

    <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=2)>
    Public Property status() As responseStatus
        Get
            Return Me.statusField
        End Get
        Set(ByVal value As responseStatus)
            Me.statusField = value
            Me.RaisePropertyChanged("status")
        End Set
    End Property

    Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged

    Protected Sub RaisePropertyChanged(ByVal propertyName As String)
        ' The sender is Me; with no handler attached, RaiseEvent does nothing.
        RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
    End Sub
End Class

''' <summary>
''' Error details for one element. The property name errorMesage is also the XML element name, so
''' renaming it changes the XML that is read and written.
''' </summary>
<System.Serializable(),
 System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9037.0"),
 System.Diagnostics.DebuggerStepThroughAttribute(),
 System.ComponentModel.DesignerCategoryAttribute("code"),
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://ws.pcjupiterxl/")>
Public Class elementError
    Inherits Object
    Implements System.ComponentModel.INotifyPropertyChanged

    Private elementNameField As String

    Private errorMesageField As String

    <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=0)>
    Public Property elementName() As String
        Get
            Return Me.elementNameField
        End Get
        Set(ByVal value As String)
            Me.elementNameField = value
            Me.RaisePropertyChanged("elementName")
        End Set
    End Property

    <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=1)>
    Public Property errorMesage() As String
        Get
            Return Me.errorMesageField
        End Get
        Set(ByVal value As String)
            Me.errorMesageField = value
            Me.RaisePropertyChanged("errorMesage")
        End Set
    End Property

    Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged

    Protected Sub RaisePropertyChanged(ByVal propertyName As String)
        RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
    End Sub
End Class

''' <summary>
''' Response of a CUD call whose single element is totalResponse.
''' </summary>
<System.Serializable(),
 System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9037.0"),
 System.Diagnostics.DebuggerStepThroughAttribute(),
 System.ComponentModel.DesignerCategoryAttribute("code"),
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://ws.pcjupiterxl/")>
Public Class borecatchcondCUDResponse
    Inherits Object
    Implements System.ComponentModel.INotifyPropertyChanged

    Private totalResponseField As responseAll

    <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=0)>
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

End Namespace
