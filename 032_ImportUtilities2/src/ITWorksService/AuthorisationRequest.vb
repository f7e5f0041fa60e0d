Option Strict On
Option Explicit On

Imports System.Xml.Serialization

Namespace ITWorksService

    ''' <summary>
    ''' The sign-in part of a request to the import/export service (ExportRequest, ImportRequest,
    ''' ConvertAndImportRequest, ValidationRequest, ConversionRequest carry one).
    ''' </summary>
    <System.SerializableAttribute(),
     XmlTypeAttribute([Namespace]:="https://wsterraindex.terraindex.com/ITWorks.TerraIndex/")>
    Public Class AuthorisationRequest
        Public Property Username As String
        Public Property Password As String
        Public Property Licensenumber As String
        Public Property ApplicationCode As Integer
    End Class

End Namespace
