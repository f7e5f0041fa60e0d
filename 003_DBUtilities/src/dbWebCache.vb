' Caches DataSet query results in the ASP.NET application cache under a key made from the
' connection string followed by the SQL text. Get, put and clear pass the key through the same
' three Utilities.Strings calls. A change to one must be made in all three, or stored entries will
' no longer be found. Exceptions are logged, not thrown.
Imports System.IdentityModel.Tokens
Imports System.ServiceModel
Imports System.ServiceModel.Channels
Imports System.ServiceModel.Description
Imports Microsoft.IdentityModel.Protocols.WSTrust

Public Module dbWebCache

    ''' <summary>
    ''' Returns True and sets DSet from the cache. On a miss it returns False and leaves DSet as
    ''' passed in.
    ''' </summary>
    Public Function GetWebCache(ByVal Connect As String, ByVal SQLSelect As String, ByRef DSet As DataSet) As Boolean
        Try
            Dim StreamCached As Object
            Dim key As String

            key = Connect & SQLSelect
            Utilities.Strings.change(key, "'", "¤")
            Utilities.Strings.change(key, vbCrLf, " ")
            Utilities.Strings.remov(key, " ")

            StreamCached = System.Web.HttpRuntime.Cache.[Get](key)
            If IsNothing(StreamCached) Then
                Return False
            End If

            GetWebCache = True
            DSet = CType(StreamCached, DataSet)

        Catch ex As Exception
            Utilities.ErrorLog.LogError(ex)
        End Try
    End Function

    Public Function PutWebCache(ByVal Connect As String, ByVal SQLSelect As String, ByVal DSet As DataSet, Optional MaxCacheTime As Integer = 720) As Boolean
        Try
            ' A zero or negative MaxCacheTime stores nothing. The default 720 keeps the entry for
            ' 12 hours from now as a fixed expiry, because TimeSpan.Zero turns off sliding expiry.
            ' Insert replaces any entry under the same key.
            If MaxCacheTime > 0 Then
                Dim key As String

                key = Connect & SQLSelect
                Utilities.Strings.change(key, "'", "¤")
                Utilities.Strings.change(key, vbCrLf, " ")
                Utilities.Strings.remov(key, " ")

                System.Web.HttpRuntime.Cache.Insert(key, DSet, Nothing, System.DateTime.Now.AddMinutes(MaxCacheTime), System.TimeSpan.Zero)
            End If
        Catch ex As Exception
            Utilities.ErrorLog.LogError(ex)
        End Try
    End Function

    Public Function ClearWebCache(ByVal Connect As String, ByVal SQLSelect As String) As Boolean
        Try
            Dim key As String

            key = Connect & SQLSelect
            Utilities.Strings.change(key, "'", "¤")
            Utilities.Strings.change(key, vbCrLf, " ")
            Utilities.Strings.remov(key, " ")

            ' Removing a key that is not cached has no effect.
            System.Web.HttpRuntime.Cache.Remove(key)

        Catch ex As Exception
            Utilities.ErrorLog.LogError(ex)
        End Try
    End Function

End Module
