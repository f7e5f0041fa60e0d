' Defines the message classes exchanged with a SOAP borehole service and shaped for XmlSerializer:
' responses that pair a receiptStruktur with read results, a document structure carrying file
' bytes, and a create request that wraps borehole content. Each class keeps its data in private
' backing fields. Every property setter writes its field first and then raises PropertyChanged
' with the property's own name, so a listener reading the property inside its handler sees the new
' value. The Order values, starting at 0 in each class, fix the sequence of child elements on the
' wire. Child elements are unqualified, so they carry no namespace of their own.
Imports System.ComponentModel
Imports System.Xml.Serialization


Namespace BBoringTest20
	''' <summary>
	''' Read result for sample-reject requests: a receipt followed by a list of request structures,
	''' either of which stays Nothing after deserialization when its element is absent from the
	''' message.
	''' </summary>
	<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.3130.0"),  _
	 System.SerializableAttribute(),  _
	 System.Diagnostics.DebuggerStepThroughAttribute(),  _
	 System.ComponentModel.DesignerCategoryAttribute("code"),  _
	 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://svc.miljoeportalBBoringv200.jupiter.geus.dk/")>  _
	Public Class sampleRejectRequestReadResponse
		Inherits Object
		Implements System.ComponentModel.INotifyPropertyChanged
		
		Private receiptStrukturField As receiptStruktur
		
		''' <summary>
		''' The setter stores the array reference it is given, so later changes to items inside that
		''' array are visible through the property without any PropertyChanged being raised.
		''' </summary>
		Private sampleRejectRequestStrukturListField() As sampleRejectRequestStruktur
		
		<System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=0)>  _
		Public Property receiptStruktur() As receiptStruktur
			Get
				Return Me.receiptStrukturField
			End Get
			Set
				Me.receiptStrukturField = value
				' Raised on every assignment, even when the new value is the same object as the
				' old one, because the setter makes no comparison.
				Me.RaisePropertyChanged("receiptStruktur")
			End Set
		End Property
		
		''' <summary>
		''' Because this is an XmlElementAttribute on an array, items are written as repeated
		''' sibling elements with this name and no wrapping element. IsNullable true writes a
		''' Nothing item as an element marked xsi:nil instead of dropping it.
		''' </summary>
		<System.Xml.Serialization.XmlElementAttribute("sampleRejectRequestStrukturList", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, IsNullable:=true, Order:=1)>  _
		Public Property sampleRejectRequestStrukturList() As sampleRejectRequestStruktur()
			Get
				Return Me.sampleRejectRequestStrukturListField
			End Get
			Set
				Me.sampleRejectRequestStrukturListField = value
				Me.RaisePropertyChanged("sampleRejectRequestStrukturList")
			End Set
		End Property
		
		''' <summary>
		''' Listeners such as data bindings subscribe here to learn which property was just
		''' assigned.
		''' </summary>
		Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
		
		Protected Sub RaisePropertyChanged(ByVal propertyName As String)
			' Copies the event's backing delegate into a local before testing it, so a handler
			' removed on another thread between the test and the call cannot leave a null delegate
			' to invoke.
			Dim changedHandler as System.ComponentModel.PropertyChangedEventHandler = Me.PropertyChangedEvent
			If (Not (changedHandler) Is Nothing) Then
				changedHandler(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
			End If
		End Sub
	End Class
	
	''' <summary>
	''' A document tied to a borehole number, with its raw file content, a document type string and
	''' an integer version number, written in that element order.
	''' </summary>
	<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.3130.0"),  _
	 System.SerializableAttribute(),  _
	 System.Diagnostics.DebuggerStepThroughAttribute(),  _
	 System.ComponentModel.DesignerCategoryAttribute("code"),  _
	 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://svc.miljoeportalBBoringv200.jupiter.geus.dk/")>  _
	Public Class boreholeBoreDocStruktur
		Inherits Object
		Implements System.ComponentModel.INotifyPropertyChanged
		
		Private boreholeNoField As String
		
		Private docFileField() As Byte
		
		Private docTypeField As String
		
		''' <summary>
		''' Integer fields are always serialized, so an unset version goes out as 0 rather than
		''' being left out.
		''' </summary>
		Private versionNoField As Integer
		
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
		
		''' <summary>
		''' DataType base64Binary makes the serializer write the whole byte array as one Base64 text
		''' element. For example, the three bytes 1, 2 and 3 are written as AQID, and reading it
		''' back restores the same three bytes.
		''' </summary>
		<System.Xml.Serialization.XmlElementAttribute(DataType:="base64Binary", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=1)>  _
		Public Property docFile() As Byte()
			Get
				Return Me.docFileField
			End Get
			Set
				Me.docFileField = value
				Me.RaisePropertyChanged("docFile")
			End Set
		End Property
		
		<System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=2)>  _
		Public Property docType() As String
			Get
				Return Me.docTypeField
			End Get
			Set
				Me.docTypeField = value
				Me.RaisePropertyChanged("docType")
			End Set
		End Property
		
		<System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=3)>  _
		Public Property versionNo() As Integer
			Get
				Return Me.versionNoField
			End Get
			Set
				Me.versionNoField = value
				Me.RaisePropertyChanged("versionNo")
			End Set
		End Property
		
		Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
		
		''' <summary>
		''' Same local-copy pattern as in the other classes, so a handler can unsubscribe
		''' concurrently without causing a null call.
		''' </summary>
		Protected Sub RaisePropertyChanged(ByVal propertyName As String)
			Dim changedHandler as System.ComponentModel.PropertyChangedEventHandler = Me.PropertyChangedEvent
			If (Not (changedHandler) Is Nothing) Then
				changedHandler(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
			End If
		End Sub
	End Class
	
	''' <summary>
	''' Result of a document create call: the file id structures come first and the receipt second,
	''' the reverse of the receipt-first order used by the sample-reject read response.
	''' </summary>
	<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.3130.0"),  _
	 System.SerializableAttribute(),  _
	 System.Diagnostics.DebuggerStepThroughAttribute(),  _
	 System.ComponentModel.DesignerCategoryAttribute("code"),  _
	 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://svc.miljoeportalBBoringv200.jupiter.geus.dk/")>  _
	Public Class boreholeBoreDocCreateResponse
		Inherits Object
		Implements System.ComponentModel.INotifyPropertyChanged
		
		Private boreholeBoreDocReadStrukturField() As boreholeBoreDocReadStruktur
		
		Private receiptStrukturField As receiptStruktur
		
		''' <summary>
		''' Repeated boreholeBoreDocReadStruktur elements fill this array directly with no wrapping
		''' element; a nil element becomes a Nothing entry in the array.
		''' </summary>
		<System.Xml.Serialization.XmlElementAttribute("boreholeBoreDocReadStruktur", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, IsNullable:=true, Order:=0)>  _
		Public Property boreholeBoreDocReadStruktur() As boreholeBoreDocReadStruktur()
			Get
				Return Me.boreholeBoreDocReadStrukturField
			End Get
			Set
				Me.boreholeBoreDocReadStrukturField = value
				Me.RaisePropertyChanged("boreholeBoreDocReadStruktur")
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
		
		Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
		
		Protected Sub RaisePropertyChanged(ByVal propertyName As String)
			Dim changedHandler as System.ComponentModel.PropertyChangedEventHandler = Me.PropertyChangedEvent
			If (Not (changedHandler) Is Nothing) Then
				changedHandler(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
			End If
		End Sub
	End Class
	
	''' <summary>
	''' Holds only the numeric file id assigned to a stored document.
	''' </summary>
	<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.3130.0"),  _
	 System.SerializableAttribute(),  _
	 System.Diagnostics.DebuggerStepThroughAttribute(),  _
	 System.ComponentModel.DesignerCategoryAttribute("code"),  _
	 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://svc.miljoeportalBBoringv200.jupiter.geus.dk/")>  _
	Public Class boreholeBoreDocReadStruktur
		Inherits Object
		Implements System.ComponentModel.INotifyPropertyChanged
		
		''' <summary>
		''' A missing fileId element leaves this at 0, which cannot be told apart from an id that
		''' really is 0.
		''' </summary>
		Private fileIdField As Integer
		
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
		
		Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
		
		Protected Sub RaisePropertyChanged(ByVal propertyName As String)
			Dim changedHandler as System.ComponentModel.PropertyChangedEventHandler = Me.PropertyChangedEvent
			If (Not (changedHandler) Is Nothing) Then
				changedHandler(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
			End If
		End Sub
	End Class
	
	''' <summary>
	''' The delete response carries only a receipt, so any outcome of the call has to be read from
	''' receiptStruktur.
	''' </summary>
	<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.3130.0"),  _
	 System.SerializableAttribute(),  _
	 System.Diagnostics.DebuggerStepThroughAttribute(),  _
	 System.ComponentModel.DesignerCategoryAttribute("code"),  _
	 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://svc.miljoeportalBBoringv200.jupiter.geus.dk/")>  _
	Public Class boreholeBoreDocDeleteResponse
		Inherits Object
		Implements System.ComponentModel.INotifyPropertyChanged
		
		''' <summary>
		''' Stays Nothing when the response has no receiptStruktur element, so callers that read it
		''' directly must check for Nothing first.
		''' </summary>
		Private receiptStrukturField As receiptStruktur
		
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
			Dim changedHandler as System.ComponentModel.PropertyChangedEventHandler = Me.PropertyChangedEvent
			If (Not (changedHandler) Is Nothing) Then
				changedHandler(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
			End If
		End Sub
	End Class
	
	''' <summary>
	''' Request wrapper for creating a borehole, holding a single boreholeContentStruktur element
	''' and nothing else.
	''' </summary>
	<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.3130.0"),  _
	 System.SerializableAttribute(),  _
	 System.Diagnostics.DebuggerStepThroughAttribute(),  _
	 System.ComponentModel.DesignerCategoryAttribute("code"),  _
	 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://svc.miljoeportalBBoringv200.jupiter.geus.dk/")>  _
	Public Class boreholeCreateStruktur
		Inherits Object
		Implements System.ComponentModel.INotifyPropertyChanged
		
		Private boreholeContentStrukturField As boreholeContentStruktur
		
		<System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=0)>  _
		Public Property boreholeContentStruktur() As boreholeContentStruktur
			Get
				Return Me.boreholeContentStrukturField
			End Get
			Set
				' Assigning a new content object raises PropertyChanged only for this wrapper;
				' edits made inside the content object raise no event here.
				Me.boreholeContentStrukturField = value
				Me.RaisePropertyChanged("boreholeContentStruktur")
			End Set
		End Property
		
		Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
		
		Protected Sub RaisePropertyChanged(ByVal propertyName As String)
			Dim changedHandler as System.ComponentModel.PropertyChangedEventHandler = Me.PropertyChangedEvent
			If (Not (changedHandler) Is Nothing) Then
				changedHandler(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
			End If
		End Sub
	End Class
	
	''' <summary>
	''' Create result: the borehole as read back from the service comes first, then the receipt,
	''' matching Order 0 and 1.
	''' </summary>
	<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.3130.0"),  _
	 System.SerializableAttribute(),  _
	 System.Diagnostics.DebuggerStepThroughAttribute(),  _
	 System.ComponentModel.DesignerCategoryAttribute("code"),  _
	 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://svc.miljoeportalBBoringv200.jupiter.geus.dk/")>  _
	Public Class boreholeCreateResponse
		Inherits Object
		Implements System.ComponentModel.INotifyPropertyChanged
		
		''' <summary>
		''' Nothing when the reply holds no boreholeReadStruktur element, for example when only a
		''' receipt is returned.
		''' </summary>
		Private boreholeReadStrukturField As boreholeReadStruktur
		
		Private receiptStrukturField As receiptStruktur
		
		<System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=0)>  _
		Public Property boreholeReadStruktur() As boreholeReadStruktur
			Get
				Return Me.boreholeReadStrukturField
			End Get
			Set
				Me.boreholeReadStrukturField = value
				Me.RaisePropertyChanged("boreholeReadStruktur")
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
		
		Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
		
		Protected Sub RaisePropertyChanged(ByVal propertyName As String)
			' Copying the delegate once also means every handler subscribed at that moment is
			' called, even if one of them unsubscribes while the event is running.
			Dim changedHandler as System.ComponentModel.PropertyChangedEventHandler = Me.PropertyChangedEvent
			If (Not (changedHandler) Is Nothing) Then
				changedHandler(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
			End If
		End Sub
	End Class
End Namespace
