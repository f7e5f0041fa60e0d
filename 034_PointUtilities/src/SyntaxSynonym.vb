''' <summary>
''' Describes one synonym of a syntax designation with its format, font and symbol number, linked up
''' to the designation, its syntax element and that element's syntax. Unlike the point classes, it
''' keeps its own DataRow field rather than inheriting one. It is built either from a table row,
''' with the designation's settings as fallbacks, or from the designation alone with no row.
''' UpdateRow writes the six fields to DataRow, which must be assigned first.
''' </summary>
Public Class SyntaxSynonym

    Public RowState As DataRowState = DataRowState.Unchanged

    Public _LithologyId As Guid
    Public _SynonymId As Guid
    Public _Synonym As String
    Public _Format As String
    Public _Font As String
    Public _SymbolNo As Integer

    Public Syntax As Syntax
    Public SyntaxElement As SyntaxElement
    Public SyntaxDesignation As SyntaxDesignation

    Public DataRow As DataRow

    Public Property LithologyId As Guid
        Get
            Return _LithologyId
        End Get
        Set(value As Guid)
            _LithologyId = value
        End Set
    End Property

    Public Property SynonymId As Guid
        Get
            Return _SynonymId
        End Get
        Set(value As Guid)
            _SynonymId = value
        End Set
    End Property

    Public Property Synonym As String
        Get
            Return _Synonym
        End Get
        Set(value As String)
            _Synonym = value
        End Set
    End Property

    Public Property Format As String
        Get
            Return _Format
        End Get
        Set(value As String)
            _Format = value
        End Set
    End Property

    Public Property Font As String
        Get
            Return _Font
        End Get
        Set(value As String)
            _Font = value
        End Set
    End Property

    Public Property SymbolNo As Integer
        Get
            Return _SymbolNo
        End Get
        Set(value As Integer)
            _SymbolNo = value
        End Set
    End Property

    ''' <summary>
    ''' Navigates from designation to element to syntax without a Nothing check, so a designation
    ''' without a SyntaxElement throws here and the Catch leaves DataRow and the fields unset.
    ''' </summary>
    Sub New(ByVal SyntaxDesignation As SyntaxDesignation, ByVal SRow As DataRow)
        Try
            Me.SyntaxDesignation = SyntaxDesignation
            SyntaxElement = SyntaxDesignation.SyntaxElement
            Syntax = SyntaxElement.Syntax
            DataRow = SRow
            LithologyId = Utilities.Strings.nz(DataRow("LithologyId"), System.Guid.Empty)
            SynonymId = Utilities.Strings.nz(DataRow("SynonymId"), System.Guid.Empty)
            Synonym = Utilities.Strings.nz(SRow("Synonym"), "")
            Utilities.Strings.change(Synonym, ". ", ".")
            ' The fallbacks are the designation's own Format, Font and SymbolNo, so a synonym row
            ' can share the designation's display settings instead of storing its own.
            Format = Utilities.Strings.nz(DataRow("Format"), SyntaxDesignation.Format)
            Font = Utilities.Strings.nz(DataRow("Font"), SyntaxDesignation.Font)
            SymbolNo = Utilities.Strings.nz(DataRow("SymbolNo"), SyntaxDesignation.SymbolNo)

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Builds a synonym that mirrors the designation itself: Designation becomes Synonym, SynonymId
    ''' is Guid.Empty and no DataRow is assigned. The SyntaxElement check lets a designation without
    ''' an element through, leaving Syntax Nothing.
    ''' </summary>
    Sub New(ByVal SyntaxDesignation As SyntaxDesignation)
        Try
            Me.SyntaxDesignation = SyntaxDesignation
            If Not IsNothing(SyntaxDesignation.SyntaxElement) Then
                SyntaxElement = SyntaxDesignation.SyntaxElement
                Syntax = SyntaxElement.Syntax
            End If
            LithologyId = SyntaxDesignation.LithologyId
            SynonymId = System.Guid.Empty
            Synonym = SyntaxDesignation.Designation
            Utilities.Strings.change(Synonym, ". ", ".")
            Format = SyntaxDesignation.Format
            Font = SyntaxDesignation.Font
            SymbolNo = SyntaxDesignation.SymbolNo

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' If the object came from the designation-only constructor, DataRow is Nothing until a caller
    ''' assigns it, and the resulting exception is caught and shown.
    ''' </summary>
    Sub UpdateRow()
        Try
            DataRow("LithologyId") = Utilities.Strings.nulv(LithologyId, System.Guid.Empty)
            DataRow("SynonymId") = Utilities.Strings.nulv(SynonymId, System.Guid.Empty)
            DataRow("Synonym") = Utilities.Strings.nulv(Synonym, "")
            DataRow("Format") = Utilities.Strings.nulv(Format, "")
            DataRow("Font") = Utilities.Strings.nulv(Font, "")
            DataRow("SymbolNo") = Utilities.Strings.nulv(SymbolNo, -999)
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub
End Class
