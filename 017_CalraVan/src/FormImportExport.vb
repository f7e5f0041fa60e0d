' Declares the fields of the partial FormImportExport class, mixing public fields that outside
' code can assign with private state such as an IdentityModel OpenID Connect client.
Imports System.Data.SqlClient
Imports ChartUtilities2
Imports DBUtilities
Imports IdentityModel.OidcClient
Imports ImportUtilities2
Imports JupiterUtilities3
Imports MailUtilities3
Imports MapUtilities2
Imports MetaDataUtilities2
Imports Newtonsoft.Json.Linq
Imports PointUtilities
Imports ReportUtilities2
Imports SystemUtilities2
Imports Telerik.WinControls
Imports Telerik.WinControls.Data
Imports Telerik.WinControls.UI
Imports TelerikData
Imports Point = PointUtilities.Point

Partial Public Class FormImportExport
    Private Sys As sysDefinition
    Public ConnectData As String
    Public Filename As String
    Public Import As Import
    Public FormParameters As FormParameters
    ''' <summary>
    ''' Dim makes this field private, and as an Integer it starts at zero.
    ''' </summary>
    Dim GridGroupsExpandedCount As Integer


    Public FormMain As FormMain

    Private OidcClient As OidcClient             'User authentication
End Class
