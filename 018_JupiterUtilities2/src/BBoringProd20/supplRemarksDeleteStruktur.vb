' Carries a request to delete supplementary remarks on one sample in a project, naming the remarks
' by id in an array. XmlSerializer writes project, then one remarkId element per array entry, then
' sampleId. Each setter raises PropertyChanged after storing the value.
Option Explicit On
Option Strict On

Imports System.ComponentModel
Imports System.CodeDom.Compiler


Namespace BBoringProd20
    
    <GeneratedCodeAttribute("System.Xml", "4.7.3130.0"),  _
     SerializableAttribute(),  _
     DebuggerStepThroughAttribute(),  _
     DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://svc.miljoeportalBBoringv200.jupiter.geus.dk/")>  _
    Public Class supplRemarksDeleteStruktur
        Inherits Object
        Implements INotifyPropertyChanged
        
        Private projectField As String
        
        ''' <summary>
        ''' An array of nullable ids, so individual entries can be Nothing as well as the array
        ''' itself.
        ''' </summary>
        Private remarkIdField() As Global.System.Nullable(Of Integer)
        
        Private sampleIdField As Integer
        
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=0)>  _
        Public Property project() As String
            Get
                Return Me.projectField
            End Get
            Set
                Me.projectField = value
                Me.RaisePropertyChanged("project")
            End Set
        End Property
        
        ''' <summary>
        ''' XmlElement on an array writes the items as repeated remarkId siblings with no wrapper
        ''' element. IsNullable makes a Nothing entry appear as an element marked xsi:nil rather
        ''' than being dropped. Changing an element of the array in place does not raise
        ''' PropertyChanged; only replacing the whole array does.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute("remarkId", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, IsNullable:=true, Order:=1)>  _
        Public Property remarkId() As Global.System.Nullable(Of Integer)()
            Get
                Return Me.remarkIdField
            End Get
            Set
                Me.remarkIdField = value
                Me.RaisePropertyChanged("remarkId")
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=2)>  _
        Public Property sampleId() As Integer
            Get
                Return Me.sampleIdField
            End Get
            Set
                Me.sampleIdField = value
                Me.RaisePropertyChanged("sampleId")
            End Set
        End Property
        
        Public Event PropertyChanged As PropertyChangedEventHandler Implements INotifyPropertyChanged.PropertyChanged
        
        Protected Sub RaisePropertyChanged(propertyName As String)
            RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs(propertyName))
        End Sub
    End Class
End Namespace
