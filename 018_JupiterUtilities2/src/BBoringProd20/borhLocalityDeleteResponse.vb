' Carries one receiptStruktur as an XML-serializable reply and raises PropertyChanged each time it
' is set. It has the same shape as boreholeDeleteResponse but is a separate type in the same
' namespace, so the serializer treats the two as distinct. The setter assigns first and notifies
' afterwards.
Imports System.Xml.Serialization

Namespace BBoringProd20
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.3130.0"),  _
 System.SerializableAttribute(),  _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://svc.miljoeportalBBoringv200.jupiter.geus.dk/"),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Diagnostics.DebuggerStepThroughAttribute()>  _
Public Class borhLocalityDeleteResponse
    Inherits Object
    Implements System.ComponentModel.INotifyPropertyChanged
    
    ''' <summary>
    ''' Nothing until assigned; the serializer then omits the receiptStruktur element.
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
            ' Listeners match on this exact string, so it must change with any rename of the
            ' property.
            Me.RaisePropertyChanged("receiptStruktur")
        End Set
    End Property
    
    '''<remarks/>
    Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
    
    '''<remarks/>
    Protected Sub RaisePropertyChanged(ByVal propertyName As String)
        ' Safe to call with no subscribers, since RaiseEvent skips a missing handler.
        RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
    End Sub
End Class
End Namespace
