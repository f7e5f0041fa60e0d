' Loads the active rows of the Projections table, ordered by Epsg, into a dbTable and puts its
' DataTable into a new DataSet. Save writes changes back through that same dbTable. Failures are
' shown with MsgBox, not thrown, so callers get no exception.
Option Compare Text
Option Explicit On

' DataSet 
Public Class ProjectionDataSet

    Public Connect As String
    Public DSet As DataSet
    Public ProjectionsDataTable As DBUtilities.dbTable
    Public ProjectionsDataTab As DataTable

    ''' <summary>
    ''' Leaves Connect and both tables as Nothing, so Save does nothing until LoadData has run with
    ''' a connection string.
    ''' </summary>
    Sub New()
    End Sub

    Sub New(Connect As String)
        Try
            Me.Connect = Connect
            Call LoadData()
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    Public Sub LoadData()
        Dim ErrMsg As String = ""
        Dim SelectStr As String

        Try
            ' The DataSet is recreated on each load, so reloading never adds a second
            ' "Projections" table to one that already has it.
            DSet = New DataSet

            SelectStr = "SELECT Projections.* FROM Projections WHERE Projections.Active <> 0 ORDER BY Projections.Epsg"
            ProjectionsDataTable = New DBUtilities.dbTable(Connect, SelectStr, "Projections", False, False, ErrMsg, Nothing)
            ProjectionsDataTab = ProjectionsDataTable.DataTable
            DSet.Tables.Add(ProjectionsDataTab)

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' ParentForm is late-bound: any object with a Message method works. "Finished ..." is sent
    ''' from Finally, so it also appears after a failure.
    ''' </summary>
    Public Sub Save(Optional ParentForm As Object = Nothing)
        Dim ErrMsg As String = ""

        Try
            If Not IsNothing(ParentForm) Then
                ParentForm.Message("Saving Projections ...")
            End If

            ErrMsg = ""
            If Not IsNothing(ProjectionsDataTable) Then
                ProjectionsDataTable.Save(ErrMsg)
                If ErrMsg <> "" Then MsgBox(ErrMsg)
            End If

        Catch ex As Exception
            MsgBox(ex.ToString)
        Finally
            If Not IsNothing(ParentForm) Then
                ParentForm.Message("Finished ...")
            End If
        End Try
    End Sub

End Class
