' Carries the request that marks a sample as finished in a project, with flags for automatic
' approval and for a check-only run. XmlSerializer writes it in the order autoApprove, checkOnly,
' project, sampleId. autoApprove is optional on the wire and is governed by autoApproveSpecified.
' checkOnly and sampleId are always written, and project is written whenever it is not Nothing.
' Every setter stores the value and then raises PropertyChanged.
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
    Public Class sampleFinishedStruktur
        Inherits Object
        Implements INotifyPropertyChanged
        
        Private autoApproveField As Boolean
        
        ''' <summary>
        ''' Starts False, so autoApprove is left out of the XML, even when set to True, until this
        ''' flag is also set True. On reading, it becomes True only when the element is present.
        ''' </summary>
        Private autoApproveFieldSpecified As Boolean
        
        ''' <summary>
        ''' Unlike autoApprove this has no Specified flag, so False is sent explicitly when it is
        ''' never assigned.
        ''' </summary>
        Private checkOnlyField As Boolean
        
        Private projectField As String
        
        ''' <summary>
        ''' The Integer default of 0 is serialized as is, so a request built without setting
        ''' sampleId sends 0.
        ''' </summary>
        Private sampleIdField As Integer
        
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=0)>  _
        Public Property autoApprove() As Boolean
            Get
                Return Me.autoApproveField
            End Get
            Set
                Me.autoApproveField = value
                Me.RaisePropertyChanged("autoApprove")
            End Set
        End Property
        
        ''' <summary>
        ''' XmlIgnore keeps this flag itself out of the XML. XmlSerializer finds it by the name
        ''' autoApprove plus Specified.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property autoApproveSpecified() As Boolean
            Get
                Return Me.autoApproveFieldSpecified
            End Get
            Set
                Me.autoApproveFieldSpecified = value
                Me.RaisePropertyChanged("autoApproveSpecified")
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=1)>  _
        Public Property checkOnly() As Boolean
            Get
                Return Me.checkOnlyField
            End Get
            Set
                Me.checkOnlyField = value
                Me.RaisePropertyChanged("checkOnly")
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=2)>  _
        Public Property project() As String
            Get
                Return Me.projectField
            End Get
            Set
                Me.projectField = value
                Me.RaisePropertyChanged("project")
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
