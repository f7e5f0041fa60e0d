' Defines document and file records exchanged over SOAP, plus one completion-argument class per
' asynchronous web operation. BasicDocumentInfo and FileInformation are property bags that
' XmlSerializer reads and writes; the first keeps every value as Object, the second uses fixed
' types and carries file bytes as base64. Each CompletedEventArgs class keeps the object array
' handed over when an asynchronous call finishes and exposes typed read-only views of its slots:
' slot 0 backs Result, slot 1 ErrMessage and slot 2 ReturnIdentity where present. Every getter
' calls RaiseExceptionIfNecessary first, so a failed or cancelled call throws on first read.
Imports System
Imports System.ComponentModel
Imports System.Data
Imports System.Diagnostics
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace wwwDBServer
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.4084.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://tempuri.org/")>  _
    Public Class BasicDocumentInfo
        
        ''' <summary>
        ''' Every backing field of this record is declared Object, so the setters accept any value,
        ''' Nothing included, with no conversion or check, and no property depends on another.
        ''' </summary>
        Private sTitleField As Object
        
        ''' <summary>
        ''' Strings stored here are kept as the same reference; nothing trims, limits or copies them
        ''' before serialization.
        ''' </summary>
        Private sDescriptionField As Object
        
        Private sSubject1Field As Object
        
        Private sSubject2Field As Object
        
        Private sProjectNumberField As Object
        
        Private sClientField As Object
        
        ''' <summary>
        ''' A number stored here is boxed; because the declared type is Object, XmlSerializer writes
        ''' the runtime type next to the value (xsi:type) so it can be read back as that same type.
        ''' </summary>
        Private iStatusField As Object
        
        ''' <summary>
        ''' Holds whatever the caller assigns: a Date is boxed, but a string would be accepted just
        ''' as readily, so readers must test the runtime type before casting.
        ''' </summary>
        Private dDocumentDateField As Object
        
        Private sResponsibleInitField As Object
        
        Private sResponsibleNameField As Object
        
        Private sResponsibleCompanyField As Object
        
        Private sRevisionField As Object
        
        Private dRevisionDateField As Object
        
        Private sRevisionSubject1Field As Object
        
        Private sRevisionSubject2Field As Object
        
        Private sCopyrightField As Object
        
        Private sUseField As Object
        
        Private sArchiveField As Object
        
        Private sPerformedByField As Object
        
        Private dPerformedDateField As Object
        
        Private sCheckedByField As Object
        
        Private dCheckedDateField As Object
        
        ''' <summary>
        ''' Like iStatusField, any numeric value is boxed; nothing limits its range or ties it to
        ''' the approval fields that follow.
        ''' </summary>
        Private iApprovedStageField As Object
        
        Private sApprovedByField As Object
        
        Private dApprovedDateField As Object
        
        '''<remarks/>
        Public Property sTitle() As Object
            Get
                ' Returns the stored reference unchanged; a property never set is Nothing, and
                ' XmlSerializer leaves a Nothing property out of the XML instead of writing an
                ' empty element.
                Return Me.sTitleField
            End Get
            Set
                ' No validation: Nothing clears the field, and a value whose type the serializer
                ' cannot handle fails only later, when the whole object is serialized, not at this
                ' assignment.
                Me.sTitleField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property sDescription() As Object
            Get
                Return Me.sDescriptionField
            End Get
            Set
                Me.sDescriptionField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property sSubject1() As Object
            Get
                Return Me.sSubject1Field
            End Get
            Set
                Me.sSubject1Field = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property sSubject2() As Object
            Get
                Return Me.sSubject2Field
            End Get
            Set
                Me.sSubject2Field = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property sProjectNumber() As Object
            Get
                Return Me.sProjectNumberField
            End Get
            Set
                Me.sProjectNumberField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property sClient() As Object
            Get
                Return Me.sClientField
            End Get
            Set
                Me.sClientField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property iStatus() As Object
            Get
                ' Comes back as Object; when the incoming XML carried no type attribute,
                ' XmlSerializer fills an Object property with an array of XML nodes rather than a
                ' number, so cast only after a type test.
                Return Me.iStatusField
            End Get
            Set
                Me.iStatusField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property dDocumentDate() As Object
            Get
                ' A caller expecting a Date must cast; after a round trip with type information
                ' the value is a boxed Date, otherwise it may be an array of XML nodes.
                Return Me.dDocumentDateField
            End Get
            Set
                Me.dDocumentDateField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property sResponsibleInit() As Object
            Get
                Return Me.sResponsibleInitField
            End Get
            Set
                Me.sResponsibleInitField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property sResponsibleName() As Object
            Get
                Return Me.sResponsibleNameField
            End Get
            Set
                Me.sResponsibleNameField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property sResponsibleCompany() As Object
            Get
                Return Me.sResponsibleCompanyField
            End Get
            Set
                Me.sResponsibleCompanyField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property sRevision() As Object
            Get
                Return Me.sRevisionField
            End Get
            Set
                Me.sRevisionField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property dRevisionDate() As Object
            Get
                ' Independent of dDocumentDate; nothing enforces any order between the two dates.
                Return Me.dRevisionDateField
            End Get
            Set
                Me.dRevisionDateField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property sRevisionSubject1() As Object
            Get
                Return Me.sRevisionSubject1Field
            End Get
            Set
                Me.sRevisionSubject1Field = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property sRevisionSubject2() As Object
            Get
                Return Me.sRevisionSubject2Field
            End Get
            Set
                Me.sRevisionSubject2Field = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property sCopyright() As Object
            Get
                Return Me.sCopyrightField
            End Get
            Set
                Me.sCopyrightField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property sUse() As Object
            Get
                Return Me.sUseField
            End Get
            Set
                Me.sUseField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property sArchive() As Object
            Get
                Return Me.sArchiveField
            End Get
            Set
                Me.sArchiveField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property sPerformedBy() As Object
            Get
                Return Me.sPerformedByField
            End Get
            Set
                Me.sPerformedByField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property dPerformedDate() As Object
            Get
                Return Me.dPerformedDateField
            End Get
            Set
                Me.dPerformedDateField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property sCheckedBy() As Object
            Get
                Return Me.sCheckedByField
            End Get
            Set
                Me.sCheckedByField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property dCheckedDate() As Object
            Get
                Return Me.dCheckedDateField
            End Get
            Set
                Me.dCheckedDateField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property iApprovedStage() As Object
            Get
                ' Returned boxed; compare with Equals or after casting, because = on two Object
                ' values compares by value only through late binding.
                Return Me.iApprovedStageField
            End Get
            Set
                Me.iApprovedStageField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property sApprovedBy() As Object
            Get
                Return Me.sApprovedByField
            End Get
            Set
                Me.sApprovedByField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property dApprovedDate() As Object
            Get
                Return Me.dApprovedDateField
            End Get
            Set
                Me.dApprovedDateField = value
            End Set
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.4084.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://tempuri.org/")>  _
    Public Class FileInformation
        
        ''' <summary>
        ''' File record whose fields are strongly typed, so the serializer writes them as string,
        ''' long and dateTime and parses them back, throwing on malformed text rather than storing
        ''' it.
        ''' </summary>
        Private nameField As String
        
        ''' <summary>
        ''' A Long holds values beyond Integer.MaxValue (2147483647); an unset size is 0, which
        ''' looks the same as a genuinely zero size.
        ''' </summary>
        Private sizeField As Long
        
        ''' <summary>
        ''' Date is a value type: an unset date stays Date.MinValue and is still serialized, so
        ''' missing dates have to be recognised by that value, not by an absent element.
        ''' </summary>
        Private creadedDateField As Date
        
        Private lastModifiedField As Date
        
        Private lastAccessField As Date
        
        Private fileTypeField As String
        
        Private fileLocationField As String
        
        ''' <summary>
        ''' May be Nothing when only metadata travels; the property below marks it base64Binary, so
        ''' the bytes go out as one base64 text element, four characters per three bytes (300 bytes
        ''' become 400 characters).
        ''' </summary>
        Private fileContentField() As Byte
        
        '''<remarks/>
        Public Property Name() As String
            Get
                ' Nothing here means the element is omitted from the XML, while an empty string
                ' produces an empty element; the two read back differently.
                Return Me.nameField
            End Get
            Set
                Me.nameField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property Size() As Long
            Get
                ' Plain Long with no check, so negative values are accepted and serialized as
                ' given.
                Return Me.sizeField
            End Get
            Set
                Me.sizeField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property CreadedDate() As Date
            Get
                Return Me.creadedDateField
            End Get
            Set
                Me.creadedDateField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property LastModified() As Date
            Get
                ' Each of the three dates is stored separately; nothing keeps them in any order
                ' relative to each other.
                Return Me.lastModifiedField
            End Get
            Set
                Me.lastModifiedField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property LastAccess() As Date
            Get
                Return Me.lastAccessField
            End Get
            Set
                Me.lastAccessField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property FileType() As String
            Get
                Return Me.fileTypeField
            End Get
            Set
                Me.fileTypeField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property FileLocation() As String
            Get
                ' Returned exactly as stored; no path joining or normalising happens in this
                ' class.
                Return Me.fileLocationField
            End Get
            Set
                Me.fileLocationField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(DataType:="base64Binary")>  _
        Public Property FileContent() As Byte()
            Get
                ' Returns the very array instance that was stored, so changing its bytes changes
                ' this record's content; no copy is made.
                Return Me.fileContentField
            End Get
            Set
                ' Keeps the caller's array reference as is; later writes to that array by the
                ' caller show up here and in any later serialization.
                Me.fileContentField = value
            End Set
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.4084.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class GetDBListCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Holds the array produced when GetDBList finishes; only slot 0 is read, as a DataSet.
        ''' </summary>
        Private results() As Object
        
        ''' <summary>
        ''' Friend, so only code in this assembly creates it; the exception, cancelled flag and user
        ''' state go to AsyncCompletedEventArgs, which later decides whether Result may be read, and
        ''' the array is kept without copying.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As System.Data.DataSet
            Get
                ' Throws InvalidOperationException if the call was cancelled, or a
                ' TargetInvocationException wrapping Error if it failed, so the results array is
                ' read only for calls that completed normally.
                Me.RaiseExceptionIfNecessary
                ' CType to a reference type: anything other than a DataSet in slot 0 throws
                ' InvalidCastException, while Nothing comes back as Nothing.
                Return CType(Me.results(0),System.Data.DataSet)
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.4084.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class GetDSCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Two-slot layout: slot 0 is read as a DataSet and slot 1 as a string; an array with only
        ''' one element makes ErrMessage throw IndexOutOfRangeException.
        ''' </summary>
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            ' Stored by reference; the two getters read the same array each time, so they see any
            ' change made to it after construction.
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As System.Data.DataSet
            Get
                Me.RaiseExceptionIfNecessary
                ' Result and ErrMessage are read independently; reading one does not require
                ' reading the other first.
                Return CType(Me.results(0),System.Data.DataSet)
            End Get
        End Property
        
        '''<remarks/>
        Public ReadOnly Property ErrMessage() As String
            Get
                ' Each read repeats the error and cancellation check; it is not cached after the
                ' first successful read.
                Me.RaiseExceptionIfNecessary
                ' A string in slot 1 is returned as stored and Nothing stays Nothing; other types
                ' are converted by CType, so a boxed number becomes its text form.
                Return CType(Me.results(1),String)
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.4084.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class GetDS2CompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Same two-slot layout as GetDSCompletedEventArgs: DataSet at index 0, string at index 1.
        ''' </summary>
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As System.Data.DataSet
            Get
                Me.RaiseExceptionIfNecessary
                ' Nothing in slot 0 yields Nothing, so callers test Result before using its
                ' tables.
                Return CType(Me.results(0),System.Data.DataSet)
            End Get
        End Property
        
        '''<remarks/>
        Public ReadOnly Property ErrMessage() As String
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(1),String)
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.4084.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class GetDS3CompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Same DataSet-plus-string layout as the two previous classes, read through index 0 and
        ''' index 1.
        ''' </summary>
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As System.Data.DataSet
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),System.Data.DataSet)
            End Get
        End Property
        
        '''<remarks/>
        Public ReadOnly Property ErrMessage() As String
            Get
                Me.RaiseExceptionIfNecessary
                ' Converted through CType, so a non-string value in slot 1 is turned into text
                ' rather than rejected.
                Return CType(Me.results(1),String)
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.4084.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class PutDSCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Three-slot layout: slot 0 read as Boolean, slot 1 as string and slot 2 as an Integer
        ''' array.
        ''' </summary>
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            ' Stored without copying; ReturnIdentity therefore hands out whatever array object
            ' sits in slot 2.
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As Boolean
            Get
                Me.RaiseExceptionIfNecessary
                ' CType to Boolean converts rather than only unboxing: Nothing gives False and a
                ' boxed string such as "True" is parsed, so an absent value reads as False.
                Return CType(Me.results(0),Boolean)
            End Get
        End Property
        
        '''<remarks/>
        Public ReadOnly Property ErrMessage() As String
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(1),String)
            End Get
        End Property
        
        '''<remarks/>
        Public ReadOnly Property ReturnIdentity() As Integer()
            Get
                Me.RaiseExceptionIfNecessary
                ' Returns the slot-2 array without copying; Nothing stays Nothing, and an array of
                ' another element type, such as Long(), throws InvalidCastException.
                Return CType(Me.results(2),Integer())
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.4084.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class PutDS2CompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Same Boolean, string, Integer-array layout as PutDSCompletedEventArgs.
        ''' </summary>
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As Boolean
            Get
                Me.RaiseExceptionIfNecessary
                ' A boxed number is converted too: 0 gives False and any other number gives True.
                Return CType(Me.results(0),Boolean)
            End Get
        End Property
        
        '''<remarks/>
        Public ReadOnly Property ErrMessage() As String
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(1),String)
            End Get
        End Property
        
        '''<remarks/>
        Public ReadOnly Property ReturnIdentity() As Integer()
            Get
                Me.RaiseExceptionIfNecessary
                ' Index 2 must exist; an array of only two elements makes this getter throw
                ' IndexOutOfRangeException even though Result and ErrMessage still work.
                Return CType(Me.results(2),Integer())
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.4084.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class PutDS4CompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Same three-slot layout as PutDS and PutDS2: Boolean, string, Integer array.
        ''' </summary>
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As Boolean
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),Boolean)
            End Get
        End Property
        
        '''<remarks/>
        Public ReadOnly Property ErrMessage() As String
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(1),String)
            End Get
        End Property
        
        '''<remarks/>
        Public ReadOnly Property ReturnIdentity() As Integer()
            Get
                Me.RaiseExceptionIfNecessary
                ' The array returned is the one held in slot 2, so changing its elements changes
                ' what later reads of this property return.
                Return CType(Me.results(2),Integer())
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.4084.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class PutDS3CompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Reads only slots 0 and 1, a Boolean and a string; unlike PutDS it has no ReturnIdentity,
        ''' so anything at index 2 is not reachable through this class.
        ''' </summary>
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As Boolean
            Get
                Me.RaiseExceptionIfNecessary
                ' Follows the same Boolean conversion as PutDS, with Nothing read as False.
                Return CType(Me.results(0),Boolean)
            End Get
        End Property
        
        '''<remarks/>
        Public ReadOnly Property ErrMessage() As String
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(1),String)
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.4084.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class PutAndGetDSCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Slot 0 read as a DataSet and slot 1 as a string, the same layout as the GetDS classes.
        ''' </summary>
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As System.Data.DataSet
            Get
                Me.RaiseExceptionIfNecessary
                ' Nothing in slot 0 passes through as Nothing; a value of another type throws
                ' InvalidCastException.
                Return CType(Me.results(0),System.Data.DataSet)
            End Get
        End Property
        
        '''<remarks/>
        Public ReadOnly Property ErrMessage() As String
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(1),String)
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.4084.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class ExecuteSQLCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Result is typed Object: slot 0 is handed back with no cast, so the caller must type-test
        ''' it.
        ''' </summary>
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As Object
            Get
                Me.RaiseExceptionIfNecessary
                ' No conversion and no cast, so a Nothing, a boxed number or a DataSet all reach
                ' the caller unchanged.
                Return Me.results(0)
            End Get
        End Property
        
        '''<remarks/>
        Public ReadOnly Property ErrMessage() As String
            Get
                Me.RaiseExceptionIfNecessary
                ' The message slot is converted like the other ErrMessage getters, so Nothing
                ' stays Nothing.
                Return CType(Me.results(1),String)
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.4084.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class ExecuteSQL2CompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Same untyped slot 0 and string slot 1 as ExecuteSQLCompletedEventArgs.
        ''' </summary>
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As Object
            Get
                Me.RaiseExceptionIfNecessary
                ' Unlike the typed classes, a wrong runtime type never throws here; any mismatch
                ' shows up only where the caller casts.
                Return Me.results(0)
            End Get
        End Property
        
        '''<remarks/>
        Public ReadOnly Property ErrMessage() As String
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(1),String)
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.4084.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class ExecuteSQL3CompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Same untyped-result layout as the other ExecuteSQL classes.
        ''' </summary>
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As Object
            Get
                Me.RaiseExceptionIfNecessary
                ' Cannot throw InvalidCastException; only the error and cancellation check can
                ' throw.
                Return Me.results(0)
            End Get
        End Property
        
        '''<remarks/>
        Public ReadOnly Property ErrMessage() As String
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(1),String)
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.4084.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class GetValCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Slot 0 is returned as a plain Object and slot 1 read as a string.
        ''' </summary>
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As Object
            Get
                Me.RaiseExceptionIfNecessary
                ' Whatever single value the call produced is passed on as is; a Nothing here
                ' cannot be told apart from a result that was explicitly null.
                Return Me.results(0)
            End Get
        End Property
        
        '''<remarks/>
        Public ReadOnly Property ErrMessage() As String
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(1),String)
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.4084.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class GetVal2CompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Same Object-plus-string layout as GetValCompletedEventArgs.
        ''' </summary>
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As Object
            Get
                Me.RaiseExceptionIfNecessary
                ' Returned without a cast, so a boxed value keeps its runtime type, for example a
                ' boxed Integer stays Integer.
                Return Me.results(0)
            End Get
        End Property
        
        '''<remarks/>
        Public ReadOnly Property ErrMessage() As String
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(1),String)
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.4084.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class GetVal3CompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Same Object-plus-string layout as the other GetVal classes.
        ''' </summary>
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As Object
            Get
                Me.RaiseExceptionIfNecessary
                Return Me.results(0)
            End Get
        End Property
        
        '''<remarks/>
        Public ReadOnly Property ErrMessage() As String
            Get
                Me.RaiseExceptionIfNecessary
                ' Both getters repeat the error check; neither caches what it read.
                Return CType(Me.results(1),String)
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.4084.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class GetTokenCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Single-slot class: only index 0 is read, as a string, and there is no ErrMessage.
        ''' </summary>
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As String
            Get
                Me.RaiseExceptionIfNecessary
                ' Nothing in slot 0 comes back as Nothing; callers cannot tell it apart from an
                ' explicitly null result.
                Return CType(Me.results(0),String)
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.4084.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class DirectoryExistsCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Single Boolean slot at index 0.
        ''' </summary>
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As Boolean
            Get
                Me.RaiseExceptionIfNecessary
                ' An absent value reads as False, the same as a real negative answer, so a False
                ' result does not prove the call returned a value.
                Return CType(Me.results(0),Boolean)
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.4084.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class FileExistsCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Single Boolean slot read by the same rule as DirectoryExistsCompletedEventArgs.
        ''' </summary>
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As Boolean
            Get
                Me.RaiseExceptionIfNecessary
                ' Nothing converts to False, and a number converts by the rule that only 0 is
                ' False.
                Return CType(Me.results(0),Boolean)
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.4084.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class BrowseCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Single slot holding an array of FileInformation records.
        ''' </summary>
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As FileInformation()
            Get
                Me.RaiseExceptionIfNecessary
                ' The array and its records are returned without copying; an array of any other
                ' element type throws InvalidCastException, and Nothing stays Nothing.
                Return CType(Me.results(0),FileInformation())
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.4084.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class GetFileCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Single slot holding raw bytes.
        ''' </summary>
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As Byte()
            Get
                Me.RaiseExceptionIfNecessary
                ' Hands back the byte array held in slot 0 itself; writing into it changes what a
                ' later read of Result sees.
                Return CType(Me.results(0),Byte())
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.4084.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class GetBaseUrlCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Single string slot at index 0.
        ''' </summary>
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As String
            Get
                Me.RaiseExceptionIfNecessary
                ' Returned as stored; nothing adds or checks a trailing separator or the URL
                ' format.
                Return CType(Me.results(0),String)
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.4084.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class CreateFolderCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Single Integer slot at index 0.
        ''' </summary>
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As Integer
            Get
                Me.RaiseExceptionIfNecessary
                ' Converted, not only unboxed: Nothing gives 0, a boxed Long within range is
                ' narrowed, and one beyond Integer.MaxValue throws OverflowException.
                Return CType(Me.results(0),Integer)
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.4084.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class UploadFileCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Single Integer slot with the same conversion rules as CreateFolderCompletedEventArgs.
        ''' </summary>
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As Integer
            Get
                Me.RaiseExceptionIfNecessary
                ' A boxed Double is rounded to the nearest even integer on a tie, so 2.5 gives 2
                ' and 3.5 gives 4.
                Return CType(Me.results(0),Integer)
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.4084.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class StartUploadCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Single slot expected to hold a boxed Guid.
        ''' </summary>
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As System.Guid
            Get
                Me.RaiseExceptionIfNecessary
                ' Slot 0 must hold a boxed Guid; any other runtime type throws
                ' InvalidCastException.
                Return CType(Me.results(0),System.Guid)
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.4084.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class UploadDataCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Single Long slot at index 0.
        ''' </summary>
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As Long
            Get
                Me.RaiseExceptionIfNecessary
                ' Converted to Long: a boxed Integer widens without loss, and Nothing gives 0.
                Return CType(Me.results(0),Long)
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.4084.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class StartDownloadCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Single Guid slot, read by the same rule as StartUploadCompletedEventArgs.
        ''' </summary>
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As System.Guid
            Get
                Me.RaiseExceptionIfNecessary
                ' Slot 0 must hold a boxed Guid; a string holding Guid text is not converted and
                ' throws InvalidCastException.
                Return CType(Me.results(0),System.Guid)
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.4084.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class GetExtensionsCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Single slot holding an array of strings.
        ''' </summary>
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As String()
            Get
                Me.RaiseExceptionIfNecessary
                ' Returned without copying, and an empty array is returned as empty, not as
                ' Nothing.
                Return CType(Me.results(0),String())
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.4084.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class GetFileNameCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Single string slot at index 0.
        ''' </summary>
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As String
            Get
                Me.RaiseExceptionIfNecessary
                ' Read once per access after the error check; nothing caches the value between
                ' reads.
                Return CType(Me.results(0),String)
            End Get
        End Property
    End Class
    
End Namespace
