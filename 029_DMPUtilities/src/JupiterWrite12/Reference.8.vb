' Defines the XML-serialized data types and WCF message wrappers for a SOAP service in the
' namespace urn:oio:dk.geus.jupiter.jupiterWriteV120. selectPw carries one SQL string as a request
' body. selectResultSet returns a table: column names and types, two counts, and an array of
' dataRecord rows, where each row holds an id and loosely typed cell values. insertAdministratorPw
' wraps an administrator object. The *Response classes unwrap replies into arrays of drwFirm or
' elementError. The four property-based classes store each value in a private field and then raise
' PropertyChanged, so bound views see assignments made by the serializer as well as by code.
Option Strict Off
Option Explicit On

Imports System
Imports System.ComponentModel
Imports System.Diagnostics
Imports System.Xml.Serialization

Namespace JupiterWrite12
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.1590.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="urn:oio:dk.geus.jupiter.jupiterWriteV120")>  _
    Partial Public Class selectResultSet
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' Backing array for the columnNames element list; the setter replaces the array reference,
        ''' so changing an element of the array in place raises no PropertyChanged.
        ''' </summary>
        Private columnNamesField() As String
        
        ''' <summary>
        ''' Parallel list of type names for the columns; nothing here ties its length to columnNames
        ''' or to numCols.
        ''' </summary>
        Private columnTypesField() As String
        
        ''' <summary>
        ''' Plain serialized count; it is not computed from columnNames, so a reader should not
        ''' assume it matches that array's length (for example, 3 names with numCols 0 deserialize
        ''' without error).
        ''' </summary>
        Private numColsField As Integer
        
        ''' <summary>
        ''' Serialized row count, kept separately from records; both values are taken from the XML
        ''' as they appear.
        ''' </summary>
        Private numRowsField As Integer
        
        ''' <summary>
        ''' Rows of the result set in document order; with IsNullable true a null item in the array
        ''' is written as a nil element instead of being dropped, which keeps row positions stable.
        ''' </summary>
        Private recordsField() As dataRecord
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute("columnNames", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, IsNullable:=true, Order:=0)>  _
        Public Property columnNames() As String()
            Get
                Return Me.columnNamesField
            End Get
            Set
                Me.columnNamesField = value
                ' The event fires after the field is updated, so handlers that read columnNames
                ' already see the new array.
                Me.RaisePropertyChanged("columnNames")
            End Set
        End Property
        
        '''<remarks/>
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
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=2)>  _
        Public Property numCols() As Integer
            Get
                Return Me.numColsField
            End Get
            Set
                Me.numColsField = value
                ' Order values 0 to 4 fix the element sequence columnNames, columnTypes, numCols,
                ' numRows, records; reordering them changes the XML the serializer expects and
                ' produces.
                Me.RaisePropertyChanged("numCols")
            End Set
        End Property
        
        '''<remarks/>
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
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute("records", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, IsNullable:=true, Order:=4)>  _
        Public Property records() As dataRecord()
            Get
                Return Me.recordsField
            End Get
            Set
                Me.recordsField = value
                Me.RaisePropertyChanged("records")
            End Set
        End Property
        
        ''' <summary>
        ''' Declaring the event makes VB generate the hidden PropertyChangedEvent delegate field
        ''' that RaisePropertyChanged reads.
        ''' </summary>
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        ''' <summary>
        ''' Shared by every setter in the class; the name passed must match the property name, or
        ''' listeners that filter by name will miss the change.
        ''' </summary>
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            ' Copying the delegate to a local first means a handler removed on another thread
            ' between the check and the call cannot leave a null invocation.
            Dim propertyChanged As System.ComponentModel.PropertyChangedEventHandler = Me.PropertyChangedEvent
            ' With no subscribers the delegate is Nothing, and the setter only stores the value.
            If (Not (propertyChanged) Is Nothing) Then
                propertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
            End If
        End Sub
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.1590.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="urn:oio:dk.geus.jupiter.jupiterWriteV120")>  _
    Partial Public Class dataRecord
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' Cell values of one row, typed Object so each column can hold a different kind of value;
        ''' the XML serializer picks the element's xsi:type from each item's runtime type.
        ''' </summary>
        Private dataField() As Object
        
        ''' <summary>
        ''' Row identifier written after data because of Order 1; it is an Integer, so it always
        ''' serializes, with 0 when unset.
        ''' </summary>
        Private idField As Integer
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute("data", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, IsNullable:=true, Order:=0)>  _
        Public Property data() As Object()
            Get
                Return Me.dataField
            End Get
            Set
                Me.dataField = value
                ' Raised only when the whole array is reassigned, not when a single cell of the
                ' existing array is changed.
                Me.RaisePropertyChanged("data")
            End Set
        End Property
        
        '''<remarks/>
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
        
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        ''' <summary>
        ''' Same snapshot-then-invoke pattern as in selectResultSet, repeated per class because each
        ''' class declares its own event.
        ''' </summary>
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            Dim propertyChanged As System.ComponentModel.PropertyChangedEventHandler = Me.PropertyChangedEvent
            If (Not (propertyChanged) Is Nothing) Then
                propertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
            End If
        End Sub
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.1590.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="urn:oio:dk.geus.jupiter.jupiterWriteV120")>  _
    Partial Public Class selectPw
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' Holds the query text sent to the service; it is serialized as an unqualified sql
        ''' element, and the element is omitted when the value is Nothing.
        ''' </summary>
        Private sqlField As String
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=0)>  _
        Public Property sql() As String
            Get
                Return Me.sqlField
            End Get
            Set
                Me.sqlField = value
                ' Notifies listeners after assignment, including when the same string is assigned
                ' again, because no equality check is made.
                Me.RaisePropertyChanged("sql")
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
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.1590.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="urn:oio:dk.geus.jupiter.jupiterWriteV120")>  _
    Partial Public Class insertAdministratorPw
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' Reference to an administrator object that is serialized as the single admin child
        ''' element; the object itself is not copied.
        ''' </summary>
        Private adminField As administrator
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=0)>  _
        Public Property admin() As administrator
            Get
                Return Me.adminField
            End Get
            Set
                Me.adminField = value
                ' Fires only when the admin reference is replaced, not when fields inside the
                ' administrator change.
                Me.RaisePropertyChanged("admin")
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
    
    '''<remarks/>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="getDRWFirmInMunicipalityByContactTypePwResponse", WrapperNamespace:="urn:oio:dk.geus.jupiter.jupiterWriteV120", IsWrapped:=true)>  _
    Partial Public Class getDRWFirmInMunicipalityByContactTypePwResponse
        
        '''<remarks/>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="urn:oio:dk.geus.jupiter.jupiterWriteV120", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute("return", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, IsNullable:=true)>  _
        Public [return]() As drwFirm
        
        '''<remarks/>
        Public Sub New()
            ' Parameterless constructor required so WCF can create the wrapper before filling
            ' [return] from the response body.
            MyBase.New
        End Sub
        
        '''<remarks/>
        Public Sub New(ByVal [return]() As drwFirm)
            MyBase.New
            ' Stores the caller's array reference as is, so later edits to that array are visible
            ' through this message.
            Me.[return] = [return]
        End Sub
    End Class
    
    '''<remarks/>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="insertAdministratorPwResponse", WrapperNamespace:="urn:oio:dk.geus.jupiter.jupiterWriteV120", IsWrapped:=true)>  _
    Partial Public Class insertAdministratorPwResponse
        
        '''<remarks/>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="urn:oio:dk.geus.jupiter.jupiterWriteV120", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute("return", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, IsNullable:=true)>  _
        Public [return]() As elementError
        
        '''<remarks/>
        Public Sub New()
            ' Used by WCF deserialization; [return] stays Nothing until the body is read.
            MyBase.New
        End Sub
        
        '''<remarks/>
        Public Sub New(ByVal [return]() As elementError)
            MyBase.New
            ' Because IsWrapped is true, each array item is written as a separate unqualified
            ' return element inside the wrapper element named in the contract.
            Me.[return] = [return]
        End Sub
    End Class
    
    '''<remarks/>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="getDRWFirmInMunicipalityPwResponse", WrapperNamespace:="urn:oio:dk.geus.jupiter.jupiterWriteV120", IsWrapped:=true)>  _
    Partial Public Class getDRWFirmInMunicipalityPwResponse
        
        '''<remarks/>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="urn:oio:dk.geus.jupiter.jupiterWriteV120", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute("return", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, IsNullable:=true)>  _
        Public [return]() As drwFirm
        
        '''<remarks/>
        Public Sub New()
            ' Empty constructor for the serializer; [return] is Nothing until it is populated.
            MyBase.New
        End Sub
        
        '''<remarks/>
        Public Sub New(ByVal [return]() As drwFirm)
            MyBase.New
            ' An empty reply body yields a null array rather than a zero-length one, so callers
            ' must check for Nothing before iterating.
            Me.[return] = [return]
        End Sub
    End Class
    
    '''<remarks/>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="insertDRWPlantCompanyTypePwResponse", WrapperNamespace:="urn:oio:dk.geus.jupiter.jupiterWriteV120", IsWrapped:=true)>  _
    Partial Public Class insertDRWPlantCompanyTypePwResponse
        
        '''<remarks/>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="urn:oio:dk.geus.jupiter.jupiterWriteV120", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute("return", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, IsNullable:=true)>  _
        Public [return]() As elementError
        
        '''<remarks/>
        Public Sub New()
            ' Needed by WCF to build the wrapper before it reads the return elements.
            MyBase.New
        End Sub
        
        '''<remarks/>
        Public Sub New(ByVal [return]() As elementError)
            MyBase.New
            ' The elementError array is kept by reference; IsNullable true lets individual entries
            ' be nil.
            Me.[return] = [return]
        End Sub
    End Class
    
    '''<remarks/>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="insertDRWChemAnalysisPwResponse", WrapperNamespace:="urn:oio:dk.geus.jupiter.jupiterWriteV120", IsWrapped:=true)>  _
    Partial Public Class insertDRWChemAnalysisPwResponse
        
        '''<remarks/>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="urn:oio:dk.geus.jupiter.jupiterWriteV120", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute("return", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, IsNullable:=true)>  _
        Public [return]() As elementError
        
        '''<remarks/>
        Public Sub New()
            ' Empty constructor used when WCF builds this response from the wire.
            MyBase.New
        End Sub
        
        '''<remarks/>
        Public Sub New(ByVal [return]() As elementError)
            MyBase.New
            ' The same shape as the other insert responses: one element per elementError, all
            ' under the insertDRWChemAnalysisPwResponse wrapper.
            Me.[return] = [return]
        End Sub
    End Class
End Namespace
