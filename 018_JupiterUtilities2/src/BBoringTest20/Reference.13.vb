' Holds XML message classes for a web service's report create, update, delete and list calls: four
' request classes carry a dgunr, a fileId and/or report bytes, and four response classes carry a
' receiptStruktur plus, for create, a fileId and, for list, an array of report records.
' XmlSerializer reads and writes them by their attributes: each public property becomes a child
' element placed by its Order value. Every setter stores the value and then calls the class's
' RaisePropertyChanged with the property name, so bound views see each change. Option Strict
' rejects implicit narrowing conversions and late binding, and Option Explicit rejects undeclared
' variables.
Option Strict On
Option Explicit On


Namespace BBoringTest20

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.3130.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://svc.miljoeportalBBoringv200.jupiter.geus.dk/")>  _
    Partial Public Class boreholeGeotechReportCreateStruktur
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged

        ''' <summary>
        ''' Backs dgunr in the create request; a Nothing value is left out of the serialized XML
        ''' rather than written as an empty element.
        ''' </summary>
        Private dgunrField As String

        ''' <summary>
        ''' Report content as raw bytes; the setter keeps the caller's array reference, so changing
        ''' that array's contents later alters this object without raising PropertyChanged.
        ''' </summary>
        Private reportField() As Byte

        ''' <summary>
        ''' Unqualified form writes the element name without a namespace prefix, even though the
        ''' class itself has an XML namespace; Order 0 makes dgunr the first child.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=0)>  _
        Public Property dgunr() As String
            Get
                Return Me.dgunrField
            End Get
            Set(ByVal value As String)
                Me.dgunrField = value
                ' Raised after the assignment so a listener reading the property gets the new
                ' value; it fires even when the value is unchanged, since nothing compares first.
                Me.RaisePropertyChanged("dgunr")
            End Set
        End Property

        ''' <summary>
        ''' The base64Binary data type makes the serializer write the bytes as base64 text inside
        ''' one element and decode that text back into a byte array on read; Order 1 places it after
        ''' dgunr.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, DataType:="base64Binary", Order:=1)>  _
        Public Property report() As Byte()
            Get
                Return Me.reportField
            End Get
            Set(ByVal value() As Byte)
                Me.reportField = value
                Me.RaisePropertyChanged("report")
            End Set
        End Property

        ''' <summary>
        ''' Listeners receive this instance as sender and the property name in the event arguments.
        ''' </summary>
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged

        ''' <summary>
        ''' Each setter in this class calls this; it only notifies and never touches the stored
        ''' values.
        ''' </summary>
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            ' PropertyChangedEvent is the hidden delegate field Visual Basic creates for the
            ' PropertyChanged event; copying it to a local first means a handler removed on
            ' another thread between the check and the call cannot leave Nothing to be invoked.
            Dim propertyChanged As System.ComponentModel.PropertyChangedEventHandler = Me.PropertyChangedEvent
            ' With no subscribers the delegate is Nothing, so the setter just stores the value and
            ' nothing is raised.
            If (Not (propertyChanged) Is Nothing) Then
                propertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
            End If
        End Sub
    End Class

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.3130.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://svc.miljoeportalBBoringv200.jupiter.geus.dk/")>  _
    Partial Public Class boreholeGeotechReportCreateResponse
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged

        ''' <summary>
        ''' An Integer defaults to 0, so a response read without a fileId element still reports 0;
        ''' fileIdSpecified tells that case apart from a real 0.
        ''' </summary>
        Private fileIdField As Integer

        ''' <summary>
        ''' Starts False, so a newly built response omits fileId when serialized until this flag is
        ''' set.
        ''' </summary>
        Private fileIdFieldSpecified As Boolean

        Private receiptStrukturField As receiptStruktur

        ''' <summary>
        ''' Setting fileId leaves fileIdSpecified unchanged; code that fills this object for output
        ''' must set both, or the value is not written.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=0)>  _
        Public Property fileId() As Integer
            Get
                Return Me.fileIdField
            End Get
            Set(ByVal value As Integer)
                Me.fileIdField = value
                Me.RaisePropertyChanged("fileId")
            End Set
        End Property

        ''' <summary>
        ''' By the XmlSerializer naming rule, a Boolean named fileIdSpecified governs fileId: when
        ''' False the fileId element is skipped on write, and on read the serializer sets it True if
        ''' the element was present. XmlIgnore keeps the flag itself out of the XML.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property fileIdSpecified() As Boolean
            Get
                Return Me.fileIdFieldSpecified
            End Get
            Set(ByVal value As Boolean)
                Me.fileIdFieldSpecified = value
                Me.RaisePropertyChanged("fileIdSpecified")
            End Set
        End Property

        ''' <summary>
        ''' Order 1 puts the receipt after fileId; a Nothing receipt is omitted from the output.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=1)>  _
        Public Property receiptStruktur() As receiptStruktur
            Get
                Return Me.receiptStrukturField
            End Get
            Set(ByVal value As receiptStruktur)
                Me.receiptStrukturField = value
                Me.RaisePropertyChanged("receiptStruktur")
            End Set
        End Property

        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged

        ''' <summary>
        ''' Same pattern as the create request: copy the delegate, check it, then raise with the
        ''' property name.
        ''' </summary>
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            Dim propertyChanged As System.ComponentModel.PropertyChangedEventHandler = Me.PropertyChangedEvent
            If (Not (propertyChanged) Is Nothing) Then
                propertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
            End If
        End Sub
    End Class

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.3130.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://svc.miljoeportalBBoringv200.jupiter.geus.dk/")>  _
    Partial Public Class boreholeGeotechReportUpdateStruktur
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged

        ''' <summary>
        ''' Unlike the create response, this fileId has no Specified companion, so the element is
        ''' always written, with 0 when it was never assigned.
        ''' </summary>
        Private fileIdField As Integer

        Private reportField() As Byte

        ''' <summary>
        ''' fileId comes first in the update request, ahead of the report bytes.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=0)>  _
        Public Property fileId() As Integer
            Get
                Return Me.fileIdField
            End Get
            Set(ByVal value As Integer)
                Me.fileIdField = value
                Me.RaisePropertyChanged("fileId")
            End Set
        End Property

        ''' <summary>
        ''' Encoded as base64 text the same way as the create request's report, and sent after
        ''' fileId.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, DataType:="base64Binary", Order:=1)>  _
        Public Property report() As Byte()
            Get
                Return Me.reportField
            End Get
            Set(ByVal value() As Byte)
                ' The array reference is stored, not copied, as in the create request.
                Me.reportField = value
                Me.RaisePropertyChanged("report")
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

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.3130.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://svc.miljoeportalBBoringv200.jupiter.geus.dk/")>  _
    Partial Public Class boreholeGeotechReportUpdateResponse
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged

        ''' <summary>
        ''' The update response carries nothing but this receipt, as its first and only child
        ''' element.
        ''' </summary>
        Private receiptStrukturField As receiptStruktur

        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=0)>  _
        Public Property receiptStruktur() As receiptStruktur
            Get
                Return Me.receiptStrukturField
            End Get
            Set(ByVal value As receiptStruktur)
                Me.receiptStrukturField = value
                ' Raised even if the same receipt instance is assigned again.
                Me.RaisePropertyChanged("receiptStruktur")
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

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.3130.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://svc.miljoeportalBBoringv200.jupiter.geus.dk/")>  _
    Partial Public Class boreholeGeotechReportDeleteStruktur
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged

        ''' <summary>
        ''' The delete request carries only this number; it is always serialized, so an unset field
        ''' sends 0.
        ''' </summary>
        Private fileIdField As Integer

        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=0)>  _
        Public Property fileId() As Integer
            Get
                Return Me.fileIdField
            End Get
            Set(ByVal value As Integer)
                ' Notification follows the assignment, as in every other setter here.
                Me.fileIdField = value
                Me.RaisePropertyChanged("fileId")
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

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.3130.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://svc.miljoeportalBBoringv200.jupiter.geus.dk/")>  _
    Partial Public Class boreholeGeotechReportDeleteResponse
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged

        ''' <summary>
        ''' The delete response has the same single-receipt shape as the update response.
        ''' </summary>
        Private receiptStrukturField As receiptStruktur

        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=0)>  _
        Public Property receiptStruktur() As receiptStruktur
            Get
                Return Me.receiptStrukturField
            End Get
            Set(ByVal value As receiptStruktur)
                Me.receiptStrukturField = value
                Me.RaisePropertyChanged("receiptStruktur")
            End Set
        End Property

        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged

        ''' <summary>
        ''' Copying the delegate before the Nothing check guards the call the same way as in the
        ''' other classes.
        ''' </summary>
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            Dim propertyChanged As System.ComponentModel.PropertyChangedEventHandler = Me.PropertyChangedEvent
            If (Not (propertyChanged) Is Nothing) Then
                propertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
            End If
        End Sub
    End Class

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.3130.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://svc.miljoeportalBBoringv200.jupiter.geus.dk/")>  _
    Partial Public Class boreholeGeotechReportListStruktur
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged

        ''' <summary>
        ''' The list request's sole field; if it is Nothing the request element is sent with no
        ''' child elements.
        ''' </summary>
        Private dgunrField As String

        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=0)>  _
        Public Property dgunr() As String
            Get
                Return Me.dgunrField
            End Get
            Set(ByVal value As String)
                Me.dgunrField = value
                Me.RaisePropertyChanged("dgunr")
            End Set
        End Property

        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged

        ''' <summary>
        ''' Raises the change only when at least one handler is attached.
        ''' </summary>
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            Dim propertyChanged As System.ComponentModel.PropertyChangedEventHandler = Me.PropertyChangedEvent
            If (Not (propertyChanged) Is Nothing) Then
                propertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
            End If
        End Sub
    End Class

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.3130.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://svc.miljoeportalBBoringv200.jupiter.geus.dk/")>  _
    Partial Public Class boreholeGeotechReportListResponse
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged

        ''' <summary>
        ''' Order 0 puts the receipt before any report entries in the list response.
        ''' </summary>
        Private receiptStrukturField As receiptStruktur

        ''' <summary>
        ''' Holds the returned records; the setter stores the array reference, so replacing items
        ''' inside it raises no change event.
        ''' </summary>
        Private reportsField() As boreholeGeotechReportStruktur

        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=0)>  _
        Public Property receiptStruktur() As receiptStruktur
            Get
                Return Me.receiptStrukturField
            End Get
            Set(ByVal value As receiptStruktur)
                Me.receiptStrukturField = value
                Me.RaisePropertyChanged("receiptStruktur")
            End Set
        End Property

        ''' <summary>
        ''' Using XmlElement on an array writes each item as its own repeated reports element
        ''' directly under the response, with no wrapping list element. IsNullable True writes a
        ''' Nothing item as a reports element marked xsi:nil instead of dropping it, so item
        ''' positions survive the round trip.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute("reports", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, IsNullable:=True, Order:=1)>  _
        Public Property reports() As boreholeGeotechReportStruktur()
            Get
                Return Me.reportsField
            End Get
            Set(ByVal value() As boreholeGeotechReportStruktur)
                Me.reportsField = value
                Me.RaisePropertyChanged("reports")
            End Set
        End Property

        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged

        ''' <summary>
        ''' Called from both setters in this class, each passing its own property name.
        ''' </summary>
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            Dim propertyChanged As System.ComponentModel.PropertyChangedEventHandler = Me.PropertyChangedEvent
            If (Not (propertyChanged) Is Nothing) Then
                propertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
            End If
        End Sub
    End Class

End Namespace
