' Defines the data types exchanged with a SOAP service whose XML namespace ends in
' jupiterReadV120, shaped for XmlSerializer and WCF message contracts. Most data classes carry a
' single lookup key, either an Integer plantID or a String boreholeNo; getMunicipality2007 carries
' none. selectResultSet carries a tabular result: column names and types, row and column counts,
' and an array of dataRecord rows, each holding an Object array and an id. Every property setter
' stores its value and then calls the class's own RaisePropertyChanged, so observers are told of
' each assignment. The three response classes hold the array that the service returns under the
' element name "return".
Option Strict Off
Option Explicit On

Imports System
Imports System.ComponentModel
Imports System.Diagnostics
Imports System.Xml.Serialization

Namespace JupiterReadTest12
    
    ''' <summary>
    ''' Request payload keyed by a plant number. XmlType puts the type in the service namespace,
    ''' while Form Unqualified writes child elements such as plantID with no namespace of their own.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.1590.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="urn:oio:dk.geus.jupiter.jupiterReadV120")>  _
    Public Class getTreatmentPlant
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' Integer cannot be Nothing, so an instance whose plantID is never set serializes with
        ''' plantID as 0 rather than leaving the element out.
        ''' </summary>
        Private plantIDField As Integer
        
        ''' <summary>
        ''' Order fixes where the element sits in the XML sequence; with one property it is simply
        ''' first.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=0)>  _
        Public Property plantID() As Integer
            Get
                Return Me.plantIDField
            End Get
            Set
                ' The value is stored before the notification, so a handler that reads plantID
                ' sees the new number. No equality check is made, so assigning the same value
                ' again still raises the event.
                Me.plantIDField = value
                Me.RaisePropertyChanged("plantID")
            End Set
        End Property
        
        Public Event PropertyChanged As Global.System.ComponentModel.PropertyChangedEventHandler Implements Global.System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        ''' <summary>
        ''' Copies the event's backing delegate into a local before testing it. If another thread
        ''' removes the last handler between the test and the call, the local still holds the old
        ''' list, so the call cannot hit a null reference. The sender passed to handlers is always
        ''' this instance.
        ''' </summary>
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            Dim propertyChanged As Global.System.ComponentModel.PropertyChangedEventHandler = Me.PropertyChangedEvent
            If (Not (propertyChanged) Is Nothing) Then
                propertyChanged(Me, New Global.System.ComponentModel.PropertyChangedEventArgs(propertyName))
            End If
        End Sub
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.1590.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="urn:oio:dk.geus.jupiter.jupiterReadV120")>  _
    Public Class getIntake
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' Left as Nothing, the string is omitted from the XML by XmlSerializer, because the
        ''' element is not marked nullable; an empty string is written as an empty element instead.
        ''' </summary>
        Private boreholeNoField As String
        
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=0)>  _
        Public Property boreholeNo() As String
            Get
                Return Me.boreholeNoField
            End Get
            Set
                ' Same store-then-notify order as the other setters, so listeners never read a
                ' stale borehole number.
                Me.boreholeNoField = value
                Me.RaisePropertyChanged("boreholeNo")
            End Set
        End Property
        
        Public Event PropertyChanged As Global.System.ComponentModel.PropertyChangedEventHandler Implements Global.System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            ' Local copy of the delegate for the same race reason as in getTreatmentPlant.
            Dim propertyChanged As Global.System.ComponentModel.PropertyChangedEventHandler = Me.PropertyChangedEvent
            If (Not (propertyChanged) Is Nothing) Then
                propertyChanged(Me, New Global.System.ComponentModel.PropertyChangedEventArgs(propertyName))
            End If
        End Sub
    End Class
    
    ''' <summary>
    ''' Request payload keyed by a borehole number; its shape matches getIntake and getDrilMeth
    ''' field for field, and only the XML type name differs.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.1590.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="urn:oio:dk.geus.jupiter.jupiterReadV120")>  _
    Public Class getFieldWatCond
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' Nothing means the element is left out of the request; see the same field on getIntake.
        ''' </summary>
        Private boreholeNoField As String
        
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=0)>  _
        Public Property boreholeNo() As String
            Get
                Return Me.boreholeNoField
            End Get
            Set
                ' Store first, then notify, so handlers observe the updated value.
                Me.boreholeNoField = value
                Me.RaisePropertyChanged("boreholeNo")
            End Set
        End Property
        
        Public Event PropertyChanged As Global.System.ComponentModel.PropertyChangedEventHandler Implements Global.System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            Dim propertyChanged As Global.System.ComponentModel.PropertyChangedEventHandler = Me.PropertyChangedEvent
            If (Not (propertyChanged) Is Nothing) Then
                propertyChanged(Me, New Global.System.ComponentModel.PropertyChangedEventArgs(propertyName))
            End If
        End Sub
    End Class
    
    ''' <summary>
    ''' Holds no data members, so an instance serializes as an element with no children and acts
    ''' only as a marker for the operation.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.1590.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="urn:oio:dk.geus.jupiter.jupiterReadV120")>  _
    Public Class getMunicipality2007
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        Public Event PropertyChanged As Global.System.ComponentModel.PropertyChangedEventHandler Implements Global.System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        ''' <summary>
        ''' Same copy-then-test pattern as the other classes, which keeps each class independent of
        ''' a shared base.
        ''' </summary>
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            Dim propertyChanged As Global.System.ComponentModel.PropertyChangedEventHandler = Me.PropertyChangedEvent
            If (Not (propertyChanged) Is Nothing) Then
                propertyChanged(Me, New Global.System.ComponentModel.PropertyChangedEventArgs(propertyName))
            End If
        End Sub
    End Class
    
    ''' <summary>
    ''' Another request payload keyed only by a borehole number.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.1590.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="urn:oio:dk.geus.jupiter.jupiterReadV120")>  _
    Public Class getDrilMeth
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        Private boreholeNoField As String
        
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=0)>  _
        Public Property boreholeNo() As String
            Get
                Return Me.boreholeNoField
            End Get
            Set
                ' Assignment is not validated; any string, including an empty one, is stored and
                ' reported.
                Me.boreholeNoField = value
                Me.RaisePropertyChanged("boreholeNo")
            End Set
        End Property
        
        Public Event PropertyChanged As Global.System.ComponentModel.PropertyChangedEventHandler Implements Global.System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            Dim propertyChanged As Global.System.ComponentModel.PropertyChangedEventHandler = Me.PropertyChangedEvent
            If (Not (propertyChanged) Is Nothing) Then
                propertyChanged(Me, New Global.System.ComponentModel.PropertyChangedEventArgs(propertyName))
            End If
        End Sub
    End Class
    
    ''' <summary>
    ''' Request payload keyed by a plant number, laid out like getTreatmentPlant.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.1590.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="urn:oio:dk.geus.jupiter.jupiterReadV120")>  _
    Public Class getDRWFirmRef
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' Defaults to 0 and is always written, as with getTreatmentPlant.
        ''' </summary>
        Private plantIDField As Integer
        
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=0)>  _
        Public Property plantID() As Integer
            Get
                Return Me.plantIDField
            End Get
            Set
                ' Notification follows the store, and assigning the same value again still raises
                ' it.
                Me.plantIDField = value
                Me.RaisePropertyChanged("plantID")
            End Set
        End Property
        
        Public Event PropertyChanged As Global.System.ComponentModel.PropertyChangedEventHandler Implements Global.System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            Dim propertyChanged As Global.System.ComponentModel.PropertyChangedEventHandler = Me.PropertyChangedEvent
            If (Not (propertyChanged) Is Nothing) Then
                propertyChanged(Me, New Global.System.ComponentModel.PropertyChangedEventArgs(propertyName))
            End If
        End Sub
    End Class
    
    ''' <summary>
    ''' One row of a query result: the cell values followed by a numeric identifier.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.1590.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="urn:oio:dk.geus.jupiter.jupiterReadV120")>  _
    Public Class dataRecord
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' Cells are typed as Object, so XmlSerializer records each value's runtime type with
        ''' xsi:type and can rebuild an Integer or a String on the way back.
        ''' </summary>
        Private dataField() As Object
        
        Private idField As Integer
        
        ''' <summary>
        ''' A plain XmlElement on an array writes each item as a repeated sibling "data" element
        ''' with no wrapper. IsNullable True writes a Nothing item as an xsi:nil element instead of
        ''' dropping it. For example, {5, Nothing, "x"} becomes three data elements with the middle
        ''' one nil, so "x" stays at index 2.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute("data", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, IsNullable:=true, Order:=0)>  _
        Public Property data() As Object()
            Get
                Return Me.dataField
            End Get
            Set
                ' The array reference itself is stored, so later changes to its items raise no
                ' notification; only replacing the whole array does.
                Me.dataField = value
                Me.RaisePropertyChanged("data")
            End Set
        End Property
        
        ''' <summary>
        ''' Order 1 places id after every data element, so readers see all cells of a row before its
        ''' id.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=1)>  _
        Public Property id() As Integer
            Get
                Return Me.idField
            End Get
            Set
                Me.idField = value
                Me.RaisePropertyChanged("id")
            End Set
        End Property
        
        Public Event PropertyChanged As Global.System.ComponentModel.PropertyChangedEventHandler Implements Global.System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            Dim propertyChanged As Global.System.ComponentModel.PropertyChangedEventHandler = Me.PropertyChangedEvent
            If (Not (propertyChanged) Is Nothing) Then
                propertyChanged(Me, New Global.System.ComponentModel.PropertyChangedEventArgs(propertyName))
            End If
        End Sub
    End Class
    
    ''' <summary>
    ''' A query result as a table. The column metadata comes first, then the counts, then the rows,
    ''' as the Order values 0 to 4 require.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.1590.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="urn:oio:dk.geus.jupiter.jupiterReadV120")>  _
    Public Class selectResultSet
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' Each name becomes its own repeated columnNames element, and nil entries keep their
        ''' position.
        ''' </summary>
        Private columnNamesField() As String
        
        ''' <summary>
        ''' Type names are kept as plain strings; nothing here converts the cells of a dataRecord to
        ''' match them.
        ''' </summary>
        Private columnTypesField() As String
        
        ''' <summary>
        ''' numCols and numRows are stored on their own. Nothing in the class ties them to the
        ''' lengths of columnNames or records, so setting records leaves numRows unchanged.
        ''' </summary>
        Private numColsField As Integer
        
        Private numRowsField As Integer
        
        ''' <summary>
        ''' Rows in the order they appear in the XML; a nil entry stays in the array as Nothing.
        ''' </summary>
        Private recordsField() As dataRecord
        
        <System.Xml.Serialization.XmlElementAttribute("columnNames", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, IsNullable:=true, Order:=0)>  _
        Public Property columnNames() As String()
            Get
                Return Me.columnNamesField
            End Get
            Set
                Me.columnNamesField = value
                Me.RaisePropertyChanged("columnNames")
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute("columnTypes", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, IsNullable:=true, Order:=1)>  _
        Public Property columnTypes() As String()
            Get
                Return Me.columnTypesField
            End Get
            Set
                Me.columnTypesField = value
                Me.RaisePropertyChanged("columnTypes")
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=2)>  _
        Public Property numCols() As Integer
            Get
                Return Me.numColsField
            End Get
            Set
                Me.numColsField = value
                Me.RaisePropertyChanged("numCols")
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=3)>  _
        Public Property numRows() As Integer
            Get
                Return Me.numRowsField
            End Get
            Set
                Me.numRowsField = value
                Me.RaisePropertyChanged("numRows")
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute("records", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, IsNullable:=true, Order:=4)>  _
        Public Property records() As dataRecord()
            Get
                Return Me.recordsField
            End Get
            Set
                ' Replacing the array raises "records", but editing a row in place only notifies
                ' listeners on that dataRecord.
                Me.recordsField = value
                Me.RaisePropertyChanged("records")
            End Set
        End Property
        
        Public Event PropertyChanged As Global.System.ComponentModel.PropertyChangedEventHandler Implements Global.System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            ' Same race-avoiding copy of the handler list as in the other classes.
            Dim propertyChanged As Global.System.ComponentModel.PropertyChangedEventHandler = Me.PropertyChangedEvent
            If (Not (propertyChanged) Is Nothing) Then
                propertyChanged(Me, New Global.System.ComponentModel.PropertyChangedEventArgs(propertyName))
            End If
        End Sub
    End Class
    
    ''' <summary>
    ''' Response wrapper for the map-sheet query. IsWrapped True puts the body inside a
    ''' getMapSheetResponse element, and the array below appears directly inside it as repeated
    ''' "return" elements.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(IsWrapped:=true, WrapperName:="getMapSheetResponse", WrapperNamespace:="urn:oio:dk.geus.jupiter.jupiterReadV120")>  _
    Public Class getMapSheetResponse
        
        ''' <summary>
        ''' A public field rather than a property, so it carries no change notification. IsNullable
        ''' True lets a Nothing entry travel as a nil element.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="urn:oio:dk.geus.jupiter.jupiterReadV120", Order:=0)>  _
        <System.Xml.Serialization.XmlElementAttribute("return", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, IsNullable:=true)>  _
        Public [return]() As mapSheet
        
        ''' <summary>
        ''' The parameterless constructor lets the serializer create the instance before it fills
        ''' the field from the message.
        ''' </summary>
        Public Sub New()
            MyBase.New
        End Sub
        
        ''' <summary>
        ''' Keeps the caller's array reference rather than a copy, so later edits to that array are
        ''' visible through this object.
        ''' </summary>
        Public Sub New(ByVal [return]() As mapSheet)
            MyBase.New
            Me.[return] = [return]
        End Sub
    End Class
    
    ''' <summary>
    ''' Response wrapper for the lithsamp query, shaped like getMapSheetResponse but holding
    ''' lithSamp items.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(IsWrapped:=true, WrapperName:="getLithsampResponse", WrapperNamespace:="urn:oio:dk.geus.jupiter.jupiterReadV120")>  _
    Public Class getLithsampResponse
        
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="urn:oio:dk.geus.jupiter.jupiterReadV120", Order:=0)>  _
        <System.Xml.Serialization.XmlElementAttribute("return", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, IsNullable:=true)>  _
        Public [return]() As lithSamp
        
        Public Sub New()
            MyBase.New
        End Sub
        
        ''' <summary>
        ''' The array is stored by reference, as in the other response wrappers.
        ''' </summary>
        Public Sub New(ByVal [return]() As lithSamp)
            MyBase.New
            Me.[return] = [return]
        End Sub
    End Class
    
    ''' <summary>
    ''' Response wrapper for the watlevMp query; the body is again a "return" array inside a
    ''' getWatlevMpResponse wrapper element.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(IsWrapped:=true, WrapperName:="getWatlevMpResponse", WrapperNamespace:="urn:oio:dk.geus.jupiter.jupiterReadV120")>  _
    Public Class getWatlevMpResponse
        
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="urn:oio:dk.geus.jupiter.jupiterReadV120", Order:=0)>  _
        <System.Xml.Serialization.XmlElementAttribute("return", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, IsNullable:=true)>  _
        Public [return]() As watlevMp
        
        ''' <summary>
        ''' Required so that deserialization can build an empty instance first.
        ''' </summary>
        Public Sub New()
            MyBase.New
        End Sub
        
        ''' <summary>
        ''' Convenience constructor for building a response directly from an existing array.
        ''' </summary>
        Public Sub New(ByVal [return]() As watlevMp)
            MyBase.New
            Me.[return] = [return]
        End Sub
    End Class
    
End Namespace
