' Declares the partial DBServer SOAP client class and gives it a constructor that only runs the
' SoapHttpClientProtocol base constructor.
Imports System.Data.SqlClient
Imports System.Data.OleDb
Imports System.Data.Sql
Imports LogUtilities
Imports System.Web.Services.Protocols

Namespace wwwDBServer

    Public Partial Class DBServer
        Inherits System.Web.Services.Protocols.SoapHttpClientProtocol

        Public Sub New()
            MyBase.New()

        End Sub

    End Class

End Namespace
