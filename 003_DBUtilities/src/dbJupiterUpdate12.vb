' Writes the changed rows of a DataTable to a Jupiter write service, one call per row, through
' reflection over the generated client type. Two public entry points, one for the test service and
' one for the live service, obtain a client and hand it to one shared routine. That routine picks
' the operation from the row state and the table name, builds the operation's row object from
' matching columns, wraps it in a request and invokes the operation. Errors from every row are
' gathered into one message.
Option Compare Text

Imports System.Reflection

Partial Public Module dbJupiter

#Region "JupiterUpdate 1.2"

    ''' <summary>
    ''' Sends the changed rows of DTab to the Jupiter write service 1.2 (test), one call a row:
    ''' insert for added, update for modified and delete for deleted rows of TableName.
    ''' </summary>
    Public Function JupiterUpdateTest12(ByVal SConn As String, ByVal Username As String, ByVal Password As String, ByVal DTab As DataTable, ByVal TableName As String, ByRef ErrMessage As String, ByVal ParentForm As Object) As Boolean
        ' When no client comes back, False is returned and ErrMessage is left as the getter set
        ' it.
        Dim Jupiter As JupiterWriteTest12.JupiterWrite = DMP.GetJupiterServiceTest12(Username, Password, ErrMessage)
        If Jupiter Is Nothing Then Return False
        ' Operations are looked up on the given contract type, so the test and live clients share
        ' the same row handling.
        Return JupiterUpdate12(Jupiter, GetType(JupiterWriteTest12.JupiterWrite), DTab, TableName, ErrMessage)
    End Function

    ''' <summary>As JupiterUpdateTest12, on the live service.</summary>
    Public Function JupiterUpdateLive12(ByVal SConn As String, ByVal Username As String, ByVal Password As String, ByVal DTab As DataTable, ByVal TableName As String, ByRef ErrMessage As String, ByVal ParentForm As Object) As Boolean
        Dim Jupiter As JupiterWrite12.JupiterWrite = DMP.GetJupiterServiceProd12(Username, Password, ErrMessage)
        If Jupiter Is Nothing Then Return False
        Return JupiterUpdate12(Jupiter, GetType(JupiterWrite12.JupiterWrite), DTab, TableName, ErrMessage)
    End Function

    ' The service has one operation a table and row state (insertWatLevelPw, updateWatLevelPw,
    ' deleteWatlevelPw ...), each taking the table's row object in its request.
    Private Function JupiterUpdate12(ByVal Jupiter As Object, ByVal Contract As Type, ByVal DTab As DataTable, ByVal TableName As String, ByRef ErrMessage As String) As Boolean
        ErrMessage = ""
        ' Unchanged rows are skipped by the Case Else below; there is no Try here, so an exception
        ' thrown for one row ends the loop and propagates to the caller.
        For Each DRow As DataRow In DTab.Rows
            Dim Action As String
            Select Case DRow.RowState
                Case DataRowState.Added : Action = "insert"
                Case DataRowState.Modified : Action = "update"
                Case DataRowState.Deleted : Action = "delete"
                Case Else : Continue For
            End Select
            Dim Op As MethodInfo = Nothing
            For Each M As MethodInfo In Contract.GetMethods()
                ' The comparison ignores case, and the last match wins. For example, a modified
                ' row with TableName "WatLevel" looks for "updateWatLevelPw", and it also matches
                ' a method declared as "updatewatlevelPw".
                If String.Compare(M.Name, Action & TableName & "Pw", True) = 0 Then Op = M
            Next
            If Op Is Nothing Then
                ' The row is skipped and the message makes the overall result False, but later
                ' rows are still sent.
                ErrMessage += Action & " " & TableName & ": ikke understøttet af Jupiter" & vbCrLf
                Continue For
            End If
            Dim RequestType As Type = Op.GetParameters()(0).ParameterType
            Dim Body As MemberInfo = BodyMember(RequestType)
            Dim RowType As Type = If(TypeOf Body Is FieldInfo, CType(Body, FieldInfo).FieldType, CType(Body, PropertyInfo).PropertyType)
            Dim JRow As Object = Activator.CreateInstance(RowType)
            ' A deleted row keeps only its Original values; reading its Current version throws.
            Dim Version As DataRowVersion = If(DRow.RowState = DataRowState.Deleted, DataRowVersion.Original, DataRowVersion.Current)
            For Each P As PropertyInfo In RowType.GetProperties()
                ' Missing columns, read-only properties and DBNull values leave the property at
                ' its default, and its Specified flag stays False, so the element is not sent.
                If DTab.Columns.Contains(P.Name) AndAlso P.CanWrite AndAlso Not IsDBNull(DRow(P.Name, Version)) Then
                    ' Converts to the property's type. For example, an Int64 value of 5 becomes
                    ' the Integer 5, and a value out of range throws.
                    P.SetValue(JRow, Convert.ChangeType(DRow(P.Name, Version), P.PropertyType), Nothing)
                    Dim Specified As PropertyInfo = RowType.GetProperty(P.Name & "Specified")
                    ' Without this flag the serializer would drop the Integer and Date values just
                    ' set.
                    If Specified IsNot Nothing Then Specified.SetValue(JRow, True, Nothing)
                End If
            Next
            Dim Request As Object = Activator.CreateInstance(RequestType)
            CallByName(Request, Body.Name, CallType.Let, JRow)
            Dim Response As Object = Op.Invoke(Jupiter, New Object() {Request})
            Dim Result As Object = CallByName(Response, BodyMember(Response.GetType()).Name, CallType.Get)
            ' The result is either the error array itself or an object whose elmErr member holds
            ' that array.
            Dim Errors As Object = If(TypeOf Result Is Array, Result, CallByName(Result, "elmErr", CallType.Get))
            If Errors IsNot Nothing Then
                For Each E As Object In CType(Errors, Array)
                    If E IsNot Nothing Then ErrMessage += TableName & ": " & CallByName(E, "elementName", CallType.Get) & " " & CallByName(E, "errorMesage", CallType.Get) & vbCrLf
                Next
            End If
        Next
        ' True only when no row added a message. Rows already sent are not accepted here, so their
        ' row states stay as they were.
        Return ErrMessage = ""
    End Function

    ' The one body member of a generated request or response (a field or a property).
    Private Function BodyMember(ByVal MessageType As Type) As MemberInfo
        ' The first public field wins over any property. A type with neither a field nor a
        ' property makes the index throw.
        If MessageType.GetFields().Length > 0 Then Return MessageType.GetFields()(0)
        Return MessageType.GetProperties()(0)
    End Function

#End Region

End Module
