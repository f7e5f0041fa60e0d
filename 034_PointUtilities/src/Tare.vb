' Holds one tare's weight, diameter, height, volume and description taken from its DataRow. Load
' copies the columns into the properties, UpdateRow writes them back to the same row, and Delete
' calls DataRow.Delete on it. Under Option Compare Text, FindByTareId compares TareIds without
' regard to case, so a search for "t1" finds a tare whose TareId is "T1".
Option Compare Text
Imports Utilities.Strings

''' <summary>
''' A tare (container or mould) of the laboratory, a row of Tare: its weight, diameter, height and
''' volume, which a classification test takes over for the WTareNo that names it.
''' </summary>
Public Class Tare
    Inherits PointObject

    Public Property TareId As String
    Public Property WTare As Single
    Public Property Diameter As Single
    Public Property Height As Single
    Public Property Volume As Single
    Public Property Description As String

    Public Sub New(DataRow As DataRow)
        Try
            Me.DataRow = DataRow
            Load(DataRow)
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    Public Sub Load(DataRow As DataRow)
        Try
            TareId = nz(DataRow("TareId"), "")
            ' Each numeric column goes through nz with -999, and UpdateRow passes the same -999 to
            ' nulv, so reading and writing use one fallback per column.
            WTare = nz(DataRow("WTare"), -999)
            Diameter = nz(DataRow("Diameter"), -999)
            Height = nz(DataRow("Height"), -999)
            Volume = nz(DataRow("Volume"), -999)
            Description = nz(DataRow("Description"), "")
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    Public Sub UpdateRow()
        Try
            DataRow("TareId") = nulv(TareId, "")
            DataRow("WTare") = nulv(WTare, -999)
            DataRow("Diameter") = nulv(Diameter, -999)
            DataRow("Height") = nulv(Height, -999)
            DataRow("Volume") = nulv(Volume, -999)
            DataRow("Description") = nulv(Description, "")
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    Public Sub Delete()
        Try
            DataRow.Delete()
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    Public Shared Function FindByTareId(TareId As String) As Predicate(Of Tare)
        Return Function(Item As Tare) Item.TareId = TareId
    End Function

End Class
