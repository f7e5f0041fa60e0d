' Decides whether a table name belongs to a fixed set of tables treated as updateable, returning
' True for a listed name and False otherwise; Option Compare Text makes that name match ignore
' case.
Option Compare Text

Imports System.Web
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Web.Script.Services
Imports System.Web.Services.Description
Imports System.ServiceModel
Imports System.ServiceModel.Description
Imports System.Data.OleDb
Imports System.Data.SqlClient
Imports Utilities

Partial Public Module dbJupiter

#Region "WP7"
    ' ****** FUNCTION JupiterUpdateable *****************************************
    ' ------------------------------------------------------------------------
    Public Function JupiterUpdateable(ByVal TableName As String) As Boolean

        Select Case TableName
            ' Because of Option Compare Text, "watlevel" returns True just as "WATLEVEL" does, but
            ' spaces are not trimmed, so " WATLEVEL" falls through to Case Else.
            Case "ADMINISTRATOR", "BORECATCHCOND", "CATCHPERM", "DRWCHEMANALYSIS", "DRWCHEMSAMPLE", _
                "DRWFIRM", "DRWFIRMREF", "DRWPLANT", "DRWPLANTINTAKE", "DRWPLANTLANDREG", "DRWSAMPLEREMARK", _
                "FIELDWATCOND", "FIELDWATSOILTYPE", "GRWCHEMANALYSIS", "GRWCHEMSAMPLE", "GRWSAMPLEREMARK", _
                "INTAKECATCHMENT", "MEASURINGSTATION", "PLANTCATCHCOND", "SUPPLANALYSEPARAM", "TREATMENTPLANT", _
                "WATLEVEL", "WATLEVMP", "WRRCATCHMENT", "WRREXPORT", "WRRFEEBILL", "WRRSUPPLY", "WRRWATCOURDRAIN", _
                "WRRWATCOURINFLU"
                Return True

            ' Any unlisted name yields False, and so does Nothing.
            Case Else
                Return False
        End Select

    End Function
#End Region

End Module
