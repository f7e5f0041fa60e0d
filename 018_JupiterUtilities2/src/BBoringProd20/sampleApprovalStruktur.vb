' Carries a request to approve or reject one sample within a project. XmlSerializer writes it as
' four unqualified child elements in the fixed order approve, project, remark, sampleId. Each
' setter stores the value and announces the change through PropertyChanged, so a bound form can
' edit the request before it is sent.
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
    Public Class sampleApprovalStruktur
        Inherits Object
        Implements INotifyPropertyChanged
        
        ''' <summary>
        ''' Defaults to False and has no Specified companion, so an untouched instance is always
        ''' written with approve set to false rather than leaving the element out.
        ''' </summary>
        Private approveField As Boolean
        
        Private projectField As String
        
        ''' <summary>
        ''' When remark or project is Nothing, XmlSerializer omits that element instead of writing
        ''' an empty one.
        ''' </summary>
        Private remarkField As String
        
        Private sampleIdField As Integer
        
        ''' <summary>
        ''' The Order values must stay present on every serialized property, because XmlSerializer
        ''' rejects a type that orders some members but not others.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=0)>  _
        Public Property approve() As Boolean
            Get
                Return Me.approveField
            End Get
            Set
                Me.approveField = value
                Me.RaisePropertyChanged("approve")
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=1)>  _
        Public Property project() As String
            Get
                Return Me.projectField
            End Get
            Set
                Me.projectField = value
                Me.RaisePropertyChanged("project")
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=2)>  _
        Public Property remark() As String
            Get
                Return Me.remarkField
            End Get
            Set
                Me.remarkField = value
                Me.RaisePropertyChanged("remark")
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=3)>  _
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
