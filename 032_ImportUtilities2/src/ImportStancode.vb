' Builds an in-memory DataSet of code lists fetched from a Stancode web-service client. The
' constructor defines a template table schema and walks a fixed array of code-list identifiers.
' For each one it asks the service for the latest version's metadata, clones the template, and
' fills the clone through GetInformationCodelist. Every step is wrapped in Try/Catch, and most
' failures are reported with a message box rather than thrown. As a result, callers receive
' whatever tables were built before any error occurred. GetReferenceHelpList fills rows shaped
' like the Helplist schema from the same client.
Imports System.Data.OleDb
Imports Newtonsoft.Json
Imports Telerik.Windows.Documents.Spreadsheet.FormatProviders.OpenXml.Xlsx
Imports Telerik.Windows.Documents.Spreadsheet.Expressions.Functions
Imports Telerik.Windows.Documents.Spreadsheet.Model
Imports SystemUtilities2.ExportWorksheetModule
Imports SystemUtilities2.ImportExportModule
Imports SystemUtilities2.MetadataGeneralModule
Imports SystemUtilities2.ImportExportTypes
Imports SystemUtilities2.ImportExportModule2
Imports SystemUtilities2.FileUtilities
Imports SystemUtilities2.StringUtilities
Imports SystemUtilities2.ImportExportModule2.ToDataTable

