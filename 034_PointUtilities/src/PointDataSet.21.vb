' Both methods work on a copy of the live dataset, so the caller's tables and relations stay
' untouched. Each drops the copy's relations and its unwanted tables and gives it a fixed name and
' namespace. Export then writes the copy to an XML file with its schema. WebUpload instead passes
' the copy to dbDSetUpload. Any exception is shown in a message box and is not rethrown.
Option Compare Text
Imports Utilities.Strings
Imports DBUtilities
Imports JupiterUtilities3
Imports ProjectionUtilities
Imports MetaDataUtilities2
Imports LogUtilities
Imports SystemUtilities2
Imports Utilities
Imports DMPUtilities

Partial Public Class PointDataSet
    Public Sub Export(ByVal Filename As String)
        Try
            Dim DSetE = DSet.Copy
            ' Relations are cleared first because a DataTable that still takes part in a relation
            ' cannot be removed from its DataSet.
            DSetE.Relations.Clear()
Erase_Empty_Tables:
            For Each dt As DataTable In DSetE.Tables
                If dt.Rows.Count = 0 Then
                    DSetE.Tables.Remove(dt.TableName)
                    ' Removing a table during For Each invalidates the enumerator, so the loop
                    ' restarts from the first table after every removal and ends only after a full
                    ' pass with no removals.
                    GoTo Erase_Empty_Tables
                End If
            Next

            DSetE.DataSetName = "Ixbevo2020"
            DSetE.Namespace = "Ixbevo2020"

            ' Any existing file is deleted first, so the export replaces it rather than failing.
            If Dir(Filename) <> "" Then Kill(Filename)

            DSetE.WriteXml(Filename, XmlWriteMode.WriteSchema)
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub
    Public Sub WebUpload(ByVal Connect As String, ByVal Tables As String, ByRef ErrMessage As String)
        Try
            Dim DSetE = DSet.Copy
            DSetE.Relations.Clear()
            ' Commas around the list and the name make InStr match whole table names only. For
            ' example "Points,Samples" becomes ",Points,Samples,", and ",Point," is not found in
            ' it. The match ignores case.
            Tables = "," & Tables & ","
Erase_Empty_Tables:
            For Each dt As DataTable In DSetE.Tables
                ' A table is dropped if it is empty or not named in the list, so an empty Tables
                ' argument leaves no tables to upload.
                If dt.Rows.Count = 0 Or InStr(Tables, "," & dt.TableName & ",", CompareMethod.Text) = 0 Then
                    DSetE.Tables.Remove(dt.TableName)
                    GoTo Erase_Empty_Tables
                End If
            Next
            DSetE.DataSetName = "Ixbevo2020"
            DSetE.Namespace = "Ixbevo2020"

            Dim Client = New dbDSetUpload(Connect, DSetE)
            Client.Upload(ErrMessage)
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

End Class
