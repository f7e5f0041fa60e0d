' Carries an integer localityId and a string localityIdSYS, written as unqualified elements in
' that order. Because localityId is a value type, the localityIdSpecified flag decides whether
' XmlSerializer writes it at all. Each setter, the flag's included, stores its value and raises
' PropertyChanged under its own property name.
Namespace BBoringTest20
'''<remarks/>
<System.SerializableAttribute(),  _
 System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.3130.0"),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://svc.miljoeportalBBoringv200.jupiter.geus.dk/")>  _
Public Class localityDeleteStruktur
    Inherits Object
    Implements System.ComponentModel.INotifyPropertyChanged
    
    Private localityIdField As Integer
    
    ''' <summary>
    ''' Defaults to False, so localityId is left out of the XML until a caller sets this to True.
    ''' Setting localityId alone does not change it. When reading, XmlSerializer sets it to True
    ''' only if the element was present.
    ''' </summary>
    Private localityIdFieldSpecified As Boolean
    
    Private localityIdSYSField As String
    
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
    
    '''<remarks/>
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property localityIdSpecified() As Boolean
        Get
            ' XmlIgnore keeps the flag itself out of the XML. The serializer pairs it with
            ' localityId by the Specified suffix on the name.
            Return Me.localityIdFieldSpecified
        End Get
        Set
            Me.localityIdFieldSpecified = value
            Me.RaisePropertyChanged("localityIdSpecified")
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=1)>  _
    Public Property localityIdSYS() As String
        Get
            Return Me.localityIdSYSField
        End Get
        Set
            Me.localityIdSYSField = value
            Me.RaisePropertyChanged("localityIdSYS")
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
End Namespace
