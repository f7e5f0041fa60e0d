' Wraps one constant's DataRow: the constructor copies its columns into public fields, and
' UpdateRow writes the fields back into that same row, so field edits reach the row only after
' UpdateRow is called.
Imports Utilities.Strings
Public Class Constant
    Public ConstantId As Guid
    Public ConstantName As String
    Public ShortName As String
    Public Temperature As Single
    Public Value As Double
    Public Unit As String
    Public Description As String
    Public Project As Project
    Public CRow As DataRow
    ''' <summary>
    ''' Keeps CRow for UpdateRow; an exception, such as a missing column, shows a message box and
    ''' leaves later fields at their defaults.
    ''' </summary>
    Public Sub New(ByVal Project As Project, ByVal CRow As DataRow)
        Try
            Me.Project = Project
            Me.CRow = CRow
            With Me
                .ConstantId = nz(CRow.Item("ConstantId"), Guid.Empty)
                .ConstantName = nz(CRow.Item("Constant"), "")
                .ShortName = nz(CRow.Item("Short"), "")
                ' Numeric columns pass -999 as the fallback missing-value marker; string columns
                ' pass an empty string.
                .Temperature = nz(CRow.Item("Temperature"), -999)
                .Value = nz(CRow.Item("Value"), -999)
                .Unit = nz(CRow.Item("Unit"), "")
                .Description = nz(CRow.Item("Description"), "")
            End With
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub
    ''' <summary>
    ''' Column names must match those read in the constructor; this only sets the row's items and
    ''' does not add or save the row.
    ''' </summary>
    Public Sub UpdateRow()
        Try
            With Me
                CRow.Item("ConstantId") = nulv(.ConstantId, Guid.Empty)
                CRow.Item("Constant") = nulv(.ConstantName, "")
                CRow.Item("Short") = nulv(.ShortName, "")
                CRow.Item("Temperature") = nulv(.Temperature, -999)
                CRow.Item("Value") = nulv(.Value, -999)
                CRow.Item("Unit") = nulv(.Unit, "")
                CRow.Item("Description") = nulv(.Description, "")
            End With
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub
End Class
