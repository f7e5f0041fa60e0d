Imports System.Data.SqlClient
Imports DBUtilities

Public Class ExportIxbevo

End Class
