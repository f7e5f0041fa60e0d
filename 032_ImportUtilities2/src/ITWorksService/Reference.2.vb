' Defines the SOAP message types a web-service client exchanges to convert, validate, import and
' export datasets, along with typed wrappers for the results of its asynchronous calls and a
' separate group of code-list enumerations in the Stancode namespace. ConversionRequest,
' ValidationRequest, ImportRequest and ConvertAndImportRequest each carry an AuthorisationRequest,
' a version string and a language code, plus either File entries or inline dataset text. Each
' request has a matching result class that holds a result code, a message and a log. Every class
' keeps its state in private backing fields behind plain read/write properties, so XmlSerializer
' maps each public property to an element in the service's XML namespace and writes each enum as
' its member name. Each CompletedEventArgs class holds the raw object array from a finished call
' and exposes its first element as a typed Result, which throws first if the call failed or was
' cancelled.
Option Strict On
Option Explicit On

Imports System
Imports System.ComponentModel
Imports System.Diagnostics
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace ITWorksService
    
    ''' <summary>
    ''' A tagged value: ParameterType says which parameter this is, and three slots of different
    ''' types can hold its value. Nothing here ties the tag to a slot, so every instance serializes
    ''' all four properties. A caller that fills only StringValue still sends FloatValue as 0 and
    ''' DateTimeValue at its minimum. The XmlType attribute places the type in the service's XML
    ''' namespace, so renaming the class or changing that namespace changes the element type the
    ''' service sees.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.4084.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="https://wsterraindex.terraindex.com/ITWorks.TerraIndex/")>  _
    Public Class ImportParameter
        
        ''' <summary>
        ''' Starts as SerialNumber, the zero member of ImportParameterType, so an instance whose tag
        ''' is never assigned is still sent as a SerialNumber parameter.
        ''' </summary>
        Private parameterTypeField As ImportParameterType
        
        ''' <summary>
        ''' Double and Date are value types and cannot be absent, so XmlSerializer writes them on
        ''' every instance, even when only the string slot carries meaning.
        ''' </summary>
        Private floatValueField As Double
        
        ''' <summary>
        ''' XmlSerializer treats Nothing and an empty string differently: Nothing leaves the element
        ''' out of the message, while an empty string writes an empty element.
        ''' </summary>
        Private stringValueField As String
        
        ''' <summary>
        ''' Holds Date.MinValue (midnight on 1 January of year 1) until assigned, and that value is
        ''' serialized like any other date.
        ''' </summary>
        Private dateTimeValueField As Date
        
        '''<remarks/>
        Public Property ParameterType() As ImportParameterType
            Get
                ' Returns the stored tag with no fallback, so an unset tag reads back as
                ' SerialNumber and gives no sign that nothing was chosen.
                Return Me.parameterTypeField
            End Get
            Set
                ' Stores whatever is assigned. The only check is the property type; range and
                ' meaning are left to the receiver of the message.
                Me.parameterTypeField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property FloatValue() As Double
            Get
                Return Me.floatValueField
            End Get
            Set
                Me.floatValueField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property StringValue() As String
            Get
                Return Me.stringValueField
            End Get
            Set
                ' Accepts Nothing. To drop the element from the message, clear the value with
                ' Nothing, because an assigned empty string is still written.
                Me.stringValueField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property DateTimeValue() As Date
            Get
                Return Me.dateTimeValueField
            End Get
            Set
                ' The Kind of the assigned Date is kept, and XmlSerializer uses it to choose the
                ' zone suffix: Utc values get Z, Local values get the machine's offset, and
                ' Unspecified values get no zone.
                Me.dateTimeValueField = value
            End Set
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.4084.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="https://wsterraindex.terraindex.com/ITWorks.TerraIndex/")>  _
    Public Class ConvertAndImportRequest
        
        ''' <summary>
        ''' Request for the combined convert-then-import operation. Its members are those of
        ''' ConversionRequest plus Parameters, so code that fills a ConversionRequest can fill this
        ''' one the same way and then add ImportParameter entries. Every property is a direct
        ''' pass-through to its field, so any combination of values, including Nothing for each
        ''' reference member, can be built and sent.
        ''' </summary>
        Private authorisationRequestField As AuthorisationRequest
        
        ''' <summary>
        ''' Sent as plain text. No format or value is enforced here.
        ''' </summary>
        Private webserviceVersionField As String
        
        ''' <summary>
        ''' Holds Import_TI_v1_0_0, the zero member of ImportType, unless it is set. The request
        ''' therefore always names some import type, even when the caller never picked one.
        ''' </summary>
        Private typeOfImportField As ImportType
        
        ''' <summary>
        ''' Any string is accepted and sent unchanged; there is no check against a list of
        ''' languages.
        ''' </summary>
        Private languageCodeField As String
        
        ''' <summary>
        ''' Holds Project_Import, the zero member, when left unset.
        ''' </summary>
        Private importClassificationField As ImportClassification
        
        ''' <summary>
        ''' XmlSerializer writes an array as a wrapper element with one child per entry. A Nothing
        ''' array leaves the wrapper out, while an empty array writes an empty wrapper, so the two
        ''' reach the service as different messages.
        ''' </summary>
        Private filesField() As File
        
        ''' <summary>
        ''' This is the one member ConversionRequest lacks. Leaving it Nothing omits the element, so
        ''' the request then has the same content a ConversionRequest would carry.
        ''' </summary>
        Private parametersField() As ImportParameter
        
        ''' <summary>
        ''' Holds HTML, the zero member of ExportLogFormat, until it is set. The XML log form must
        ''' be requested explicitly.
        ''' </summary>
        Private logFormatField As ExportLogFormat
        
        ''' <summary>
        ''' A Boolean field is always serialized, so an unset flag is sent as false rather than
        ''' omitted.
        ''' </summary>
        Private useZipStreamField As Boolean
        
        '''<remarks/>
        Public Property AuthorisationRequest() As AuthorisationRequest
            Get
                Return Me.authorisationRequestField
            End Get
            Set
                Me.authorisationRequestField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property WebserviceVersion() As String
            Get
                Return Me.webserviceVersionField
            End Get
            Set
                Me.webserviceVersionField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property TypeOfImport() As ImportType
            Get
                Return Me.typeOfImportField
            End Get
            Set
                Me.typeOfImportField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property LanguageCode() As String
            Get
                Return Me.languageCodeField
            End Get
            Set
                Me.languageCodeField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property ImportClassification() As ImportClassification
            Get
                Return Me.importClassificationField
            End Get
            Set
                Me.importClassificationField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property Files() As File()
            Get
                Return Me.filesField
            End Get
            Set
                ' Keeps the array reference itself, because arrays are reference types and
                ' assignment does not copy them. Entries changed after this set and before the
                ' call is sent are the values that get serialized.
                Me.filesField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property Parameters() As ImportParameter()
            Get
                Return Me.parametersField
            End Get
            Set
                Me.parametersField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property LogFormat() As ExportLogFormat
            Get
                Return Me.logFormatField
            End Get
            Set
                Me.logFormatField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property UseZipStream() As Boolean
            Get
                Return Me.useZipStreamField
            End Get
            Set
                Me.useZipStreamField = value
            End Set
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.4084.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="https://wsterraindex.terraindex.com/ITWorks.TerraIndex/")>  _
    Public Class ImportResult
        
        ''' <summary>
        ''' Outcome of an import. ImportCompletedEventArgs and ConvertAndImportCompletedEventArgs
        ''' both return this type. A new instance has ResultCode Import_AuthorisationError, the zero
        ''' member, so a result whose code never came back reads as an authorisation failure rather
        ''' than as success.
        ''' </summary>
        Private resultCodeField As ImportResultCode
        
        ''' <summary>
        ''' When the response has no such element, deserialization leaves this Nothing. Check for
        ''' Nothing before calling string members on it.
        ''' </summary>
        Private resultMessageField As String
        
        ''' <summary>
        ''' The whole log arrives as one string, and callers parse or display it themselves.
        ''' </summary>
        Private importLogField As String
        
        '''<remarks/>
        Public Property ResultCode() As ImportResultCode
            Get
                Return Me.resultCodeField
            End Get
            Set
                Me.resultCodeField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property ResultMessage() As String
            Get
                Return Me.resultMessageField
            End Get
            Set
                Me.resultMessageField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property ImportLog() As String
            Get
                Return Me.importLogField
            End Get
            Set
                Me.importLogField = value
            End Set
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.4084.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="https://wsterraindex.terraindex.com/ITWorks.TerraIndex/")>  _
    Public Class ImportRequest
        
        ''' <summary>
        ''' Import request that carries the dataset inline as text in DatasetContent rather than as
        ''' File entries, together with BusinessRule switches. Its members are the same as
        ''' ValidationRequest's, so the same values can be sent to validation first and to import
        ''' afterwards.
        ''' </summary>
        Private authorisationRequestField As AuthorisationRequest
        
        Private webserviceVersionField As String
        
        Private languageCodeField As String
        
        ''' <summary>
        ''' The whole dataset travels as one string. XmlSerializer escapes markup characters in it,
        ''' so XML placed here reaches the service as text content, not as child elements.
        ''' </summary>
        Private datasetContentField As String
        
        ''' <summary>
        ''' Each entry pairs an Integer rule code with a Boolean state. Nothing sends no rules at
        ''' all, which is a different message from an empty array.
        ''' </summary>
        Private businessRulesField() As BusinessRule
        
        Private importClassificationField As ImportClassification
        
        Private logFormatField As ExportLogFormat
        
        Private useZipStreamField As Boolean
        
        '''<remarks/>
        Public Property AuthorisationRequest() As AuthorisationRequest
            Get
                Return Me.authorisationRequestField
            End Get
            Set
                Me.authorisationRequestField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property WebserviceVersion() As String
            Get
                Return Me.webserviceVersionField
            End Get
            Set
                Me.webserviceVersionField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property LanguageCode() As String
            Get
                Return Me.languageCodeField
            End Get
            Set
                Me.languageCodeField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property DatasetContent() As String
            Get
                Return Me.datasetContentField
            End Get
            Set
                Me.datasetContentField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property BusinessRules() As BusinessRule()
            Get
                Return Me.businessRulesField
            End Get
            Set
                ' Stores the caller's array without copying it. Changing an entry after this set
                ' changes the request as well.
                Me.businessRulesField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property ImportClassification() As ImportClassification
            Get
                Return Me.importClassificationField
            End Get
            Set
                Me.importClassificationField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property LogFormat() As ExportLogFormat
            Get
                Return Me.logFormatField
            End Get
            Set
                Me.logFormatField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property UseZipStream() As Boolean
            Get
                Return Me.useZipStreamField
            End Get
            Set
                Me.useZipStreamField = value
            End Set
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.4084.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="https://wsterraindex.terraindex.com/ITWorks.TerraIndex/")>  _
    Public Class BusinessRule
        
        ''' <summary>
        ''' An Integer with no enum behind it, so any value from Integer.MinValue to
        ''' Integer.MaxValue is accepted here. Which codes are meaningful is not defined in this
        ''' code.
        ''' </summary>
        Private businessRuleCodeField As Integer
        
        ''' <summary>
        ''' Defaults to False, so a rule created without setting this is sent with state False.
        ''' </summary>
        Private businessRuleStateField As Boolean
        
        '''<remarks/>
        Public Property BusinessRuleCode() As Integer
            Get
                Return Me.businessRuleCodeField
            End Get
            Set
                Me.businessRuleCodeField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property BusinessRuleState() As Boolean
            Get
                Return Me.businessRuleStateField
            End Get
            Set
                Me.businessRuleStateField = value
            End Set
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.4084.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="https://wsterraindex.terraindex.com/ITWorks.TerraIndex/")>  _
    Public Class ValidationResult
        
        ''' <summary>
        ''' Outcome of a validation. ResultCode starts as Validation_AuthorisationError, the zero
        ''' member, until a response fills it. DatasetContent is a String like ImportRequest's, so
        ''' the returned text can be assigned straight into a following import request.
        ''' </summary>
        Private resultCodeField As ValidationResultCode
        
        Private resultMessageField As String
        
        ''' <summary>
        ''' Nothing when the response carries no dataset; check for Nothing before passing it on.
        ''' </summary>
        Private datasetContentField As String
        
        ''' <summary>
        ''' One string holding the full validation log.
        ''' </summary>
        Private validationLogField As String
        
        '''<remarks/>
        Public Property ResultCode() As ValidationResultCode
            Get
                Return Me.resultCodeField
            End Get
            Set
                Me.resultCodeField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property ResultMessage() As String
            Get
                Return Me.resultMessageField
            End Get
            Set
                Me.resultMessageField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property DatasetContent() As String
            Get
                Return Me.datasetContentField
            End Get
            Set
                Me.datasetContentField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property ValidationLog() As String
            Get
                Return Me.validationLogField
            End Get
            Set
                Me.validationLogField = value
            End Set
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.4084.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="https://wsterraindex.terraindex.com/ITWorks.TerraIndex/")>  _
    Public Class ValidationRequest
        
        ''' <summary>
        ''' Validation request with the same members as ImportRequest. Dataset text goes in
        ''' DatasetContent and rule switches go in BusinessRules, the same way they do for an
        ''' import.
        ''' </summary>
        Private authorisationRequestField As AuthorisationRequest
        
        Private webserviceVersionField As String
        
        Private languageCodeField As String
        
        Private datasetContentField As String
        
        ''' <summary>
        ''' Uses the same BusinessRule type as ImportRequest and ConversionResult, so one array
        ''' instance can be assigned to all three.
        ''' </summary>
        Private businessRulesField() As BusinessRule
        
        Private importClassificationField As ImportClassification
        
        Private logFormatField As ExportLogFormat
        
        Private useZipStreamField As Boolean
        
        '''<remarks/>
        Public Property AuthorisationRequest() As AuthorisationRequest
            Get
                Return Me.authorisationRequestField
            End Get
            Set
                Me.authorisationRequestField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property WebserviceVersion() As String
            Get
                Return Me.webserviceVersionField
            End Get
            Set
                Me.webserviceVersionField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property LanguageCode() As String
            Get
                Return Me.languageCodeField
            End Get
            Set
                Me.languageCodeField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property DatasetContent() As String
            Get
                Return Me.datasetContentField
            End Get
            Set
                Me.datasetContentField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property BusinessRules() As BusinessRule()
            Get
                Return Me.businessRulesField
            End Get
            Set
                Me.businessRulesField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property ImportClassification() As ImportClassification
            Get
                Return Me.importClassificationField
            End Get
            Set
                Me.importClassificationField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property LogFormat() As ExportLogFormat
            Get
                Return Me.logFormatField
            End Get
            Set
                Me.logFormatField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property UseZipStream() As Boolean
            Get
                Return Me.useZipStreamField
            End Get
            Set
                Me.useZipStreamField = value
            End Set
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.4084.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="https://wsterraindex.terraindex.com/ITWorks.TerraIndex/")>  _
    Public Class ConversionResult
        
        ''' <summary>
        ''' Outcome of a conversion. DatasetContent and BusinessRules have the same types
        ''' ImportRequest and ValidationRequest accept, so a caller can move them across without
        ''' conversion. ResultCode starts as Conversion_AuthorisationError, the zero member, so a
        ''' missing code reads as a failure.
        ''' </summary>
        Private resultCodeField As ConversionResultCode
        
        Private resultMessageField As String
        
        Private datasetContentField As String
        
        Private conversionLogField As String
        
        ''' <summary>
        ''' Nothing when the response contains no rules. Iterating with For Each over Nothing raises
        ''' NullReferenceException.
        ''' </summary>
        Private businessRulesField() As BusinessRule
        
        ''' <summary>
        ''' Returned like the request's own flag. A response that omits it deserializes as False.
        ''' </summary>
        Private useZipStreamField As Boolean
        
        '''<remarks/>
        Public Property ResultCode() As ConversionResultCode
            Get
                Return Me.resultCodeField
            End Get
            Set
                Me.resultCodeField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property ResultMessage() As String
            Get
                Return Me.resultMessageField
            End Get
            Set
                Me.resultMessageField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property DatasetContent() As String
            Get
                Return Me.datasetContentField
            End Get
            Set
                Me.datasetContentField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property ConversionLog() As String
            Get
                Return Me.conversionLogField
            End Get
            Set
                Me.conversionLogField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property BusinessRules() As BusinessRule()
            Get
                Return Me.businessRulesField
            End Get
            Set
                Me.businessRulesField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property UseZipStream() As Boolean
            Get
                Return Me.useZipStreamField
            End Get
            Set
                Me.useZipStreamField = value
            End Set
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.4084.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="https://wsterraindex.terraindex.com/ITWorks.TerraIndex/")>  _
    Public Class ConversionRequest
        
        ''' <summary>
        ''' Conversion request that carries source material as File entries and names their format
        ''' in TypeOfImport. ConvertAndImportRequest differs from it only by adding Parameters.
        ''' </summary>
        Private authorisationRequestField As AuthorisationRequest
        
        Private webserviceVersionField As String
        
        ''' <summary>
        ''' Defaults to Import_TI_v1_0_0 when not assigned.
        ''' </summary>
        Private typeOfImportField As ImportType
        
        Private languageCodeField As String
        
        ''' <summary>
        ''' Accepts Nothing, an empty array or any number of File entries; the count is not checked
        ''' here.
        ''' </summary>
        Private filesField() As File
        
        Private importClassificationField As ImportClassification
        
        Private logFormatField As ExportLogFormat
        
        Private useZipStreamField As Boolean
        
        '''<remarks/>
        Public Property AuthorisationRequest() As AuthorisationRequest
            Get
                Return Me.authorisationRequestField
            End Get
            Set
                Me.authorisationRequestField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property WebserviceVersion() As String
            Get
                Return Me.webserviceVersionField
            End Get
            Set
                Me.webserviceVersionField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property TypeOfImport() As ImportType
            Get
                Return Me.typeOfImportField
            End Get
            Set
                Me.typeOfImportField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property LanguageCode() As String
            Get
                Return Me.languageCodeField
            End Get
            Set
                Me.languageCodeField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property Files() As File()
            Get
                Return Me.filesField
            End Get
            Set
                Me.filesField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property ImportClassification() As ImportClassification
            Get
                Return Me.importClassificationField
            End Get
            Set
                Me.importClassificationField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property LogFormat() As ExportLogFormat
            Get
                Return Me.logFormatField
            End Get
            Set
                Me.logFormatField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property UseZipStream() As Boolean
            Get
                Return Me.useZipStreamField
            End Get
            Set
                Me.useZipStreamField = value
            End Set
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.4084.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="https://wsterraindex.terraindex.com/ITWorks.TerraIndex/")>  _
    Public Class ExportResult
        
        ''' <summary>
        ''' Export outcome: a result code, the export type that was produced, the produced File
        ''' entries and a log. Until deserialization fills them, ResultCode reads
        ''' Export_AuthorisationError and TypeOfExport reads Export_TI_v1_0_0, the zero members of
        ''' their enums.
        ''' </summary>
        Private resultCodeField As ExportResultCode
        
        Private resultMessageField As String
        
        ''' <summary>
        ''' Value-type enum, always present after deserialization. When the element is missing it
        ''' keeps the zero member instead of becoming Nothing.
        ''' </summary>
        Private typeOfExportField As ExportType
        
        ''' <summary>
        ''' Nothing when the response lists no files, so test it before looping. For Each over
        ''' Nothing throws NullReferenceException.
        ''' </summary>
        Private filesField() As File
        
        Private exportLogField As String
        
        '''<remarks/>
        Public Property ResultCode() As ExportResultCode
            Get
                Return Me.resultCodeField
            End Get
            Set
                Me.resultCodeField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property ResultMessage() As String
            Get
                Return Me.resultMessageField
            End Get
            Set
                Me.resultMessageField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property TypeOfExport() As ExportType
            Get
                Return Me.typeOfExportField
            End Get
            Set
                Me.typeOfExportField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property Files() As File()
            Get
                Return Me.filesField
            End Get
            Set
                Me.filesField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property ExportLog() As String
            Get
                Return Me.exportLogField
            End Get
            Set
                Me.exportLogField = value
            End Set
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.4084.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="https://wsterraindex.terraindex.com/ITWorks.TerraIndex/")>  _
    Public Class ExportParameter
        
        ''' <summary>
        ''' Same shape as ImportParameter (a tag plus three value slots), keyed by
        ''' ExportParameterType instead. The tag defaults to FileName, the zero member, and again
        ''' nothing binds the tag to one slot.
        ''' </summary>
        Private parameterTypeField As ExportParameterType
        
        ''' <summary>
        ''' If a whole number is stored here, it round-trips exactly up to 2^53
        ''' (9,007,199,254,740,992). Larger values lose their lowest digits to rounding.
        ''' </summary>
        Private floatValueField As Double
        
        Private stringValueField As String
        
        ''' <summary>
        ''' Always serialized, because Date cannot be Nothing. An unused slot still sends
        ''' Date.MinValue.
        ''' </summary>
        Private dateTimeValueField As Date
        
        '''<remarks/>
        Public Property ParameterType() As ExportParameterType
            Get
                Return Me.parameterTypeField
            End Get
            Set
                Me.parameterTypeField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property FloatValue() As Double
            Get
                Return Me.floatValueField
            End Get
            Set
                Me.floatValueField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property StringValue() As String
            Get
                Return Me.stringValueField
            End Get
            Set
                Me.stringValueField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property DateTimeValue() As Date
            Get
                Return Me.dateTimeValueField
            End Get
            Set
                Me.dateTimeValueField = value
            End Set
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.4084.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class HelloWorldCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Untyped results of the finished call; element 0 holds the returned string. Nothing is
        ''' checked when the array is stored. An empty array fails with IndexOutOfRangeException,
        ''' and Nothing fails with NullReferenceException, both only when Result is read.
        ''' </summary>
        Private results() As Object
        
        ''' <summary>
        ''' Friend, so only code in this assembly can construct these args. exception, cancelled and
        ''' userState are passed to AsyncCompletedEventArgs, which exposes them as Error, Cancelled
        ''' and UserState.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As String
            Get
                ' Throws before the cast if the call did not succeed: a stored exception comes
                ' back wrapped in TargetInvocationException, and cancellation raises
                ' InvalidOperationException. Check Error and Cancelled in the handler before
                ' reading Result.
                Me.RaiseExceptionIfNecessary
                ' Option Strict On forbids implicit narrowing from Object, which is why CType is
                ' used. A non-String element throws InvalidCastException, and a Nothing element
                ' comes back as Nothing.
                Return CType(Me.results(0),String)
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.4084.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class ExportCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Element 0 holds the ExportResult, and any other elements are ignored by this class.
        ''' </summary>
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As ExportResult
            Get
                ' Result repeats the error check on every access, so a handler that reads it
                ' several times pays for the check each time. Store it in a local once.
                Me.RaiseExceptionIfNecessary
                ' Returns the same ExportResult object on each read, so a change one handler makes
                ' to it is seen by later readers of these args.
                Return CType(Me.results(0),ExportResult)
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.4084.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class ConvertCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Holds the call's return values as given. Element 0 is read as a ConversionResult.
        ''' </summary>
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As ConversionResult
            Get
                ' A failed or cancelled conversion never yields a partial ConversionResult through
                ' this property, because the check throws first.
                Me.RaiseExceptionIfNecessary
                ' If element 0 is Nothing, the cast returns Nothing rather than throwing, so test
                ' for Nothing after a successful read.
                Return CType(Me.results(0),ConversionResult)
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.4084.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class ValidateCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' The array is stored as passed, not copied.
        ''' </summary>
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As ValidationResult
            Get
                Me.RaiseExceptionIfNecessary
                ' If element 0 holds anything other than a ValidationResult, the error surfaces
                ' here as InvalidCastException rather than when the args are constructed.
                Return CType(Me.results(0),ValidationResult)
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.4084.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class ImportCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Element 0 is expected to be an ImportResult.
        ''' </summary>
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As ImportResult
            Get
                Me.RaiseExceptionIfNecessary
                ' Uses the same ImportResult type as ConvertAndImportCompletedEventArgs, so one
                ' routine can process the outcome of either call once Result has been read.
                Return CType(Me.results(0),ImportResult)
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.4084.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class ConvertAndImportCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Holds the raw results of the combined convert-and-import call.
        ''' </summary>
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As ImportResult
            Get
                Me.RaiseExceptionIfNecessary
                ' Returns an ImportResult rather than a separate combined type, so the outcome is
                ' read through Import result codes such as Import_Succes or
                ' Import_Validation_Error.
                Return CType(Me.results(0),ImportResult)
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.4084.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class GetExportLogMergeXSLTCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Element 0 is read as an ExportLogMergeResult; the other slots are unused here.
        ''' </summary>
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As ExportLogMergeResult
            Get
                ' Like the other Result properties, this rethrows the call's failure or
                ' cancellation before any cast is attempted.
                Me.RaiseExceptionIfNecessary
                ' A mismatched element type is detected only here, when Result is read, because
                ' construction stores the array without inspecting it.
                Return CType(Me.results(0),ExportLogMergeResult)
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.4084.0"),  _
     System.SerializableAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="https://wsterraindex.terraindex.com/ITWorks.TerraIndex/")>  _
    Public Enum ConversionResultCode
        
        '''<remarks/>
        Conversion_AuthorisationError
        
        '''<remarks/>
        Conversion_VersionError
        
        '''<remarks/>
        Conversion_Succes
        
        '''<remarks/>
        Conversion_Succes_With_Messages
        
        '''<remarks/>
        Conversion_Invalid_Files
        
        '''<remarks/>
        Conversion_Error
        
        '''<remarks/>
        Conversion_UNKNOWN_ERROR
    End Enum
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.4084.0")>  _
    Public Delegate Sub ConvertAndImportCompletedEventHandler(ByVal sender As Object, ByVal e As ConvertAndImportCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.4084.0")>  _
    Public Delegate Sub ConvertCompletedEventHandler(ByVal sender As Object, ByVal e As ConvertCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.4084.0")>  _
    Public Delegate Sub ExportCompletedEventHandler(ByVal sender As Object, ByVal e As ExportCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.4084.0"),  _
     System.SerializableAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="https://wsterraindex.terraindex.com/ITWorks.TerraIndex/")>  _
    Public Enum ExportLogFormat
        
        '''<remarks/>
        HTML
        
        '''<remarks/>
        XML
    End Enum
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.4084.0"),  _
     System.SerializableAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="https://wsterraindex.terraindex.com/ITWorks.TerraIndex/")>  _
    Public Enum ExportParameterType
        
        '''<remarks/>
        FileName
        
        '''<remarks/>
        ProjectID
        
        '''<remarks/>
        ProjectCode
        
        '''<remarks/>
        LocationID
    End Enum
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.4084.0"),  _
     System.SerializableAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="https://wsterraindex.terraindex.com/ITWorks.TerraIndex/")>  _
    Public Enum ExportResultCode
        
        '''<remarks/>
        Export_AuthorisationError
        
        '''<remarks/>
        Export_VersionError
        
        '''<remarks/>
        Export_Succes
        
        '''<remarks/>
        Export_Succes_With_Messages
        
        '''<remarks/>
        Export_Invalid_Parameters
        
        '''<remarks/>
        Export_Invalid_Project
        
        '''<remarks/>
        Export_Invalid_Database_Settings
        
        '''<remarks/>
        Export_UNKNOWN_ERROR
    End Enum
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.4084.0"),  _
     System.SerializableAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="https://wsterraindex.terraindex.com/ITWorks.TerraIndex/")>  _
    Public Enum ExportType
        
        '''<remarks/>
        Export_TI_v1_0_0
        
        '''<remarks/>
        Export_OVAM_MISTRAL2_v6_0_0
        
        '''<remarks/>
        Export_Field_v1_0_0
        
        '''<remarks/>
        Export_IMSIKB_v11_0_0
        
        '''<remarks/>
        Export_FIELD_XML_v1_0_0
        
        '''<remarks/>
        Export_FIELD_JSON_v1_0_0
    End Enum
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.4084.0"),  _
     System.SerializableAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="https://wsterraindex.terraindex.com/ITWorks.TerraIndex/")>  _
    Public Enum FileType
        
        '''<remarks/>
        TI_XML
        
        '''<remarks/>
        TI_XML_Compressed
        
        '''<remarks/>
        OVAM_Mistral2_XML
        
        '''<remarks/>
        OVAM_Mistral2_XML_Compressed
        
        '''<remarks/>
        SIKB_XML
        
        '''<remarks/>
        ExportLog_MergeXSLT
        
        '''<remarks/>
        ExportLog_IndexXML
        
        '''<remarks/>
        Field_XML
        
        '''<remarks/>
        Field_XML_Compressed
        
        '''<remarks/>
        Field_JSON
    End Enum
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.4084.0")>  _
    Public Delegate Sub GetExportLogMergeXSLTCompletedEventHandler(ByVal sender As Object, ByVal e As GetExportLogMergeXSLTCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.4084.0")>  _
    Public Delegate Sub HelloWorldCompletedEventHandler(ByVal sender As Object, ByVal e As HelloWorldCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.4084.0"),  _
     System.SerializableAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="https://wsterraindex.terraindex.com/ITWorks.TerraIndex/")>  _
    Public Enum ImportClassification
        
        '''<remarks/>
        Project_Import
        
        '''<remarks/>
        Lab_Import
        
        '''<remarks/>
        Field_Import
    End Enum
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.4084.0")>  _
    Public Delegate Sub ImportCompletedEventHandler(ByVal sender As Object, ByVal e As ImportCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.4084.0"),  _
     System.SerializableAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="https://wsterraindex.terraindex.com/ITWorks.TerraIndex/")>  _
    Public Enum ImportParameterType
        
        '''<remarks/>
        SerialNumber
        
        '''<remarks/>
        VersionNumber
    End Enum
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.4084.0"),  _
     System.SerializableAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="https://wsterraindex.terraindex.com/ITWorks.TerraIndex/")>  _
    Public Enum ImportResultCode
        
        '''<remarks/>
        Import_AuthorisationError
        
        '''<remarks/>
        Import_VersionError
        
        '''<remarks/>
        Import_Succes
        
        '''<remarks/>
        Import_Succes_With_Messages
        
        '''<remarks/>
        Import_Invalid_Dataset
        
        '''<remarks/>
        Import_Validation_Error
        
        '''<remarks/>
        Import_Error
        
        '''<remarks/>
        Import_Invalid_Database_Settings
        
        '''<remarks/>
        Import_UNKNOWN_ERROR
    End Enum
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.4084.0"),  _
     System.SerializableAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="https://wsterraindex.terraindex.com/ITWorks.TerraIndex/")>  _
    Public Enum ImportType
        
        '''<remarks/>
        Import_TI_v1_0_0
        
        '''<remarks/>
        Import_BMzip_v1_0_0
        
        '''<remarks/>
        Import_OVAM_MISTRAL2_v6_0_0
        
        '''<remarks/>
        Import_SIKB_v9_0_0
        
        '''<remarks/>
        Import_Field_V1_0_0
    End Enum
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.4084.0")>  _
    Public Delegate Sub ValidateCompletedEventHandler(ByVal sender As Object, ByVal e As ValidateCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.4084.0"),  _
     System.SerializableAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="https://wsterraindex.terraindex.com/ITWorks.TerraIndex/")>  _
    Public Enum ValidationResultCode
        
        '''<remarks/>
        Validation_AuthorisationError
        
        '''<remarks/>
        Validation_VersionError
        
        '''<remarks/>
        Validation_Succes
        
        '''<remarks/>
        Validation_Succes_With_Messages
        
        '''<remarks/>
        Validation_Invalid_Dataset
        
        '''<remarks/>
        Validation_Invalid_Database_Settings
        
        '''<remarks/>
        Validation_Error
        
        '''<remarks/>
        Validation_UNKNOWN_ERROR
    End Enum
    
End Namespace

Namespace Stancode
    
    ''' <summary>
    ''' Code-list enumerations bound to their own XML namespace, separate from the service types
    ''' above. [integer] and [string] are bracketed only because they are Visual Basic keywords, and
    ''' XmlSerializer reads and writes them as the plain names integer and string. As with every
    ''' enum in this file, the XML carries member names, not numbers. Renaming a member therefore
    ''' changes what is sent and accepted, while reordering changes only the numeric values used in
    ''' code. A document value that matches no member makes deserialization throw
    ''' InvalidOperationException.
    ''' </summary>
    <System.SerializableAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="urn:oio:au:dmu:stancode:1.0.0"),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9037.0")>  _
    Public Enum AlternativeTypeNameType
        
        '''<remarks/>
        [integer]
        
        '''<remarks/>
        [string]
    End Enum
    
    '''<remarks/>
    <System.SerializableAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="urn:oio:au:dmu:stancode:1.0.0"),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9037.0")>  _
    Public Enum CodeListTypeNameType
        
        '''<remarks/>
        InformationCodeList
        
        '''<remarks/>
        SpeciesCodeList
        
        '''<remarks/>
        ValueCodeList
    End Enum
    
    '''<remarks/>
    <System.SerializableAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="urn:oio:au:dmu:stancode:1.0.0"),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9037.0")>  _
    Public Enum FaultCodeType
        
        '''<remarks/>
        VersionMismatch
        
        '''<remarks/>
        MustUnderstand
        
        '''<remarks/>
        Client
        
        '''<remarks/>
        Server
    End Enum
    
    '''<remarks/>
    <System.SerializableAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="urn:oio:au:dmu:stancode:1.0.0"),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9037.0")>  _
    Public Enum FieldTypeCodeType
        
        '''<remarks/>
        [integer]
        
        '''<remarks/>
        [string]
    End Enum
    
    '''<remarks/>
    <System.SerializableAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="urn:oio:au:dmu:stancode:1.0.0"),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9037.0")>  _
    Public Enum HelpListTypeNameType
        
        '''<remarks/>
        ReferenceList
        
        '''<remarks/>
        NameList
        
        '''<remarks/>
        SubCodeList
    End Enum
    
    '''<remarks/>
    <System.SerializableAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="urn:oio:au:dmu:stancode:1.0.0"),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9037.0")>  _
    Public Enum NameTypeNameType
        
        '''<remarks/>
        Prevailing
        
        '''<remarks/>
        Synonym
    End Enum
    
    '''<remarks/>
    <System.SerializableAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="urn:oio:au:dmu:stancode:1.0.0"),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9037.0")>  _
    Public Enum ReferenceTypeNameType
        
        '''<remarks/>
        Valid
        
        '''<remarks/>
        Reference
        
        '''<remarks/>
        Obsolete
        
        '''<remarks/>
        Temporary
    End Enum
    
End Namespace
