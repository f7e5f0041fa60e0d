Option Compare Text
Imports Utilities.Strings

''' <summary>
''' One element of a soil-description syntax (a row of SyntaxElements, child of the syntax through
''' the relation SyntaxElements) with its designations, read through ElementDesignations. S1, S2 and
''' S3 are the separator formats written before the element's first, further and last words; Store
''' says whether the element counts towards the symbols, MaxSymbols limits them (negative: no limit)
''' and SymbolCount counts them during one description.
''' </summary>
Public Class SyntaxElement
    Public RowState As DataRowState = DataRowState.Unchanged
    Public Property ElementId As Guid
    Public Property SyntaxId As Guid
    Public Property Element As String
    Public Property MainSoilType As Boolean
    Public Property MinorSoilType As Boolean
    Public Property MaxSymbols As Integer
    Public Property Store As Boolean
    Public Property S1 As String
    Public Property S2 As String
    Public Property S3 As String
    Public SymbolCount As Integer = 0
    Public Syntax As Syntax
    Public SyntaxDesignations As New List(Of SyntaxDesignation)
    Public DataRow As DataRow

    Public Sub New(Syntax As Syntax, DataRow As DataRow)
        Try
            Me.Syntax = Syntax
            Me.DataRow = DataRow
            ElementId = nz(DataRow("ElementId"), Guid.Empty)
            SyntaxId = nz(DataRow("SyntaxId"), Guid.Empty)
            Element = nz(DataRow("Element"), "")
            MainSoilType = nz(DataRow("MainSoilType"), False)
            MinorSoilType = nz(DataRow("MinorSoilType"), False)
            MaxSymbols = nz(DataRow("MaxSymbols"), -1)
            Store = nz(DataRow("Store"), False)
            S1 = nz(DataRow("S1"), "")
            S2 = nz(DataRow("S2"), "")
            S3 = nz(DataRow("S3"), "")
            For Each DR As DataRow In DataRow.GetChildRows("ElementDesignations")
                SyntaxDesignations.Add(New SyntaxDesignation(Me, DR))
            Next
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    Public Sub UpdateRow()
        Try
            DataRow("ElementId") = nulv(ElementId, Guid.Empty)
            DataRow("SyntaxId") = nulv(SyntaxId, Guid.Empty)
            DataRow("Element") = nulv(Element, "")
            DataRow("MainSoilType") = MainSoilType
            DataRow("MinorSoilType") = MinorSoilType
            DataRow("MaxSymbols") = nulv(MaxSymbols, -1)
            DataRow("Store") = Store
            DataRow("S1") = nulv(S1, "")
            DataRow("S2") = nulv(S2, "")
            DataRow("S3") = nulv(S3, "")
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    Public Shared Function FindByElementId(ElementId As Guid) As Predicate(Of SyntaxElement)
        Return Function(SyntaxElement As SyntaxElement) SyntaxElement.ElementId = ElementId
    End Function
End Class
