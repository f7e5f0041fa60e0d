' Wraps one vane-code DataRow as editable string properties. The constructor copies five columns
' into properties, UpdateRow writes them back, and FindByVaneCode builds a predicate for list
' searches. Each read and write passes "" as the fallback to Nz or nulV.
Imports Utilities.Strings

Public Class VaneCode
    Public DataRow As DataRow
    Public RowState As DataRowState = DataRowState.Unchanged
    Public Property Setup As String
    ''' <summary>
    ''' Holds the "VaneCode" column; UpdateRow and FindByVaneCode both go through this name.
    ''' </summary>
    Public Property bak As String
    Public Property GenericVaneCode As String
    Public Property ValueText As String
    Public Property Description As String

    ''' <summary>
    ''' Any exception is shown in a message box, so a missing column leaves the properties after it
    ''' unset.
    ''' </summary>
    Public Sub New(DataRow As DataRow)
        Try
            Me.DataRow = DataRow
            Setup = Nz(DataRow.Item("Setup"), "")
            bak = Nz(DataRow.Item("VaneCode"), "")
            GenericVaneCode = Nz(DataRow.Item("GenericVaneCode"), "")
            ValueText = Nz(DataRow.Item("ValueText"), "")
            Description = Nz(DataRow.Item("Description"), "")

        Catch qExc As Exception
            MsgBox(qExc.ToString)
        End Try
    End Sub

    Public Sub UpdateRow()
        Try
            DataRow.Item("Setup") = nulV(Setup, "")
            DataRow.Item("VaneCode") = nulV(bak, "")
            DataRow.Item("GenericVaneCode") = nulV(GenericVaneCode, "")
            DataRow.Item("ValueText") = nulV(ValueText, "")
            DataRow.Item("Description") = nulV(Description, "")

        Catch qExc As Exception
            MsgBox(qExc.ToString)
        End Try
    End Sub

#Region "Shared Functions"
    Public Shared Function FindByVaneCode(VaneCode As String) As Predicate(Of VaneCode)
        Return Function(VaneCode2 As VaneCode)
                   Return VaneCode = VaneCode2.bak
               End Function
    End Function

#End Region

End Class