Public Class ImportStancode

    ''' <summary>
    ''' Receives one table per code list, named after its identifier. It is replaced with a new
    ''' DataSet at the start of the constructor.
    ''' </summary>
    Public DSet As New DataSet
    ''' <summary>
    ''' A single service client is shared by all the fetch methods, so every call goes through the
    ''' same client instance.
    ''' </summary>
    Private oStancodeClient As New Stancode.StancodeInterfaceClient

    ''' <summary>
    ''' All loading happens here, so constructing the object triggers the service calls. An
    ''' exception is caught and shown, and it stops the loop, which can leave DSet holding only the
    ''' tables added so far.
    ''' </summary>
    Public Sub New()
        Try
            Dim DTabStancode As DataTable = Nothing
            Dim DTabCodeList As DataTable = Nothing
            Dim DTabHelpList As DataTable = Nothing
            Dim DTabHelpList2 As DataTable = Nothing
            Dim CodeListName As String = ""
            Dim VersionNo As Integer
            Dim CodeListTypeName As Stancode.CodeListTypeNameType
            Dim HelpListType As String = ""

            DSet = New DataSet

            ' This table is a template and is never added to DSet itself. Clone copies its columns
            ' but not its rows. Its column names must match those written by
            ' GetInformationCodelist, or row assignment there throws.
            DTabStancode = New DataTable("StanCodes")
            DTabStancode.Columns.Add("CodeListIdentifier", GetType(Integer))
            DTabStancode.Columns.Add("VersionIdentifier", GetType(Integer))
            DTabStancode.Columns.Add("ScCode", GetType(Integer))
            DTabStancode.Columns.Add("DescriptionText", GetType(String))
            DTabStancode.Columns.Add("AdditionalDescriptionText", GetType(String))
            DTabStancode.Columns.Add("StancodeKeyUniqueIdentifier", GetType(Integer))
            DTabStancode.Columns.Add("ScCodeReference", GetType(Integer))
            DTabStancode.Columns.Add("StancodeKeyReference", GetType(Integer))
            DTabStancode.Columns.Add("ReferenceTypeName", GetType(String))
            DTabStancode.Columns.Add("LastUpdateDate", GetType(DateTime))
            DTabStancode.Columns.Add("CreationDate", GetType(DateTime))
            DTabStancode.Columns.Add("ObsolescenceDate", GetType(DateTime))
            DTabStancode.Columns.Add("ApplicantIdentificationText", GetType(String))
            DTabStancode.Columns.Add("StandatCode", GetType(String))
            DTabStancode.Columns.Add("Active", GetType(Boolean))

            ' Its columns match the names that GetReferenceHelpList writes, so a clone of it is a
            ' valid target for that method.
            DTabHelpList = New DataTable("Helplist")
            DTabHelpList.Columns.Add("HelpListIdentifier", GetType(Integer))
            DTabHelpList.Columns.Add("VersionIdentifier", GetType(Integer))
            DTabHelpList.Columns.Add("CodeListIdentifier", GetType(Integer))
            DTabHelpList.Columns.Add("CodeListVersionIdentifier", GetType(Integer))
            DTabHelpList.Columns.Add("ScCode", GetType(Integer))
            DTabHelpList.Columns.Add("StancodeKeyReference", GetType(Integer))
            DTabHelpList.Columns.Add("AlternativeCode", GetType(String))
            DTabHelpList.Columns.Add("AlternativeTypeName", GetType(String))
            DTabHelpList.Columns.Add("CreationDate", GetType(DateTime))
            DTabHelpList.Columns.Add("LastUpdateDate", GetType(DateTime))

            ' Identifiers are kept as strings because they are passed straight to the service.
            ' Their order fixes the order of tables in DSet.
            Dim ICodelists(14) As String
            ICodelists(0) = "1006"
            ICodelists(1) = "1008"
            ICodelists(2) = "1009"
            ICodelists(3) = "1010"
            ICodelists(4) = "1025"
            ICodelists(5) = "1026"
            ICodelists(6) = "1027"
            ICodelists(7) = "1030"
            ICodelists(8) = "1059"
            ICodelists(9) = "1060"
            ICodelists(10) = "1071"
            ICodelists(11) = "1077"
            ICodelists(12) = "1079"
            ICodelists(13) = "1081"
            ICodelists(14) = "1098"

            Dim HelpLists2(14) As String
            HelpLists2(0) = "STD00024"
            HelpLists2(1) = "STD00019"
            HelpLists2(2) = "STD00016"
            HelpLists2(3) = "STD00018"
            HelpLists2(4) = "STD00032"
            HelpLists2(5) = "STD00033"
            HelpLists2(6) = "STD00190"
            HelpLists2(7) = "STD00206"
            HelpLists2(8) = "STD00017"
            HelpLists2(9) = "STD00112"
            HelpLists2(10) = "STD00111"
            HelpLists2(11) = "STD00217"
            HelpLists2(12) = "STD00109"
            HelpLists2(13) = "STD00146"
            HelpLists2(14) = "STD00147"

            ' A table is added for an identifier only when its metadata call succeeds. The species
            ' and value list types still get a table, which is empty apart from its columns.
            For n As Integer = 0 To ICodelists.Length - 1
                ' The ByRef outputs are shared across iterations. On failure they keep the
                ' previous list's values, but they are not read in that case.
                If GetCodelistMetadata(ICodelists(n), CodeListName, VersionNo, CodeListTypeName) Then
                    DTabCodeList = DTabStancode.Clone
                    ' Naming the table after its identifier lets callers use DSet.Tables("1006").
                    ' DataSet table names must be unique, so a repeated identifier would throw
                    ' when the table is added. The catch below would then end the whole loop.
                    DTabCodeList.TableName = ICodelists(n)
                    DTabCodeList.ExtendedProperties.Add("Description", CodeListName)
                    Select Case CodeListTypeName
                        Case Stancode.CodeListTypeNameType.InformationCodeList
                            ' The return code is ignored. A table that is only partly filled after
                            ' an error inside GetInformationCodelist is still added below.
                            GetInformationCodelist(ICodelists(n), VersionNo, DTabCodeList)
                        Case Stancode.CodeListTypeNameType.SpeciesCodeList
                            ' The message (in Danish) says species code lists cannot be imported
                            ' by this function. The cloned table stays empty and is still added.
                            MsgBox("Artskodelister kan ikke importeres med denne funktion")
                        Case Stancode.CodeListTypeNameType.ValueCodeList
                            MsgBox("Værdikodelister kan ikke importeres med denne funktion")
                    End Select
                    DSet.Tables.Add(DTabCodeList)
                End If
            Next
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Reads the latest version's metadata and returns it through the ByRef parameters. CInt turns
    ''' a VersionIdentifier such as "3" into 3. A non-numeric version or a service error is shown
    ''' and yields False, with the outputs possibly partly set.
    ''' </summary>
    Private Function GetCodelistMetadata(ScCode As String, ByRef CodeListName As String, ByRef VersionNo As Integer, ByRef CodeListTypeName As Stancode.CodeListTypeNameType) As Boolean

        Try
            Dim CodeListMetadataStructure As New Stancode.CodeListMetadataStructureType

            CodeListMetadataStructure = oStancodeClient.CodeListMetadataLatestVersionGet(ScCode)
            CodeListName = CodeListMetadataStructure.CodeListName
            VersionNo = CInt(CodeListMetadataStructure.VersionIdentifier)
            CodeListTypeName = CodeListMetadataStructure.CodeListTypeName
            Return True

        Catch ex As Exception
            MsgBox(ex.ToString)
            Return False
        End Try

    End Function

    ''' <summary>
    ''' Works like GetCodelistMetadata but trims the name and version first, so " 12 " becomes 12.
    ''' Failures return False silently, without a message box.
    ''' </summary>
    Private Function GetHelplistMetadata(HelpListId As String, ByRef HelpListName As String, ByRef VersionNo As Integer, ByRef HelpListTypeName As Stancode.HelpListTypeNameType) As Boolean

        Try
            Dim HelpListMetadataStructure As New Stancode.HelpListMetadataStructureType

            HelpListMetadataStructure = oStancodeClient.HelpListMetadataLatestVersionGet(HelpListId)
            HelpListName = HelpListMetadataStructure.HelpListName.Trim
            VersionNo = CInt(HelpListMetadataStructure.VersionIdentifier.Trim)
            HelpListTypeName = HelpListMetadataStructure.HelpListTypeName
            Return True

        Catch ex As Exception
            Return False
        End Try

    End Function

    ''' <summary>
    ''' Requests every occurrence of the given code list at the given version and writes one row per
    ''' occurrence into DTab. Returns 0 on success or -1 after showing the error. Rows added before
    ''' an exception stay in DTab.
    ''' </summary>
    Private Function GetInformationCodelist(ScCode As String, VersionNo As Integer, ByRef DTab As DataTable) As Integer

        Try
            Dim DRow As DataRow
            Dim CodeListSelectedVersion As New Stancode.CodelistVersionSelectedStructureType

            CodeListSelectedVersion.CodeListIdentifier = ScCode
            CodeListSelectedVersion.VersionIdentifier = CStr(VersionNo)
            Dim InformationCodeOccurrenceStructure() As Stancode.InformationCodeOccurrenceStructureType = oStancodeClient.InformationCodeListSelectedVersionGet(CodeListSelectedVersion)
            ' An empty result array adds no rows and still returns 0. A Nothing array raises an
            ' exception, which is caught, so the method returns -1.
            For n As Integer = 0 To InformationCodeOccurrenceStructure.Length - 1
                DRow = DTab.NewRow
                DRow("CodeListIdentifier") = InformationCodeOccurrenceStructure(n).CodeListIdentifier
                DRow("VersionIdentifier") = InformationCodeOccurrenceStructure(n).VersionIdentifier
                DRow("ScCode") = InformationCodeOccurrenceStructure(n).ScCode
                DRow("DescriptionText") = InformationCodeOccurrenceStructure(n).DescriptionText
                DRow("AdditionalDescriptionText") = InformationCodeOccurrenceStructure(n).AdditionalDescriptionText
                DRow("StancodeKeyUniqueIdentifier") = InformationCodeOccurrenceStructure(n).StancodeKeyUniqueIdentifier
                DRow("ScCodeReference") = InformationCodeOccurrenceStructure(n).ScCodeReference
                DRow("StancodeKeyReference") = InformationCodeOccurrenceStructure(n).StancodeKeyReference
                ' Maps the reference type to text and to the Active flag. Only Obsolete gives
                ' False. A value outside these four cases leaves both columns DBNull.
                Select Case InformationCodeOccurrenceStructure(n).ReferenceTypeName
                    Case Stancode.ReferenceTypeNameType.Obsolete
                        DRow("ReferenceTypeName") = "Obsolete"
                        DRow("Active") = False
                    Case Stancode.ReferenceTypeNameType.Reference
                        DRow("ReferenceTypeName") = "Reference"
                        DRow("Active") = True
                    Case Stancode.ReferenceTypeNameType.Temporary
                        DRow("ReferenceTypeName") = "Temporary"
                        DRow("Active") = True
                    Case Stancode.ReferenceTypeNameType.Valid
                        DRow("ReferenceTypeName") = "Valid"
                        DRow("Active") = True
                End Select
                DRow("LastUpdateDate") = InformationCodeOccurrenceStructure(n).LastUpdateDate
                DRow("CreationDate") = InformationCodeOccurrenceStructure(n).CreationDate
                ' Only dates after 1 Jan 1910 are stored. An earlier value such as 1/1/0001 leaves
                ' ObsolescenceDate as DBNull, so consumers can tell that a code has no
                ' obsolescence date.
                If InformationCodeOccurrenceStructure(n).ObsolescenceDate > #1/1/1910# Then
                    DRow("ObsolescenceDate") = InformationCodeOccurrenceStructure(n).ObsolescenceDate
                End If
                DRow("ApplicantIdentificationText") = InformationCodeOccurrenceStructure(n).ApplicantIdentificationText
                ' The row must be added explicitly. NewRow only creates a detached row that
                ' carries DTab's schema.
                DTab.Rows.Add(DRow)
            Next
            Return 0

        Catch ex As Exception
            MsgBox(ex.ToString)
            Return -1
        End Try
    End Function

    ''' <summary>
    ''' Fills DTab, which must have the Helplist columns, with one row per reference occurrence of
    ''' the given help-list version. Returns 0, or -1 after showing the error. Rows added before a
    ''' failure remain.
    ''' </summary>
    Private Function GetReferenceHelpList(HelpListId As String, VersionNo As Integer, ByRef DTab As DataTable) As Integer

        Try
            Dim DRow As DataRow
            Dim HelpListSelectedVersion As New Stancode.HelplistVersionSelectedStructureType

            HelpListSelectedVersion.HelpListIdentifier = HelpListId
            HelpListSelectedVersion.VersionIdentifier = CStr(VersionNo)
            Dim ReferenceOccurrenceStructure() As Stancode.ReferenceOccurrenceStructureType = oStancodeClient.ReferenceListSelectedVersionGet(HelpListSelectedVersion)
            For n As Integer = 0 To ReferenceOccurrenceStructure.Length - 1
                DRow = DTab.NewRow
                DRow("HelpListIdentifier") = ReferenceOccurrenceStructure(n).HelpListIdentifier
                DRow("VersionIdentifier") = ReferenceOccurrenceStructure(n).VersionIdentifier
                ' The code-list identifier and its version are optional in the service data.
                ' Skipping the assignment when the value is Nothing leaves the column DBNull.
                If ReferenceOccurrenceStructure(n).CodeListIdentifier IsNot Nothing Then
                    DRow("CodeListIdentifier") = ReferenceOccurrenceStructure(n).CodeListIdentifier
                End If
                If ReferenceOccurrenceStructure(n).CodeListVersionIdentifier IsNot Nothing Then
                    DRow("CodeListVersionIdentifier") = ReferenceOccurrenceStructure(n).CodeListVersionIdentifier
                End If
                DRow("ScCode") = ReferenceOccurrenceStructure(n).ScCode
                DRow("StancodeKeyReference") = ReferenceOccurrenceStructure(n).StancodeKeyReference
                DRow("AlternativeCode") = ReferenceOccurrenceStructure(n).AlternativeCode
                ' Both recognised alternative types are stored in the string column. Any other
                ' value leaves AlternativeTypeName as DBNull.
                Select Case ReferenceOccurrenceStructure(n).AlternativeTypeName
                    Case Stancode.AlternativeTypeNameType.[integer]
                        DRow("AlternativeTypeName") = ReferenceOccurrenceStructure(n).AlternativeTypeName
                    Case Stancode.AlternativeTypeNameType.[string]
                        DRow("AlternativeTypeName") = ReferenceOccurrenceStructure(n).AlternativeTypeName
                End Select
                DRow("CreationDate") = ReferenceOccurrenceStructure(n).CreationDate
                DRow("LastUpdateDate") = ReferenceOccurrenceStructure(n).LastUpdateDate
                DTab.Rows.Add(DRow)
            Next
            Return 0

        Catch ex As Exception
            MsgBox(ex.ToString)
            Return -1
        End Try
    End Function

End Class
