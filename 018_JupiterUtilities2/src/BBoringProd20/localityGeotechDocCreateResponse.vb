' Holds the reply returned after a geotechnical document is created for a locality, as a plain
' data object that XmlSerializer fills from the response XML. Each property setter stores its
' value and then calls RaisePropertyChanged. Any listener bound through INotifyPropertyChanged
' therefore sees every assignment, including those made during deserialization.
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
    Public Class localityGeotechDocCreateResponse
        Inherits Object
        Implements INotifyPropertyChanged
        
        ''' <summary>
        ''' Defaults to 0, so on its own it cannot tell an absent documentId from a real zero;
        ''' documentIdFieldSpecified records that difference.
        ''' </summary>
        Private documentIdField As Integer
        
        Private documentIdFieldSpecified As Boolean
        
        Private receiptStrukturField As receiptStruktur
        
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=0)>  _
        Public Property documentId() As Integer
            Get
                Return Me.documentIdField
            End Get
            Set
                Me.documentIdField = value
                Me.RaisePropertyChanged("documentId")
            End Set
        End Property
        
        ''' <summary>
        ''' XmlSerializer pairs this flag with documentId by name. When it is False the documentId
        ''' element is left out on writing, and it is set True when the element is read. Assigning
        ''' documentId does not set it.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property documentIdSpecified() As Boolean
            Get
                Return Me.documentIdFieldSpecified
            End Get
            Set
                Me.documentIdFieldSpecified = value
                Me.RaisePropertyChanged("documentIdSpecified")
            End Set
        End Property
        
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
        
        Public Event PropertyChanged As PropertyChangedEventHandler Implements INotifyPropertyChanged.PropertyChanged
        
        Protected Sub RaisePropertyChanged(propertyName As String)
            RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs(propertyName))
        End Sub
    End Class
End Namespace
