' Carries a borehole number as an XML-serializable element and raises PropertyChanged after each
' assignment. Elsewhere in this document it is the readstruktur member of boreholeUpdateResponse,
' so it is filled when that response is deserialized. Each setter call notifies, even when the
' value has not changed.
Imports System.Xml.Serialization

Namespace BBoringProd20
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.3130.0"),  _
 System.SerializableAttribute(),  _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://svc.miljoeportalBBoringv200.jupiter.geus.dk/"),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Diagnostics.DebuggerStepThroughAttribute()>  _
Public Class boreholeReadStruktur
    Inherits Object
    Implements System.ComponentModel.INotifyPropertyChanged
    
    ''' <summary>
    ''' Stays Nothing until assigned; a Nothing value is written as no element at all.
    ''' </summary>
    Private boreholeNoField As String
    
    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=0)>  _
    Public Property boreholeNo() As String
        Get
            Return Me.boreholeNoField
        End Get
        Set
            Me.boreholeNoField = value
            ' The string passed here has to equal the property name for data-binding listeners to
            ' match it.
            Me.RaisePropertyChanged("boreholeNo")
        End Set
    End Property
    
    '''<remarks/>
    Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
    
    '''<remarks/>
    Protected Sub RaisePropertyChanged(ByVal propertyName As String)
        ' RaiseEvent is skipped silently when no handler is attached, so deserializing without
        ' subscribers raises nothing visible.
        RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
    End Sub
End Class
End Namespace
