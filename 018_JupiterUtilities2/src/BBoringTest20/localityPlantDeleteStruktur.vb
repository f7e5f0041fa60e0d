' Carries two integer keys, drwPlantId and localityId, which XmlSerializer writes as unqualified
' elements in that order per their Order values. Each setter stores the value and raises
' PropertyChanged under the property's name.
Namespace BBoringTest20
'''<remarks/>
<System.SerializableAttribute(),  _
 System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.3130.0"),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://svc.miljoeportalBBoringv200.jupiter.geus.dk/")>  _
Public Class localityPlantDeleteStruktur
    Inherits Object
    Implements System.ComponentModel.INotifyPropertyChanged
    
    ''' <summary>
    ''' With no Specified flag, both integers are always serialized, and an unset one is sent as 0.
    ''' A caller that sets only localityId = 42 therefore sends drwPlantId 0 alongside it.
    ''' </summary>
    Private drwPlantIdField As Integer
    
    Private localityIdField As Integer
    
    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=0)>  _
    Public Property drwPlantId() As Integer
        Get
            Return Me.drwPlantIdField
        End Get
        Set
            Me.drwPlantIdField = value
            Me.RaisePropertyChanged("drwPlantId")
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=1)>  _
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
    
    ''' <summary>
    ''' Reads the backing delegate once into a local, so a concurrent unsubscribe between the test
    ''' and the invoke cannot cause a null reference.
    ''' </summary>
    Protected Sub RaisePropertyChanged(ByVal propertyName As String)
        Dim propertyChanged As System.ComponentModel.PropertyChangedEventHandler = Me.PropertyChangedEvent
        If (Not (propertyChanged) Is Nothing) Then
            propertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End If
    End Sub
End Class
End Namespace
