' Pairs a boreholeReadStruktur with a receiptStruktur as one XML-serializable response, raising
' PropertyChanged whenever either is assigned. The Order values fix the element sequence:
' readstruktur is written and expected first, then receiptStruktur. Each setter writes its own
' field before notifying, and the two properties share one event and one raise helper.
Imports System.Xml.Serialization

Namespace BBoringProd20
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.3130.0"),  _
 System.SerializableAttribute(),  _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://svc.miljoeportalBBoringv200.jupiter.geus.dk/"),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Diagnostics.DebuggerStepThroughAttribute()>  _
Public Class boreholeUpdateResponse
    Inherits Object
    Implements System.ComponentModel.INotifyPropertyChanged
    
    ''' <summary>
    ''' Nothing unless assigned; when Nothing, the readstruktur element is omitted from the output.
    ''' </summary>
    Private readstrukturField As boreholeReadStruktur
    
    ''' <summary>
    ''' Independent of readstrukturField: either may be present without the other.
    ''' </summary>
    Private receiptStrukturField As receiptStruktur
    
    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=0)>  _
    Public Property readstruktur() As boreholeReadStruktur
        Get
            ' The element name comes from the property name, lowercase readstruktur, since no
            ' ElementName is given.
            Return Me.readstrukturField
        End Get
        Set
            Me.readstrukturField = value
            Me.RaisePropertyChanged("readstruktur")
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=1)>  _
    Public Property receiptStruktur() As receiptStruktur
        Get
            Return Me.receiptStrukturField
        End Get
        Set
            Me.receiptStrukturField = value
            Me.RaisePropertyChanged("receiptStruktur")
        End Set
    End Property
    
    '''<remarks/>
    Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
    
    '''<remarks/>
    Protected Sub RaisePropertyChanged(ByVal propertyName As String)
        ' Both setters pass their own name, so a handler tells which member changed from
        ' PropertyName.
        RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
    End Sub
End Class
End Namespace
