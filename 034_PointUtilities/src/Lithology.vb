' Ties a Sample's depth interval to a syntax designation. Point, Depth1, Depth2 and Interpolate
' are copied from the sample at construction, so later sample edits are not reflected here.
' SymbolNo exposes the designation's symbol.
Imports Utilities
Imports Utilities.Strings

Public Class Lithology
    Public Depth1 As Single
    Public Depth2 As Single
    Public Interpolate As Integer
    Public Point As Point
    Public Sample As Sample
    Public Designation As SyntaxDesignation

    Public Sub New(Sample As Sample, LithologyId As System.Guid)
        Try
            Me.Sample = Sample
            Point = Sample.Point
            Depth1 = Sample.Depth1
            Depth2 = Sample.Depth2
            Interpolate = Sample.Interpolate

            ' Looks the designation up by id in the point's project syntax. Failures along
            ' Point.Project.Syntax are only shown in a message box.
            Designation = Point.Project.Syntax.FindDesignation(LithologyId)

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub


    Public Sub New(Sample As Sample, Designation As SyntaxDesignation)
        Try
            Me.Sample = Sample
            Point = Sample.Point
            Depth1 = Sample.Depth1
            Depth2 = Sample.Depth2
            Interpolate = Sample.Interpolate

            Me.Designation = Designation

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    Public Function SymbolNo() As Integer
        ' Returns 0 when no designation is set, instead of failing.
        If IsNothing(Designation) Then
            Return 0
        Else
            Return Designation.SymbolNo
        End If
    End Function
End Class
