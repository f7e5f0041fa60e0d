' Loads the drawing definitions into a fresh DataSet: the symbol definitions, the symbol list and
' the styles joined with their groups, each read through dbTable on ConnectDraw and added to PSet.
' Returns True when all three load; any exception is shown in a message box and gives False.
Imports DBUtilities

Partial Public Class Draw

#Region "Public Declarations"

#End Region

#Region "LoadSymbolDataSet"
    Public Function LoadSymbolDataSet() As Boolean

        Dim ErrMsg As String = ""

        Try
            ' PSet is replaced on each call, so tables from an earlier load are not kept in it.
            PSet = New DataSet()

            If Not (IsNothing(ParentForm)) And DisplayMessages Then
                ParentForm.msg.Text = "Loading Drawing Definition ..."
                ' DoEvents lets the status text repaint before the queries block the UI thread.
                Application.DoEvents()
            End If

            SymbolDefsTable = New dbTable(ConnectDraw, "SELECT drSymbolDefs.* FROM drSymbolDefs ORDER BY Def", "drSymbolDefs", True, False, ErrMsg, Nothing)
            SymbolDefsTab = SymbolDefsTable.DataTable
            PSet.Tables.Add(SymbolDefsTab)
            SymbolListTable = New dbTable(ConnectDraw, "SELECT drSymbolList.* FROM drSymbolList ORDER BY DMode, SymbolNo", "drSymbolList", True, False, ErrMsg, Nothing)
            SymbolListTab = SymbolListTable.DataTable
            PSet.Tables.Add(SymbolListTab)

            ' The inner join drops styles whose GroupId has no matching group row, and only the
            ' DataTable is kept, not its dbTable.
            StylesTab = New dbTable(ConnectDraw, "SELECT drStyles.GroupId, drStyleGroups.[Group], drStyles.StyleId, drStyles.Sequence, drStyles.Name, drStyles.Description, drStyles.Style, drStyles.Base64 " _
                                                     & "FROM drStyleGroups INNER JOIN drStyles ON drStyleGroups.GroupId = drStyles.GroupId " _
                                                     & "ORDER BY drStyleGroups.[Group], drStyles.Sequence, drStyles.Name", "drStyles", True, False, ErrMsg, Nothing).DataTable
            PSet.Tables.Add(StylesTab)
            Return True
        Catch ex As Exception
            ' Any query or Tables.Add failure lands here.
            MsgBox(ex.ToString)
            Return False
        End Try

    End Function
#End Region

End Class
