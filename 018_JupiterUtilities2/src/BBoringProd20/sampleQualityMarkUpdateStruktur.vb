' Carries a request to set a new quality mark for one sample in a project, written by
' XmlSerializer as project, sampleId and sampleQualityMark in that order. Both numbers are plain
' Integers with no Specified flags, so they are always serialized. Each setter raises
' PropertyChanged with its property name.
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
    Public Class sampleQualityMarkUpdateStruktur
        Inherits Object
        Implements INotifyPropertyChanged
        
        ''' <summary>
        ''' Nothing leaves the project element out entirely, while an empty string writes an empty
        ''' element.
        ''' </summary>
        Private projectField As String
        
        Private sampleIdField As Integer
        
        ''' <summary>
        ''' The default of 0 is sent if the mark is never assigned, and nothing in this class limits
        ''' its range.
        ''' </summary>
        Private sampleQualityMarkField As Integer
        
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
        
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=1)>  _
        Public Property sampleId() As Integer
            Get
                Return Me.sampleIdField
            End Get
            Set
                Me.sampleIdField = value
                Me.RaisePropertyChanged("sampleId")
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=2)>  _
        Public Property sampleQualityMark() As Integer
            Get
                Return Me.sampleQualityMarkField
            End Get
            Set
                Me.sampleQualityMarkField = value
                Me.RaisePropertyChanged("sampleQualityMark")
            End Set
        End Property
        
        Public Event PropertyChanged As PropertyChangedEventHandler Implements INotifyPropertyChanged.PropertyChanged
        
        ''' <summary>
        ''' Called after each field is stored, so handlers that read the property get the new value.
        ''' </summary>
        Protected Sub RaisePropertyChanged(propertyName As String)
            RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs(propertyName))
        End Sub
    End Class
End Namespace
