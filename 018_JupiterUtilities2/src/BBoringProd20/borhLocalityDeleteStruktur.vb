' Identifies a locality to delete by a borehole number and an integer id, serialized as two
' unqualified XML elements in Order 0 then 1. Each setter stores its value and then raises
' PropertyChanged with its own property name. The two members do not depend on each other: setting
' one neither checks nor changes the other.
Imports System.Xml.Serialization

Namespace BBoringProd20
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.3130.0"),  _
 System.SerializableAttribute(),  _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://svc.miljoeportalBBoringv200.jupiter.geus.dk/"),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Diagnostics.DebuggerStepThroughAttribute()>  _
Public Class borhLocalityDeleteStruktur
    Inherits Object
    Implements System.ComponentModel.INotifyPropertyChanged
    
    ''' <summary>
    ''' Nothing until set; a Nothing number leaves out the boreholeNo element.
    ''' </summary>
    Private boreholeNoField As String
    
    ''' <summary>
    ''' An Integer defaults to 0 and has no companion Specified member, so XmlSerializer always
    ''' writes localityId; an unset id goes out as 0 and cannot be told apart from an explicit 0.
    ''' </summary>
    Private localityIdField As Integer
    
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
    
    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=1)>  _
    Public Property localityId() As Integer
        Get
            Return Me.localityIdField
        End Get
        Set
            Me.localityIdField = value
            ' Raised even when the assigned value is unchanged, because the setter makes no
            ' comparison.
            Me.RaisePropertyChanged("localityId")
        End Set
    End Property
    
    '''<remarks/>
    Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
    
    '''<remarks/>
    Protected Sub RaisePropertyChanged(ByVal propertyName As String)
        ' The sender is this instance, so one handler can watch several requests and read
        ' PropertyName to see which field changed.
        RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
    End Sub
End Class
End Namespace
