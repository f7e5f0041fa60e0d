' Sends a table update to the test or live Jupiter routine, depending on whether the connection
' string contains "Test" in any letter case.
Partial Public Module dbJupiter

#Region "JupiterUpdate Function"

    Public Function JupiterUpdate(ByVal SConn As String, ByVal Username As String, ByVal Password As String, ByVal DSet As DataSet, ByVal TableName As String, ByRef ErrMessage As String) As Boolean
        ' Only the DataSet's first table is passed on, and no parent form is given.
        Dim DTab As DataTable = DSet.Tables(0)
        ' InStr returns the 1-based match position, or 0 when absent, and any nonzero value counts
        ' as True, so "Server=TEST01" takes the test path.
        If InStr(SConn, "Test", CompareMethod.Text) Then
            JupiterUpdateTest12(SConn, Username, Password, DTab, TableName, ErrMessage, Nothing)
        Else
            JupiterUpdateLive12(SConn, Username, Password, DTab, TableName, ErrMessage, Nothing)
        End If
    End Function

    ''' <summary>
    ''' ParentForm is passed unchanged to whichever routine is chosen.
    ''' </summary>
    Public Function JupiterUpdate(ByVal SConn As String, ByVal Username As String, ByVal Password As String, ByVal DTab As DataTable, ByVal TableName As String, ByRef ErrMessage As String, Optional ByVal ParentForm As Object = Nothing) As Boolean

        If InStr(SConn, "Test", CompareMethod.Text) Then
            JupiterUpdateTest12(SConn, Username, Password, DTab, TableName, ErrMessage, ParentForm)
        Else
            JupiterUpdateLive12(SConn, Username, Password, DTab, TableName, ErrMessage, ParentForm)
        End If
    End Function

#End Region

End Module
