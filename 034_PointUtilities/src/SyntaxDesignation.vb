Option Compare Text
Imports Utilities.Strings

''' <summary>
''' One designation (word) of a syntax element, a row of SyntaxDesignations, with its synonyms
''' (relation DesignationSynonyms). Group and Sequence order the designations of an element; Dominant
''' and Yielding steer which symbols count; Format (UP, LO, IU, US …), Font and SymbolNo say how the
''' word is written and drawn. When the syntax was loaded with a target syntax, SyntaxToDesignation
''' is the target's designation with the same CommonId (relation ToDesignations).
''' </summary>
Public Class SyntaxDesignation
    Public RowState As DataRowState = DataRowState.Unchanged
    Public Property LithologyId As Guid
    Public Property ElementId As Guid
    Public Property CommonId As Guid
    Public Property Designation As String
    Public Property Group As Integer
    Public Property Sequence As Integer
    Public Property Dominant As Boolean
    Public Property Yielding As Boolean
    Public Property Format As String
    Public Property Font As String
    Public Property SymbolNo As Integer
    Public SyntaxElement As SyntaxElement
    Public SyntaxSynonyms As New List(Of SyntaxSynonym)
    Public SyntaxToDesignation As SyntaxDesignation
    Public DataRow As DataRow

    Public Sub New(SyntaxElement As SyntaxElement, DataRow As DataRow)
        Try
            Me.SyntaxElement = SyntaxElement
            Me.DataRow = DataRow
            Load(DataRow)
            For Each DR As DataRow In DataRow.GetChildRows("DesignationSynonyms")
                SyntaxSynonyms.Add(New SyntaxSynonym(Me, DR))
            Next
            If DataRow.Table.DataSet IsNot Nothing AndAlso DataRow.Table.DataSet.Relations.Contains("ToDesignations") Then
                For Each DR As DataRow In DataRow.GetChildRows("ToDesignations")
                    SyntaxToDesignation = New SyntaxDesignation(DR)
                    Exit For
                Next
            End If
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' A designation of the target syntax, read without element or synonyms.
    ''' </summary>
    Public Sub New(DataRow As DataRow)
        Try
            Me.DataRow = DataRow
            Load(DataRow)
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    Private Sub Load(DataRow As DataRow)
        LithologyId = nz(DataRow("LithologyId"), Guid.Empty)
        ElementId = nz(DataRow("ElementId"), Guid.Empty)
        If DataRow.Table.Columns.Contains("CommonId") Then CommonId = nz(DataRow("CommonId"), Guid.Empty)
        Designation = nz(DataRow("Designation"), "")
        Group = nz(DataRow("Group"), 0)
        Sequence = nz(DataRow("Sequence"), 0)
        Dominant = nz(DataRow("Dominant"), False)
        Yielding = nz(DataRow("Yielding"), False)
        Format = nz(DataRow("Format"), "")
        Font = nz(DataRow("Font"), "")
        SymbolNo = nz(DataRow("SymbolNo"), -999)
    End Sub

    Public Sub UpdateRow()
        Try
            DataRow("LithologyId") = nulv(LithologyId, Guid.Empty)
            DataRow("ElementId") = nulv(ElementId, Guid.Empty)
            DataRow("Designation") = nulv(Designation, "")
            DataRow("Group") = nulv(Group, 0)
            DataRow("Sequence") = nulv(Sequence, 0)
            DataRow("Dominant") = Dominant
            DataRow("Yielding") = Yielding
            DataRow("Format") = nulv(Format, "")
            DataRow("Font") = nulv(Font, "")
            DataRow("SymbolNo") = nulv(SymbolNo, -999)
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub
End Class
