' Carries one receiptStruktur as an XML-serializable wrapper element and raises PropertyChanged
' each time it is set. The setter assigns the backing field and then notifies, so handlers read
' the new value. The setter makes no equality check, so assigning the same value again still
' raises the event.
Imports System.Xml.Serialization

Namespace BBoringProd20
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.3130.0"),  _
 System.SerializableAttribute(),  _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://svc.miljoeportalBBoringv200.jupiter.geus.dk/"),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Diagnostics.DebuggerStepThroughAttribute()>  _
Public Class boreholeDeleteResponse
    Inherits Object
    Implements System.ComponentModel.INotifyPropertyChanged
    
    ''' <summary>
    ''' Nothing until assigned, in which case the serializer writes no receiptStruktur element.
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
            ' The event name string is the member name as listeners see it, so it has to follow
            ' any rename of the property.
            Me.RaisePropertyChanged("receiptStruktur")
        End Set
    End Property
    
    '''<remarks/>
    Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
    
    '''<remarks/>
    Protected Sub RaisePropertyChanged(ByVal propertyName As String)
        ' A fresh event-args object is built for each raise, with this instance as sender, so one
        ' handler can tell several wrappers apart.
        RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
    End Sub
End Class
End Namespace
