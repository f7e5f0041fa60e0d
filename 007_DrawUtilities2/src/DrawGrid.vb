' Holds one grid's display settings and moves them to and from a DataRow. Each column name is
' Prefix plus a fixed suffix, so one row can carry several grids under different prefixes. The
' row-based constructor reads only the columns the row's table has and sets a matching b flag for
' each one it finds. Save writes back to the same set of columns and then passes the row to the
' annotation, which uses Prefix & "Annotation" as its own prefix.
Imports Utilities.Strings

Public Class DrawGrid
    Public Display As Boolean
    Public DisplayGridlines, DisplayThickmarks, DisplayAnnotation As Boolean
    Public Interval, ThickmarkLength As Single
    Public StyleId As Integer
    Public DrawStyle As DrawStyle
    Public Timeformat As String
    Public Annotation As DrawTxt

    ''' <summary>
    ''' Each b flag is True only when its column was present in the row given to the constructor;
    ''' otherwise the setting keeps its type default.
    ''' </summary>
    Public bDisplay, bDisplayGridlines, bDisplayThickmarks, bDisplayAnnotation As Boolean
    Public bInterval, bThickmarkLength, bStyleId, bTimeformat, bAnnotation As Boolean

    Public Prefix As String
    Public Draw As Draw
    Public DrawArea As DrawArea

    ''' <summary>
    ''' Builds a grid with no row for code that fills the fields itself; unlike the row-based
    ''' constructor, it always creates a default DrawStyle.
    ''' </summary>
    Public Sub New(DrawArea As DrawArea, Prefix As String)
        Me.DrawArea = DrawArea
        Me.Draw = DrawArea.Draw
        Me.Prefix = Prefix
        Me.Annotation = New DrawTxt(Me.Draw, Prefix & "Annotation")
        Me.DrawStyle = New DrawStyle
    End Sub

    ''' <summary>
    ''' Any exception, such as a value that cannot convert to the field's type, is shown in a
    ''' message box and leaves the object partly filled: fields after the failing one keep their
    ''' defaults, and Annotation may stay Nothing.
    ''' </summary>
    Public Sub New(DrawArea As DrawArea, GRow As DataRow, Prefix As String)
        Try
            Me.DrawArea = DrawArea
            Me.Draw = DrawArea.Draw
            Me.Prefix = Prefix
            If GRow.Table.Columns.Contains(Prefix & "Display") Then
                Me.Display = nz(GRow(Prefix & "Display"), False)
                Me.bDisplay = True
            End If
            If GRow.Table.Columns.Contains(Prefix & "DisplayGridlines") Then
                Me.DisplayGridlines = nz(GRow(Prefix & "DisplayGridlines"), False)
                Me.bDisplayGridlines = True
            End If
            If GRow.Table.Columns.Contains(Prefix & "DisplayThickmarks") Then
                Me.DisplayThickmarks = nz(GRow(Prefix & "DisplayThickmarks"), False)
                Me.bDisplayThickmarks = True
            End If
            If GRow.Table.Columns.Contains(Prefix & "DisplayAnnotation") Then
                Me.DisplayAnnotation = nz(GRow(Prefix & "DisplayAnnotation"), False)
                Me.bDisplayAnnotation = True
            End If
            If GRow.Table.Columns.Contains(Prefix & "Interval") Then
                Me.Interval = nz(GRow(Prefix & "Interval"), False)
                Me.bInterval = True
            End If
            If GRow.Table.Columns.Contains(Prefix & "ThickmarkLength") Then
                Me.ThickmarkLength = nz(GRow(Prefix & "ThickmarkLength"), False)
                Me.bThickmarkLength = True
            End If
            ' This check runs after both columns are read, so a zero or missing thickmark length
            ' turns thickmarks off even when the row says to display them.
            If Me.ThickmarkLength = 0.0F Then
                Me.DisplayThickmarks = False
            End If
            ' DrawStyle is created only here, so when the row has no StyleId column, DrawStyle
            ' stays Nothing.
            If GRow.Table.Columns.Contains(Prefix & "StyleId") Then
                Me.StyleId = nz(GRow(Prefix & "StyleId"), 0)
                Me.bStyleId = True
                Me.DrawStyle = New DrawStyle(Me.Draw.StylesTab, Me.StyleId)
            End If
            If GRow.Table.Columns.Contains(Prefix & "Timeformat") Then
                Me.Timeformat = nz(GRow(Prefix & "Timeformat"), "")
                Me.bTimeformat = True
            End If
            Me.Annotation = New DrawTxt(DrawArea, GRow, Prefix & "Annotation", 0)
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub
    ''' <summary>
    ''' Writes only to columns the row's table has, mirroring the constructor, then lets the
    ''' annotation save its own prefixed columns into the same row; any error goes to a message box.
    ''' </summary>
    Public Sub Save(GRow As DataRow)
        Try
            If GRow.Table.Columns.Contains(Prefix & "Display") Then
                GRow(Prefix & "Display") = Me.Display
            End If
            If GRow.Table.Columns.Contains(Prefix & "DisplayGridlines") Then
                GRow(Prefix & "DisplayGridlines") = Me.DisplayGridlines
            End If
            If GRow.Table.Columns.Contains(Prefix & "DisplayThickmarks") Then
                GRow(Prefix & "DisplayThickmarks") = Me.DisplayThickmarks
            End If
            If GRow.Table.Columns.Contains(Prefix & "DisplayAnnotation") Then
                GRow(Prefix & "DisplayAnnotation") = Me.DisplayAnnotation
            End If
            If GRow.Table.Columns.Contains(Prefix & "Interval") Then
                GRow(Prefix & "Interval") = Me.Interval
            End If
            If GRow.Table.Columns.Contains(Prefix & "ThickmarkLength") Then
                GRow(Prefix & "ThickmarkLength") = Me.ThickmarkLength
            End If
            If Me.ThickmarkLength = 0.0F Then
                Me.DisplayThickmarks = False
            End If
            If GRow.Table.Columns.Contains(Prefix & "StyleId") Then
                GRow(Prefix & "StyleId") = Me.StyleId
            End If
            ' Timeformat is passed through nulv with an empty-string fallback before it is stored.
            If GRow.Table.Columns.Contains(Prefix & "Timeformat") Then
                GRow(Prefix & "Timeformat") = nulv(Me.Timeformat, "")
            End If
            Me.Annotation.Save(GRow)
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub
End Class
