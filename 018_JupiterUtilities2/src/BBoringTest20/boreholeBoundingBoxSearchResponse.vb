' Holds the reply to a bounding box search: a list of borehole numbers followed by a
' receiptStruktur value, in that element order for XmlSerializer. Each setter stores its value and
' then notifies listeners through RaisePropertyChanged, which is the only place the
' PropertyChanged event is fired.
Namespace BBoringTest20
'''<remarks/>
<System.SerializableAttribute(),  _
 System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.3130.0"),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://svc.miljoeportalBBoringv200.jupiter.geus.dk/")>  _
Public Class boreholeBoundingBoxSearchResponse
    Inherits Object
    Implements System.ComponentModel.INotifyPropertyChanged
    
    ''' <summary>
    ''' Serialized as a boreholes wrapper element with one boreholeNo child per entry. It stays
    ''' Nothing until assigned or filled by deserialization, so callers must test for Nothing before
    ''' looping over it.
    ''' </summary>
    Private boreholesField() As String
    
    Private rstrField As receiptStruktur
    
    '''<remarks/>
    <System.Xml.Serialization.XmlArrayAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=0),  _
     System.Xml.Serialization.XmlArrayItemAttribute("boreholeNo", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
    Public Property boreholes() As String()
        Get
            Return Me.boreholesField
        End Get
        Set
            ' The array is stored as given, so later changes to its elements made through another
            ' reference show up here without any PropertyChanged event.
            Me.boreholesField = value
            Me.RaisePropertyChanged("boreholes")
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=1)>  _
    Public Property rstr() As receiptStruktur
        Get
            Return Me.rstrField
        End Get
        Set
            Me.rstrField = value
            Me.RaisePropertyChanged("rstr")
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
