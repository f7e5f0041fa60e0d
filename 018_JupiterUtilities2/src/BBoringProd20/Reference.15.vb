' Holds the data classes that XmlSerializer and WCF message contracts turn into and out of SOAP
' XML for reading, creating and updating borehole geotechnical reports, and for a save-results
' request and an executor search structure. Each XmlSerializer class keeps its values in private
' backing fields. Every property setter stores the value and then calls RaisePropertyChanged,
' which fires the INotifyPropertyChanged event with that property's name so bound views can
' refresh. Element order on the wire follows the Order values in the attributes, so renumbering
' them changes the XML produced. SaveResultsRequest instead exposes public fields inside a named
' wrapper element, and every class is Partial, so other declarations may add members.
Option Strict Off
Option Explicit On

Imports System.ComponentModel
Imports System.Xml.Serialization

Namespace BBoringProd20
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.3130.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://svc.miljoeportalBBoringv200.jupiter.geus.dk/")>  _
    Partial Public Class boreholeGeotechReportReadResponse
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' Report payload of a read response, written as the first element; the receipt below
        ''' follows it because its Order is 1.
        ''' </summary>
        Private boreholeGeotechReportStrukturField As boreholeGeotechReportStruktur
        
        ''' <summary>
        ''' Receipt paired with the read result; Nothing leaves the element out when the object is
        ''' serialized.
        ''' </summary>
        Private receiptStrukturField As receiptStruktur
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=0)>  _
        Public Property boreholeGeotechReportStruktur() As boreholeGeotechReportStruktur
            Get
                Return Me.boreholeGeotechReportStrukturField
            End Get
            Set
                Me.boreholeGeotechReportStrukturField = value
                ' Fires after the store so handlers reading the property see the new value; no old
                ' and new value comparison is made, so assigning the same reference still raises
                ' the event.
                Me.RaisePropertyChanged("boreholeGeotechReportStruktur")
            End Set
        End Property
        
        '''<remarks/>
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
        
        ''' <summary>
        ''' With no handlers attached, RaiseEvent in Visual Basic does nothing, so setters can be
        ''' called before any binding exists.
        ''' </summary>
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        ''' <summary>
        ''' Protected so derived or partial code can announce its own properties; the name is a
        ''' plain string and is not checked against real members, so a renamed property must have
        ''' its literal updated or listeners will watch the wrong name.
        ''' </summary>
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End Sub
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.3130.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://svc.miljoeportalBBoringv200.jupiter.geus.dk/")>  _
    Partial Public Class boreholeGeotechReportCreateStruktur
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' Sent as a plain string in the first element; a Nothing value makes XmlSerializer leave
        ''' the element out rather than write an empty one.
        ''' </summary>
        Private dgunrField As String
        
        ''' <summary>
        ''' Raw report bytes; the base64Binary data type on the property makes the serializer write
        ''' them as Base64 text, for example the bytes 0x01 0x02 0x03 become "AQID".
        ''' </summary>
        Private reportField() As Byte
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=0)>  _
        Public Property dgunr() As String
            Get
                Return Me.dgunrField
            End Get
            Set
                Me.dgunrField = value
                Me.RaisePropertyChanged("dgunr")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, DataType:="base64Binary", Order:=1)>  _
        Public Property report() As Byte()
            Get
                ' Returns the stored array itself, so a caller that edits its elements changes
                ' this object without any PropertyChanged event.
                Return Me.reportField
            End Get
            Set
                Me.reportField = value
                Me.RaisePropertyChanged("report")
            End Set
        End Property
        
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End Sub
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.3130.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://svc.miljoeportalBBoringv200.jupiter.geus.dk/")>  _
    Partial Public Class boreholeGeotechReportCreateResponse
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' Identifier of the created file; as an Integer it reads 0 until a value is assigned or
        ''' read from the response.
        ''' </summary>
        Private fileIdField As Integer
        
        ''' <summary>
        ''' XmlSerializer pairs a Boolean named after a member plus "Specified" with that member:
        ''' when it is False, fileId is not written, and when a response contains fileId the
        ''' serializer sets it to True, so 0 with False means absent.
        ''' </summary>
        Private fileIdFieldSpecified As Boolean
        
        Private receiptStrukturField As receiptStruktur
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=0)>  _
        Public Property fileId() As Integer
            Get
                Return Me.fileIdField
            End Get
            Set
                ' Setting fileId does not touch fileIdSpecified, so code building this object must
                ' set both for the number to be written.
                Me.fileIdField = value
                Me.RaisePropertyChanged("fileId")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property fileIdSpecified() As Boolean
            Get
                Return Me.fileIdFieldSpecified
            End Get
            Set
                Me.fileIdFieldSpecified = value
                Me.RaisePropertyChanged("fileIdSpecified")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=1)>  _
        Public Property receiptStruktur() As receiptStruktur
            Get
                ' Receipt of the create call, placed after fileId because its Order is 1.
                Return Me.receiptStrukturField
            End Get
            Set
                Me.receiptStrukturField = value
                Me.RaisePropertyChanged("receiptStruktur")
            End Set
        End Property
        
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End Sub
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.3130.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://svc.miljoeportalBBoringv200.jupiter.geus.dk/")>  _
    Partial Public Class boreholeGeotechReportUpdateStruktur
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' Unlike the create response, this fileId has no Specified companion, so it is always
        ''' written, even when it is still 0.
        ''' </summary>
        Private fileIdField As Integer
        
        ''' <summary>
        ''' Replacement report bytes for the file named by fileId, written as Base64 text in the
        ''' same way as in the create structure.
        ''' </summary>
        Private reportField() As Byte
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=0)>  _
        Public Property fileId() As Integer
            Get
                Return Me.fileIdField
            End Get
            Set
                Me.fileIdField = value
                Me.RaisePropertyChanged("fileId")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, DataType:="base64Binary", Order:=1)>  _
        Public Property report() As Byte()
            Get
                Return Me.reportField
            End Get
            Set
                Me.reportField = value
                Me.RaisePropertyChanged("report")
            End Set
        End Property
        
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End Sub
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.3130.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://svc.miljoeportalBBoringv200.jupiter.geus.dk/")>  _
    Partial Public Class boreholeGeotechReportUpdateResponse
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' The update response carries only a receipt, so its outcome is read from that object
        ''' alone.
        ''' </summary>
        Private receiptStrukturField As receiptStruktur
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=0)>  _
        Public Property receiptStruktur() As receiptStruktur
            Get
                Return Me.receiptStrukturField
            End Get
            Set
                Me.receiptStrukturField = value
                Me.RaisePropertyChanged("receiptStruktur")
            End Set
        End Property
        
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End Sub
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="SaveResultsRequest", WrapperNamespace:="urn:oio:miljoeportal:stanlab:1.0.0", IsWrapped:=true)>  _
    Partial Public Class SaveResultsRequest
        
        '''<remarks/>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="urn:oio:miljoeportal:stanlab:1.0.0", Order:=0)>  _
        Public SystemText As String
        
        '''<remarks/>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="urn:oio:miljoeportal:stanlab:1.0.0", Order:=1)>  _
        Public AnalysisTypeText As String
        
        '''<remarks/>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="urn:oio:miljoeportal:stanlab:1.0.0", Order:=2),  _
         System.Xml.Serialization.XmlElementAttribute("AnalysisStructure")>  _
        Public AnalysisStructure() As AnalysisStructureType
        
        '''<remarks/>
        Public Sub New()
            ' The empty constructor lets the message formatter make an instance and then fill the
            ' three public fields from the wrapped SaveResultsRequest body in their Order 0 to 2.
            MyBase.New
        End Sub
        
        '''<remarks/>
        Public Sub New(ByVal SystemText As String, ByVal AnalysisTypeText As String, ByVal AnalysisStructure() As AnalysisStructureType)
            ' The parameters share the field names, so the Me prefix on the next three lines is
            ' what assigns the fields instead of the parameters to themselves.
            MyBase.New
            Me.SystemText = SystemText
            Me.AnalysisTypeText = AnalysisTypeText
            ' Stores the caller's array reference; each AnalysisStructureType entry is written as
            ' its own repeated AnalysisStructure element.
            Me.AnalysisStructure = AnalysisStructure
        End Sub
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.3130.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="urn:oio:miljoeportal:stanlab:1.0.0")>  _
    Partial Public Class FindExecutorStructureType
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' Each array entry becomes a separate sibling element with no wrapper, so {"1", "2"} is
        ''' written as two Sc1025InstitutionCode elements; the values stay strings here although the
        ''' schema type is integer.
        ''' </summary>
        Private sc1025InstitutionCodeField() As String
        
        ''' <summary>
        ''' This array and the next are written in a different XML namespace from the class itself,
        ''' so their elements carry that namespace while the first array uses its own.
        ''' </summary>
        Private cVRnumberIdentifierField() As String
        
        Private productionUnitIdentifierField() As String
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute("Sc1025InstitutionCode", [Namespace]:="urn:oio:au:dmu:stancode:1.0.0", DataType:="integer", Order:=0)>  _
        Public Property Sc1025InstitutionCode() As String()
            Get
                Return Me.sc1025InstitutionCodeField
            End Get
            Set
                Me.sc1025InstitutionCodeField = value
                ' Replacing the whole array raises the event; changing one of its entries in place
                ' does not.
                Me.RaisePropertyChanged("Sc1025InstitutionCode")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute("CVRnumberIdentifier", [Namespace]:="http://rep.oio.dk/cvr.dk/xml/schemas/2005/03/22/", Order:=1)>  _
        Public Property CVRnumberIdentifier() As String()
            Get
                Return Me.cVRnumberIdentifierField
            End Get
            Set
                Me.cVRnumberIdentifierField = value
                Me.RaisePropertyChanged("CVRnumberIdentifier")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute("ProductionUnitIdentifier", [Namespace]:="http://rep.oio.dk/cvr.dk/xml/schemas/2005/03/22/", Order:=2)>  _
        Public Property ProductionUnitIdentifier() As String()
            Get
                ' A Nothing array writes no ProductionUnitIdentifier elements, and an empty array
                ' writes none either, so the two cannot be told apart in the XML.
                Return Me.productionUnitIdentifierField
            End Get
            Set
                Me.productionUnitIdentifierField = value
                Me.RaisePropertyChanged("ProductionUnitIdentifier")
            End Set
        End Property
        
        ''' <summary>
        ''' Same event pattern as the other classes; each class declares its own PropertyChanged
        ''' because each inherits directly from Object.
        ''' </summary>
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            ' A new PropertyChangedEventArgs is made on each call, carrying only the name of the
            ' changed property and not its value.
            RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End Sub
    End Class
End Namespace
