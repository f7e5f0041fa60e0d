' Holds one word of a description at a sequence position under a Syntax, built either from a
' designation or from raw text matched to a synonym, then re-cased by the designation's format
' code. Option Compare Text makes the format-code and separator checks ignore case.
Option Compare Text
Imports Utilities.Strings

Public Class DescriptionBlock
    Public _Sequence As Integer
    Public _Block As String
    Public Property Sequence() As Integer
        Get
            Return _Sequence
        End Get
        Set(ByVal Value As Integer)
            _Sequence = Value
        End Set
    End Property
    Public Property Block() As String
        Get
            Return _Block
        End Get
        Set(ByVal Value As String)
            _Block = Value
        End Set
    End Property
    Public Syntax As Syntax
    Public Designation As SyntaxDesignation
    Public Synonym As SyntaxSynonym

    Sub New()
    End Sub
    ''' <summary>
    ''' Any exception is shown in a message box and swallowed, so the object may be left partly set.
    ''' </summary>
    Sub New(ByVal Syntax As PointUtilities.Syntax, ByVal Sequence As Integer, ByVal Designation As PointUtilities.SyntaxDesignation)
        Try
            Me.Syntax = Syntax
            Me.Sequence = Sequence
            Me.Designation = Designation
            Me.Block = Designation.Designation
            Me.Format()
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub
    Sub New(ByVal Syntax As PointUtilities.Syntax, ByVal Sequence As Integer, ByVal Block As String)
        Try
            Me.Syntax = Syntax
            Me.Sequence = Sequence
            Me.Block = Trim(Block)
            change(Block, "?", "")

            ' If no synonym is found, Designation stays unset and the trimmed text keeps its
            ' original case.
            Me.Synonym = Syntax.FindSynonym(Block)
            If Not IsNothing(Me.Synonym) Then
                Designation = Synonym.SyntaxDesignation
                Me.Format()
            End If
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub
    ''' <summary>
    ''' Requires Designation to be set. For example, "hELLO" with IU becomes "Hello", and unknown
    ''' codes fall back to lowercase.
    ''' </summary>
    Sub Format()
        If Designation.Format = "LO" Then
            Block = LCase(Block)
        ElseIf Designation.Format = "UP" Then
            Block = UCase(Block)
        ElseIf Designation.Format = "IU" Then
            Block = UCase(Mid(Block, 1, 1)) & LCase(Mid(Block, 2))
        Else
            Block = LCase(Block)
        End If
    End Sub
    Function IsSeparator() As Boolean
        ' Hyphens on both sides ensure only whole words match, so "OR" matches but "o" does not.
        If InStr("-og-eller-til-and-or-to-", "-" & Block & "-", CompareMethod.Text) > 0 Then
            Return True
        Else
            Return False
        End If
    End Function
End Class
