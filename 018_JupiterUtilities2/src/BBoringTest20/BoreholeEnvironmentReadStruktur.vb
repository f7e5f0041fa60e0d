' Carries one borehole number for XmlSerializer, which writes it as an unqualified boreholeNo
' element. Setting the property stores the value and then raises PropertyChanged named after it,
' even when the new value equals the old one.
Namespace BBoringTest20
'''<remarks/>
<System.SerializableAttribute(),  _
 System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.3130.0"),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://svc.miljoeportalBBoringv200.jupiter.geus.dk/")>  _
Public Class boreholeEnvironmentReadStruktur
    Inherits Object
    Implements System.ComponentModel.INotifyPropertyChanged
    
    Private boreholeNoField As String
    
    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=0)>  _
    Public Property boreholeNo() As String
        Get
            Return Me.boreholeNoField
        End Get
        Set
            Me.boreholeNoField = value
            Me.RaisePropertyChanged("boreholeNo")
        End Set
    End Property
    
    Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
    
    ''' <summary>
    ''' Reads the event's backing delegate into a local before the null test, so a handler detached
    ''' on another thread in between cannot cause a null reference. With no subscribers the call
    ''' does nothing.
    ''' </summary>
    Protected Sub RaisePropertyChanged(ByVal propertyName As String)
        Dim propertyChanged As System.ComponentModel.PropertyChangedEventHandler = Me.PropertyChangedEvent
        If (Not (propertyChanged) Is Nothing) Then
            propertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End If
    End Sub
End Class
End Namespace
