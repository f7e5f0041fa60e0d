' Declares the request and response bodies that WCF sends and receives for the stancode
' operations. IsWrapped set to False puts the single body member straight into the SOAP body with
' no operation wrapper element. The element on the wire therefore takes the field's name in the
' urn:oio:au:dmu:stancode:1.0.0 namespace. Renaming a field or mistyping the namespace string in
' one class changes that message's XML, so the other side no longer finds the element it expects.
Imports System.ServiceModel

Namespace Stancode

    ' The request and response messages of StancodeInterface: each operation sends one value in its
    ' request and gets one structure (or list) back in its response, in the stancode namespace.

    <MessageContract(IsWrapped:=False)>
    Public Class CodeListMetadataLatestVersionGetRequest
        ''' <summary>
        ''' Order 0 fixes this member's place among body members; with one member per contract there
        ''' is nothing else to order.
        ''' </summary>
        <MessageBodyMember([Namespace]:="urn:oio:au:dmu:stancode:1.0.0", Order:=0)>
        Public CodeListIdentifier As String
    End Class

    ''' <summary>
    ''' Latest-version lookups name the list by identifier alone and get back one structure.
    ''' </summary>
    <MessageContract(IsWrapped:=False)>
    Public Class CodeListMetadataLatestVersionGetResponse
        <MessageBodyMember([Namespace]:="urn:oio:au:dmu:stancode:1.0.0", Order:=0)>
        Public CodeListMetadataStructure As CodeListMetadataStructureType
    End Class

    ''' <summary>
    ''' Selecting a version takes a CodelistVersionSelectedStructureType instead of a bare
    ''' identifier, unlike the latest-version request.
    ''' </summary>
    <MessageContract(IsWrapped:=False)>
    Public Class CodeListMetadataSelectedVersionGetRequest
        <MessageBodyMember([Namespace]:="urn:oio:au:dmu:stancode:1.0.0", Order:=0)>
        Public CodeListVersionSelectedStructure As CodelistVersionSelectedStructureType
    End Class

    ''' <summary>
    ''' Same structure type as the latest-version response, so both replies can be handled alike.
    ''' </summary>
    <MessageContract(IsWrapped:=False)>
    Public Class CodeListMetadataSelectedVersionGetResponse
        <MessageBodyMember([Namespace]:="urn:oio:au:dmu:stancode:1.0.0", Order:=0)>
        Public CodeListMetadataStructure As CodeListMetadataStructureType
    End Class

    <MessageContract(IsWrapped:=False)>
    Public Class InformationCodeListSelectedVersionGetRequest
        <MessageBodyMember([Namespace]:="urn:oio:au:dmu:stancode:1.0.0", Order:=0)>
        Public CodeListVersionSelectedStructure As CodelistVersionSelectedStructureType
    End Class

    <MessageContract(IsWrapped:=False)>
    Public Class InformationCodeListSelectedVersionGetResponse
        ''' <summary>
        ''' The whole array is the one body member; the list replies below return arrays in the same
        ''' way, while the metadata replies return one structure.
        ''' </summary>
        <MessageBodyMember([Namespace]:="urn:oio:au:dmu:stancode:1.0.0", Order:=0)>
        Public InformationCodeListStructure As InformationCodeOccurrenceStructureType()
    End Class

    <MessageContract(IsWrapped:=False)>
    Public Class SpeciesCodeListSelectedVersionGetRequest
        ''' <summary>
        ''' Species and information lists are asked for with the same version structure.
        ''' </summary>
        <MessageBodyMember([Namespace]:="urn:oio:au:dmu:stancode:1.0.0", Order:=0)>
        Public CodeListVersionSelectedStructure As CodelistVersionSelectedStructureType
    End Class

    <MessageContract(IsWrapped:=False)>
    Public Class SpeciesCodeListSelectedVersionGetResponse
        <MessageBodyMember([Namespace]:="urn:oio:au:dmu:stancode:1.0.0", Order:=0)>
        Public SpeciesCodeListStructure As SpeciesCodeOccurrenceStructureType()
    End Class

    <MessageContract(IsWrapped:=False)>
    Public Class ValueCodeListGetRequest
        ''' <summary>
        ''' Value code lists are asked for by identifier alone, with no version structure in the
        ''' request.
        ''' </summary>
        <MessageBodyMember([Namespace]:="urn:oio:au:dmu:stancode:1.0.0", Order:=0)>
        Public CodeListIdentifier As String
    End Class

    <MessageContract(IsWrapped:=False)>
    Public Class ValueCodeListGetResponse
        <MessageBodyMember([Namespace]:="urn:oio:au:dmu:stancode:1.0.0", Order:=0)>
        Public ValueCodeListStructure As ValueCodeOccurrenceStructureType()
    End Class

    <MessageContract(IsWrapped:=False)>
    Public Class HelpListMetadataLatestVersionGetRequest
        ''' <summary>
        ''' Help-list metadata mirrors code-list metadata: latest by identifier, selected by version
        ''' structure.
        ''' </summary>
        <MessageBodyMember([Namespace]:="urn:oio:au:dmu:stancode:1.0.0", Order:=0)>
        Public HelpListIdentifier As String
    End Class

    <MessageContract(IsWrapped:=False)>
    Public Class HelpListMetadataLatestVersionGetResponse
        <MessageBodyMember([Namespace]:="urn:oio:au:dmu:stancode:1.0.0", Order:=0)>
        Public HelpListMetadataStructure As HelpListMetadataStructureType
    End Class

    <MessageContract(IsWrapped:=False)>
    Public Class HelpListMetadataSelectedVersionGetRequest
        ''' <summary>
        ''' Help lists use HelplistVersionSelectedStructureType, not the code-list version
        ''' structure.
        ''' </summary>
        <MessageBodyMember([Namespace]:="urn:oio:au:dmu:stancode:1.0.0", Order:=0)>
        Public HelpListVersionSelectedStructure As HelplistVersionSelectedStructureType
    End Class

    <MessageContract(IsWrapped:=False)>
    Public Class HelpListMetadataSelectedVersionGetResponse
        <MessageBodyMember([Namespace]:="urn:oio:au:dmu:stancode:1.0.0", Order:=0)>
        Public HelpListMetadataStructure As HelpListMetadataStructureType
    End Class

    <MessageContract(IsWrapped:=False)>
    Public Class ReferenceListSelectedVersionGetRequest
        ''' <summary>
        ''' Reference, name and sub-code list requests all carry this same help-list version
        ''' structure; only their response types differ.
        ''' </summary>
        <MessageBodyMember([Namespace]:="urn:oio:au:dmu:stancode:1.0.0", Order:=0)>
        Public HelpListVersionSelectedStructure As HelplistVersionSelectedStructureType
    End Class

    <MessageContract(IsWrapped:=False)>
    Public Class ReferenceListSelectedVersionGetResponse
        <MessageBodyMember([Namespace]:="urn:oio:au:dmu:stancode:1.0.0", Order:=0)>
        Public ReferenceListStructure As ReferenceOccurrenceStructureType()
    End Class

    <MessageContract(IsWrapped:=False)>
    Public Class NameListSelectedVersionGetRequest
        <MessageBodyMember([Namespace]:="urn:oio:au:dmu:stancode:1.0.0", Order:=0)>
        Public HelpListVersionSelectedStructure As HelplistVersionSelectedStructureType
    End Class

    <MessageContract(IsWrapped:=False)>
    Public Class NameListSelectedVersionGetResponse
        <MessageBodyMember([Namespace]:="urn:oio:au:dmu:stancode:1.0.0", Order:=0)>
        Public NameListStructure As NameOccurrenceStructureType()
    End Class

    <MessageContract(IsWrapped:=False)>
    Public Class SubCodeListSelectedVersionGetRequest
        <MessageBodyMember([Namespace]:="urn:oio:au:dmu:stancode:1.0.0", Order:=0)>
        Public HelpListVersionSelectedStructure As HelplistVersionSelectedStructureType
    End Class

    <MessageContract(IsWrapped:=False)>
    Public Class SubCodeListSelectedVersionGetResponse
        ''' <summary>
        ''' Unlike the other list replies, the items are of SubCodeListMemberStructureType.
        ''' </summary>
        <MessageBodyMember([Namespace]:="urn:oio:au:dmu:stancode:1.0.0", Order:=0)>
        Public SubCodeListStructure As SubCodeListMemberStructureType()
    End Class

End Namespace
