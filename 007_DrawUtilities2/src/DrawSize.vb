' Represents one row of drSizes: a named page size, an outer and an inner frame rectangle, and a
' page width and height. An instance is built either from an existing DataRow or by the
' one-argument constructor, which inserts a "New Size" row and then loads it. Copy, Delete and
' Save each query drSizes again by the current SizeId through Draw.ConnectDraw and write changes
' back with dbTable.Save, so Draw and SizeId must be set before they are called. Failures appear
' as message boxes, and Copy returns Nothing when it fails.
Option Strict Off
Option Explicit On

Imports System.Data.SqlClient
Imports DBUtilities
Imports Utilities
Imports MapUtilities2
Imports MetaDataUtilities2
Imports SystemUtilities2
Imports LogUtilities

Public Class DrawSize

    Public SizeId As Guid
    Public Size As String
    Public OuterFrame As DrawRect
    Public InnerFrame As DrawRect

    Public PageWidth As Single
    Public PageHeight As Single

    Public Draw As Draw

    Sub New(Draw As Draw, SRow As DataRow)

        Me.Draw = Draw

        LoadNew(SRow)

    End Sub
    Sub LoadNew(SRow As DataRow)

        Try

            With Me
                .SizeId = nz(SRow.Item("SizeId"), Guid.Empty)
                .Size = nz(SRow.Item("Size"), "")
                ' The corners come from xo1,yo1 (p1) and xo2,yo2 (p2), and the inner frame uses
                ' the xi/yi columns the same way; Save writes them back from p1 and p2.
                .OuterFrame = New DrawRect(Draw, nz(SRow.Item("xo1"), 0), nz(SRow.Item("yo1"), 0), nz(SRow.Item("xo2"), 0), nz(SRow.Item("yo2"), 0), 0)
                .InnerFrame = New DrawRect(Draw, nz(SRow.Item("xi1"), 0), nz(SRow.Item("yi1"), 0), nz(SRow.Item("xi2"), 0), nz(SRow.Item("yi2"), 0), 0)
                ' -999 is the default for a missing page dimension, and Save uses the same
                ' default.
                .PageWidth = nz(SRow.Item("PageWidth"), -999)
                .PageHeight = nz(SRow.Item("PageHeight"), -999)
            End With

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try

    End Sub
    ''' <summary>
    ''' SizeId has not been assigned yet when the query runs, so it is still Guid.Empty; the query
    ''' only opens drSizes so that a new row can be appended to it.
    ''' </summary>
    Sub New(Draw As Draw)

        Dim SQL As String
        Dim ErrorString As String
        Dim DRow As DataRow
        Dim DT As DataTable
        Dim DBT As dbTable

        ErrorString = ""

        Try

            Me.Draw = Draw

            SQL = "Select * from drSizes where SizeId = {" & SizeId.ToString & "}"
            DBT = New dbTable(Draw.ConnectDraw, SQL, "drSizes", True, False, ErrorString)

            DT = DBT.DataTable
            ' The new row gets only a fresh Guid and the name "New Size", so LoadNew falls back to
            ' its defaults for every frame and page column.
            DRow = DT.NewRow
            DRow.Item("SizeId") = Guid.NewGuid
            DRow.Item("Size") = "New Size"
            DT.Rows.Add(DRow)

            DBT.Save(ErrorString)

            ' Loading the saved row makes this instance carry the new SizeId that Save, Copy and
            ' Delete will look up.
            LoadNew(DRow)

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try

    End Sub
    Function Copy() As DrawSize

        Dim SQL As String
        Dim ErrorString As String
        Dim DRow, DRowN As DataRow
        Dim DT As DataTable
        Dim DBT As dbTable

        ErrorString = ""

        Try

            SQL = "Select * from drSizes where SizeId = {" & SizeId.ToString & "}"
            DBT = New dbTable(Draw.ConnectDraw, SQL, "drSizes", True, False, ErrorString)

            DT = DBT.DataTable

            If DT.Rows.Count > 0 Then

                DRow = DT.Rows.Item(0)
                DRowN = DT.NewRow
                ' All column values are copied, then SizeId is replaced so the copy has its own
                ' key, and " Copy" is appended to the name, so "A4" becomes "A4 Copy".
                DRowN.ItemArray = DRow.ItemArray
                DRowN.Item("SizeId") = Guid.NewGuid
                DRowN.Item("Size") += " Copy"
                DT.Rows.Add(DRowN)

                DBT.Save(ErrorString)

                ' The new row is wrapped in a new DrawSize that shares this Draw; this instance is
                ' not changed.
                Return New DrawSize(Draw, DRowN)

            Else

                ' Nothing is returned when no stored row matches the current SizeId.
                Return Nothing

            End If

        Catch ex As Exception
            MsgBox(ex.ToString)
            Return Nothing
        End Try

    End Function
    Sub Delete()

        Dim SQL As String
        Dim ErrorString As String
        Dim DRow As DataRow
        Dim DT As DataTable
        Dim DBT As dbTable

        ErrorString = ""

        Try

            SQL = "Select * from drSizes where SizeId = {" & SizeId.ToString & "}"
            DBT = New dbTable(Draw.ConnectDraw, SQL, "drSizes", True, False, ErrorString)

            DT = DBT.DataTable
            ' Rows are only marked as deleted here; they leave the database at DBT.Save, and this
            ' instance keeps its fields.
            For Each DRow In DT.Rows
                DRow.Delete()
            Next

            DBT.Save(ErrorString)

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try

    End Sub
    Sub Save()

        Dim SQL As String
        Dim ErrorString As String
        Dim DRow As DataRow
        Dim DT As DataTable
        Dim DBT As dbTable

        ErrorString = ""

        Try

            SQL = "Select * from drSizes where SizeId = {" & SizeId.ToString & "}"
            DBT = New dbTable(Draw.ConnectDraw, SQL, "drSizes", True, False, ErrorString)

            DT = DBT.DataTable
            ' Only an existing row is updated; Save does not insert one when none matches.
            For Each DRow In DT.Rows
                DRow.Item("SizeId") = nulv(SizeId, Guid.Empty)
                DRow.Item("Size") = nulv(Size, "")
                ' OuterFrame and InnerFrame must be set; if either is Nothing, the exception is
                ' caught and shown, and nothing is saved.
                DRow.Item("xo1") = OuterFrame.p1.X
                DRow.Item("yo1") = OuterFrame.p1.Y
                DRow.Item("xo2") = OuterFrame.p2.X
                DRow.Item("yo2") = OuterFrame.p2.Y
                DRow.Item("xi1") = InnerFrame.p1.X
                DRow.Item("yi1") = InnerFrame.p1.Y
                DRow.Item("xi2") = InnerFrame.p2.X
                DRow.Item("yi2") = InnerFrame.p2.Y
                DRow.Item("PageWidth") = nulv(PageWidth, -999)
                DRow.Item("PageHeight") = nulv(PageHeight, -999)
            Next

            DBT.Save(ErrorString)

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try

    End Sub
    ''' <summary>
    ''' Returns a closure over SizeId that can be used with methods such as List(Of DrawSize).Find
    ''' or FindAll.
    ''' </summary>
    Shared Function FindBySizeId(SizeId As Guid) As Predicate(Of DrawSize)

        Return Function(DrawSize As DrawSize) SizeId = DrawSize.SizeId

    End Function

End Class
