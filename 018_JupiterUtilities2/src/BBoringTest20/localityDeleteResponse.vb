' Wraps the reply to a locality delete in a single receiptStruktur element for XmlSerializer. Its
' setter stores the reference and raises PropertyChanged with the name receiptStruktur on every
' assignment.
Namespace BBoringTest20
'''<remarks/>
<System.SerializableAttribute(),  _
 System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.3130.0"),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://svc.miljoeportalBBoringv200.jupiter.geus.dk/")>  _
Public Class localityDeleteResponse
    Inherits Object
    Implements System.ComponentModel.INotifyPropertyChanged
    
    ''' <summary>
    ''' Holds the reference as given. Edits made afterwards to the members of that receiptStruktur
    ''' object do not raise PropertyChanged on this object.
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
    
    ''' <summary>
    ''' Copies the delegate locally before the null test, so a concurrent unsubscribe cannot cause a
    ''' null reference.
    ''' </summary>
    Protected Sub RaisePropertyChanged(ByVal propertyName As String)
        Dim propertyChanged As System.ComponentModel.PropertyChangedEventHandler = Me.PropertyChangedEvent
        If (Not (propertyChanged) Is Nothing) Then
            propertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End If
    End Sub
End Class
End Namespace
