' Wraps one boreholeContentStruktur as the XML-serializable payload of an update and raises
' PropertyChanged when it is assigned. The setter stores the object first and then notifies, so
' handlers read the new value. The wrapped type's contents are serialized as nested elements under
' this one.
Imports System.Xml.Serialization

Namespace BBoringProd20
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.3130.0"),  _
 System.SerializableAttribute(),  _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://svc.miljoeportalBBoringv200.jupiter.geus.dk/"),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Diagnostics.DebuggerStepThroughAttribute()>  _
Public Class boreholeUpdateStruktur
    Inherits Object
    Implements System.ComponentModel.INotifyPropertyChanged
    
    ''' <summary>
    ''' Nothing until assigned, in which case no boreholeContentStruktur element is written.
    ''' </summary>
    Private boreholeContentStrukturField As boreholeContentStruktur
    
    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=0)>  _
    Public Property boreholeContentStruktur() As boreholeContentStruktur
        Get
            Return Me.boreholeContentStrukturField
        End Get
        Set
            Me.boreholeContentStrukturField = value
            ' Raised on every assignment, including repeats of the same value, since no comparison
            ' is made first.
            Me.RaisePropertyChanged("boreholeContentStruktur")
        End Set
    End Property
    
    '''<remarks/>
    Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
    
    '''<remarks/>
    Protected Sub RaisePropertyChanged(ByVal propertyName As String)
        ' The sender is this wrapper, not the contained boreholeContentStruktur, so changes inside
        ' that object are not reported through this event.
        RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
    End Sub
End Class
End Namespace
