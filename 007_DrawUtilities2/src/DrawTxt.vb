' Option Compare Text makes every plain string comparison in this file ignore case, so Setup
' codes, "Italic" and column names match in any casing. The class holds one text label whose
' settings are read from, and written back to, a DataRow's columns, all named by a shared prefix.
' LoadNew fills the fields and builds a DrawStyle. One of the TextFormat overloads then turns the
' template into TextFormatted by filling value, field and system placeholders, each localised
' through TextSetup. TextWrap can split the result into two lines at MaxWidth, and Extent measures
' its rectangle with the Graphics owned by Draw.
Option Compare Text

Imports DBUtilities
Imports System.Data.SqlClient
Imports System.Drawing.Text
Imports System.Drawing.Drawing2D
Imports System.Windows.Forms.MenuStrip
Imports Utilities

Public Class DrawTxt

    Public Text As String
    ''' <summary>
    ''' Copy of Text taken at the end of LoadNew. TextFormat(Value) restores Text from it on every
    ''' call, so formatting twice starts from the same template.
    ''' </summary>
    Public Text0 As String
    ''' <summary>
    ''' Holds the remainder left by TextWrap after the first line is taken, or "" when wrapping is
    ''' off.
    ''' </summary>
    Public Text2 As String
    ''' <summary>
    ''' Output of the TextFormat overloads and TextFormat2. TextFormat(DataRow) and TextClean read
    ''' and rewrite this field in place, so they only act on what an earlier format call left here.
    ''' </summary>
    Public TextFormatted As String
    Public Anchor As Draw.Anchor
    Public Align As Draw.Align
    ''' <summary>
    ''' Anchor point in drawing units. Extent also uses it in place of a default (0,0) point.
    ''' </summary>
    Public p As PointF
    Public Angle As Single
    Public LineSpace As Single
    Public StyleId As Integer
    Public DrawStyle As DrawStyle
    Public MaxWidth As Single
    Public Wrap As Boolean
    Public Line As Boolean
    Public Stack As Boolean

    ''' <summary>
    ''' Used as a Format pattern for values and for {NOW}/{TIME}. The parameter overload of
    ''' TextFormat uses it as the template itself.
    ''' </summary>
    Public Mask As String
    Public Separator As String
    Public NullText As String

    ''' <summary>
    ''' Each b flag is True only when LoadNew found the matching column. Save ignores the flags and
    ''' checks the row's columns again.
    ''' </summary>
    Public bAnchor As Boolean = False
    Public bAlign As Boolean = False
    Public bAngle As Boolean = False
    Public bLineSpace As Boolean = False
    Public bStyleId As Boolean = False
    Public bMaxWidth As Boolean = False
    Public bWrap As Boolean = False
    Public bLine As Boolean = False
    Public bStack As Boolean = False
    Public bMask As Boolean = False
    Public bSeparator As Boolean = False
    Public bNullText As Boolean = False

    ''' <summary>
    ''' Column-name stem. With Prefix "Title", LoadNew reads Title, TitleAnchor, TitleX,
    ''' TitleStyleId and so on.
    ''' </summary>
    Public Prefix As String

    Dim Draw As Draw
    ''' <summary>
    ''' Set only by the DrawArea constructor. When present, its scales take the place of those on
    ''' Draw in the {HSCALE}-style placeholders.
    ''' </summary>
    Dim DrawArea As DrawArea

    ''' <summary>
    ''' Leaves Draw and DrawStyle unset. Clone relies on this and fills them itself.
    ''' </summary>
    Public Sub New()

    End Sub

    ''' <summary>
    ''' Creates a label with a default DrawStyle and no row data, so StyleId stays 0 and Text0 stays
    ''' Nothing.
    ''' </summary>
    Sub New(ByVal Draw As Draw, ByVal Prefix As String)
        Me.Draw = Draw
        Me.Prefix = Prefix
        DrawStyle = New DrawStyle()

    End Sub


    ''' <summary>
    ''' Takes its settings from TRow. DrawArea stays Nothing, so scale placeholders come from Draw.
    ''' </summary>
    Sub New(ByVal Draw As Draw, ByVal TRow As DataRow, ByVal Prefix As String, Optional DefaultStyleId As Integer = 0)
        Me.Draw = Draw
        LoadNew(TRow, Prefix, DefaultStyleId)
    End Sub

    ''' <summary>
    ''' Draw is taken from the DrawArea, so both refer to the same drawing.
    ''' </summary>
    Sub New(ByVal DrawArea As DrawArea, ByVal TRow As DataRow, ByVal Prefix As String, Optional DefaultStyleId As Integer = 0)
        Me.DrawArea = DrawArea
        Me.Draw = DrawArea.Draw
        LoadNew(TRow, Prefix, DefaultStyleId)
    End Sub

    ''' <summary>
    ''' Reads each optional column only if the table has it, so a missing column leaves that field
    ''' at its current value. Errors are shown in a message box, and the object may then be only
    ''' partly loaded.
    ''' </summary>
    Public Sub LoadNew(ByVal TRow As DataRow, ByVal Prefix As String, Optional DefaultStyleId As Integer = 0)
        Try
            Me.Prefix = Prefix

            If TRow.Table.Columns.Contains(Prefix) Then Text = nz(TRow(Prefix), "")
            If TRow.Table.Columns.Contains(Prefix & "Anchor") Then
                ' A DBNull value falls back to Anchor.None through nz.
                Anchor = nz(TRow(Prefix & "Anchor"), Draw.Anchor.None)
                bAnchor = True
            End If
            If TRow.Table.Columns.Contains(Prefix & "Align") Then
                Align = nz(TRow(Prefix & "Align"), 0)
                bAlign = True
            End If
            If TRow.Table.Columns.Contains(Prefix & "X") Then p.X = nz(TRow(Prefix & "X"), 0)
            If TRow.Table.Columns.Contains(Prefix & "Y") Then p.Y = nz(TRow(Prefix & "Y"), 0)
            If TRow.Table.Columns.Contains(Prefix & "Angle") Then
                Angle = nz(TRow(Prefix & "Angle"), 0)
                bAngle = True
            End If
            If TRow.Table.Columns.Contains(Prefix & "LineSpace") Then
                LineSpace = nz(TRow(Prefix & "LineSpace"), 0)
                bLineSpace = True
            End If
            If TRow.Table.Columns.Contains(Prefix & "StyleId") Then
                ' Both DBNull and values of zero or less give DefaultStyleId. For example, a
                ' stored 0 with default 3 becomes 3. If the column is absent, StyleId keeps its
                ' old value, 0 for a new object.
                StyleId = nz(TRow(Prefix & "StyleId"), DefaultStyleId)
                If StyleId <= 0 Then StyleId = DefaultStyleId
                bStyleId = True
            End If
            If TRow.Table.Columns.Contains(Prefix & "MaxWidth") Then
                ' DBNull gives 9999, a width wide enough that TextWrap rarely splits.
                MaxWidth = nz(TRow(Prefix & "MaxWidth"), 9999)
                bMaxWidth = True
            End If
            If TRow.Table.Columns.Contains(Prefix & "Wrap") Then
                Wrap = nz(TRow(Prefix & "Wrap"), False)
                bWrap = True
            End If
            If TRow.Table.Columns.Contains(Prefix & "Line") Then
                Line = nz(TRow(Prefix & "Line"), False)
                bLine = True
            End If
            If TRow.Table.Columns.Contains(Prefix & "Stack") Then
                Stack = nz(TRow(Prefix & "Stack"), False)
                bStack = True
            End If

            If TRow.Table.Columns.Contains(Prefix & "Mask") Then
                Mask = nz(TRow(Prefix & "Mask"), "")
                bMask = True
            End If
            If TRow.Table.Columns.Contains(Prefix & "Separator") Then
                Separator = nz(TRow(Prefix & "Separator"), "")
                bSeparator = True
            End If

            If TRow.Table.Columns.Contains(Prefix & "NullText") Then
                NullText = nz(TRow(Prefix & "NullText"), "")
                bNullText = True
            End If

            ' The style is looked up in Draw.StylesTab by StyleId, with the inline style string as
            ' the fallback. Then SetAlign brings the style's alignment in line with Align, since
            ' Extent reads the alignment from DrawStyle.
            DrawStyle = New DrawStyle(Draw.StylesTab, StyleId, "", "stroke:none;fill:black;font-size:2.7;font-family:Verdana")
            DrawStyle.SetAlign(Align)
            Text0 = Text

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Writes back only the columns the row's table has. String fields go through nulv with a ""
    ''' fallback.
    ''' </summary>
    Public Sub Save(ByVal TRow As DataRow)
        Try
            If TRow.Table.Columns.Contains(Prefix) Then TRow(Prefix) = nulv(Text, "")
            If TRow.Table.Columns.Contains(Prefix & "Anchor") Then TRow(Prefix & "Anchor") = Anchor
            If TRow.Table.Columns.Contains(Prefix & "Align") Then TRow(Prefix & "Align") = Align
            If TRow.Table.Columns.Contains(Prefix & "X") Then TRow(Prefix & "X") = p.X
            If TRow.Table.Columns.Contains(Prefix & "Y") Then TRow(Prefix & "Y") = p.Y
            If TRow.Table.Columns.Contains(Prefix & "Angle") Then TRow(Prefix & "Angle") = Angle
            If TRow.Table.Columns.Contains(Prefix & "LineSpace") Then TRow(Prefix & "LineSpace") = LineSpace
            If TRow.Table.Columns.Contains(Prefix & "StyleId") Then TRow(Prefix & "StyleId") = StyleId
            If TRow.Table.Columns.Contains(Prefix & "MaxWidth") Then TRow(Prefix & "MaxWidth") = MaxWidth
            If TRow.Table.Columns.Contains(Prefix & "Wrap") Then TRow(Prefix & "Wrap") = Wrap
            If TRow.Table.Columns.Contains(Prefix & "Line") Then TRow(Prefix & "Line") = Line
            If TRow.Table.Columns.Contains(Prefix & "Stack") Then TRow(Prefix & "Stack") = Stack
            If TRow.Table.Columns.Contains(Prefix & "Mask") Then TRow(Prefix & "Mask") = nulv(Mask, "")
            If TRow.Table.Columns.Contains(Prefix & "Separator") Then TRow(Prefix & "Separator") = nulv(Separator, "")
            If TRow.Table.Columns.Contains(Prefix & "NullText") Then TRow(Prefix & "NullText") = nulv(NullText, "")
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    Function HasText() As Boolean
        ' In VB a Nothing string compares equal to "", so this is False for both Nothing and empty
        ' text.
        Return Not (Text = "")
    End Function

    ''' <summary>
    ''' Copies fields one by one into an object made with the parameterless constructor. DrawStyle
    ''' is assigned, not rebuilt.
    ''' </summary>
    Public Function Clone() As DrawTxt
        Try
            Clone = New DrawTxt
            Clone.Text = Text
            Clone.Text0 = Text0
            Clone.Text2 = Text2
            Clone.Anchor = Anchor
            Clone.Align = Align
            Clone.p = p
            Clone.Angle = Angle
            Clone.LineSpace = LineSpace
            Clone.StyleId = StyleId
            Clone.DrawStyle = DrawStyle
            Clone.MaxWidth = MaxWidth
            Clone.Wrap = Wrap
            Clone.Line = Line
            Clone.Stack = Stack

            Clone.Mask = Mask
            Clone.NullText = NullText

            Clone.bAnchor = bAnchor
            Clone.bAlign = bAlign
            Clone.bAngle = bAngle
            Clone.bLineSpace = bLineSpace
            Clone.bStyleId = bStyleId
            Clone.bMaxWidth = bMaxWidth
            Clone.bWrap = bWrap
            Clone.bLine = bLine
            Clone.bStack = bStack
            Clone.bMask = bMask
            Clone.bNullText = bNullText

            Clone.Prefix = Prefix
            Clone.Draw = Draw
        Catch ex As Exception
            MsgBox(ex.ToString)
            Clone = Nothing
        End Try

    End Function

    ''' <summary>
    ''' Keeps Align and the style's alignment in step. Setting the Align field directly would leave
    ''' Extent using the old DrawStyle alignment.
    ''' </summary>
    Sub SetAlign(ByVal Align As Draw.Align)
        Me.Align = Align
        Me.DrawStyle.SetAlign(Align)

    End Sub

    ''' <summary>
    ''' Builds the text for a single value. It first reduces Value to a string, then picks NullText,
    ''' the {V} template or the bare value, and finally fills the brace placeholders taken from the
    ''' drawing.
    ''' </summary>
    Public Function TextFormat(Optional Value As Object = Nothing) As String
        Try

            ' Text is reset from the template so placeholders from the last call are available
            ' again.
            Text = Text0

            Dim ValueString As String
            If IsDBNull(Value) Or IsNothing(Value) Then
                ValueString = ""
            ElseIf Mask <> "" Then
                ValueString = Format(Value, Mask)
                If Draw.Setup = "UK" Or Draw.Setup = "US" Then change(ValueString, ",", ".")
            ElseIf TypeOf Value Is Single OrElse TypeOf Value Is Double Then
                ' Floats get at most two decimals: 3.14159 gives "3.14" and 2.0 gives "2". Under
                ' the UK or US setup, a comma from Format becomes a dot, so "3,14" reads "3.14".
                ValueString = Format(Value, "0.##")
                If Draw.Setup = "UK" Or Draw.Setup = "US" Then change(ValueString, ",", ".")
            Else
                ValueString = Value.ToString()
            End If

            If (ValueString = "" And bNullText And NullText <> "") Then
                TextFormatted = TextSetup(NullText)
            ElseIf Text <> "" Then
                TextFormatted = TextSetup(Text)
                ' A template that expects a value but gets none becomes blank rather than showing
                ' an empty slot.
                If InStr(TextFormatted, "{V}", CompareMethod.Text) > 0 AndAlso ValueString = "" Then
                    TextFormatted = ""
                Else
                    change(TextFormatted, "{V}", ValueString)
                End If
            Else
                TextFormatted = TextSetup(ValueString)
            End If

            ' The brace tokens are only replaced when the text contains a "{".
            If InStr(TextFormatted, "{", CompareMethod.Text) > 0 Then
                If IsNothing(DrawArea) Then
                    ' Scale is shown as 1:(1000/scale) rounded. For example, HorzScale 2 gives
                    ' "1:500" and 0.5 gives "1:2000".
                    change(TextFormatted, "{HSCALE}", "1:" & Format(1000 / Draw.HorzScale, "0"))
                    change(TextFormatted, "{VSCALE}", "1:" & Format(1000 / Draw.VertScale, "0"))
                    change(TextFormatted, "{XSCALE}", "1:" & Format(1000 / Draw.HorzScale, "0"))
                    change(TextFormatted, "{YSCALE}", "1:" & Format(1000 / Draw.VertScale, "0"))
                Else
                    change(TextFormatted, "{HSCALE}", "1:" & Format(1000 / DrawArea.HorzScale, "0"))
                    change(TextFormatted, "{VSCALE}", "1:" & Format(1000 / DrawArea.VertScale, "0"))
                    change(TextFormatted, "{XSCALE}", "1:" & Format(1000 / DrawArea.HorzScale, "0"))
                    change(TextFormatted, "{YSCALE}", "1:" & Format(1000 / DrawArea.VertScale, "0"))
                End If
                change(TextFormatted, "{PSET}", Draw.Drawing)
                change(TextFormatted, "{PLOTSETUP}", Draw.Drawing)
                change(TextFormatted, "{DRAWING}", Draw.Drawing)
                change(TextFormatted, "{VERSION}", Draw.Sys.Version)

                ' Mask, when set, also formats the {NOW} and {TIME} stamps.
                If Mask = "" Then
                    change(TextFormatted, "{NOW}", Now)
                    change(TextFormatted, "{TIME}", Now)
                Else
                    change(TextFormatted, "{NOW}", Format(Now, Mask))
                    change(TextFormatted, "{TIME}", Format(Now, Mask))
                End If
                change(TextFormatted, "{DATE}", Format(Now, "Short Date"))
                change(TextFormatted, "{DBShort}", Draw.DBShort)
            End If

            ' Only a Nothing result falls back to NullText here. An empty string stays empty.
            If bNullText And IsNothing(TextFormatted) Then TextFormatted = TextSetup(NullText)

            TextFormatted = Trim(TextFormatted)
            TextFormat = TextFormatted
            Return TextFormat
        Catch ex As Exception
            MsgBox(ex.ToString)
            Return ""
        End Try
    End Function

    Public Function TextFormat(Parameter1 As Object, Value1 As Object, Optional Parameter2 As Object = "", Optional Value2 As Object = "", Optional Parameter3 As Object = "", Optional Value3 As String = "", Optional Parameter4 As Object = "", Optional Value4 As Object = "", Optional Parameter5 As Object = "", Optional Value5 As Object = "") As String

        Dim str As String

        Try

            str = TextSetup(nz(Mask, Text))
            change(str, "&" + Parameter1, Value1)
            change(str, "&[" + Parameter1 + "]", Value1)
            change(str, "&" + Parameter2, Value2)
            change(str, "&[" + Parameter2 + "]", Value2)
            change(str, "&" + Parameter3, Value3)
            change(str, "&[" + Parameter3 + "]", Value3)
            change(str, "&" + Parameter4, Value4)
            change(str, "&[" + Parameter4 + "]", Value4)
            change(str, "&" + Parameter5, Value5)
            change(str, "&[" + Parameter5 + "]", Value5)

            change(str, "@" + Parameter1, Value1)
            change(str, "@[" + Parameter1 + "]", Value1)
            change(str, "@" + Parameter2, Value2)
            change(str, "@[" + Parameter2 + "]", Value2)
            change(str, "@" + Parameter3, Value3)
            change(str, "@[" + Parameter3 + "]", Value3)
            change(str, "@" + Parameter4, Value4)
            change(str, "@[" + Parameter4 + "]", Value4)
            change(str, "@" + Parameter5, Value5)
            change(str, "@[" + Parameter5 + "]", Value5)

            TextFormatted = str
            TextFormatted = Trim(TextFormatted)
            If bNullText And IsNothing(TextFormatted) Then TextFormatted = TextSetup(NullText)

        Catch ex As Exception
            MsgBox(ex.ToString)
            Return ""
        End Try
        Return str
    End Function

    Public Function TextFormat(DRow As DataRow) As String

        Dim ValueString As String = ""

        Try

            If InStr(TextFormatted, "&", CompareMethod.Text) > 0 Or InStr(TextFormatted, "@", CompareMethod.Text) > 0 Then

                For Each Col As DataColumn In DRow.Table.Columns

                    Dim Fi As String = Col.ColumnName

                    ' A non-null ATTRIBUTE column strips every "=" from the text before
                    ' substitution continues.
                    If Fi = "ATTRIBUTE" AndAlso Not IsDBNull(DRow(Fi)) Then change(TextFormatted, "=", "")

                    If IsDBNull(DRow(Fi)) Then
                        ' A null field shows the localised NullText rather than nothing.
                        ValueString = TextSetup(NullText)
                    ElseIf Mask <> "" Then
                        Dim dt As DataTable = DRow.Table
                        ' Mask only applies to integer and floating columns. Other column types
                        ' use ToString even when a Mask is set.
                        If dt.Columns(Fi).DataType Is GetType(Integer) OrElse dt.Columns(Fi).DataType Is GetType(Short) OrElse dt.Columns(Fi).DataType Is GetType(Long) Then
                            ValueString = Format(DRow(Fi), Mask)
                        ElseIf dt.Columns(Fi).DataType Is GetType(Single) OrElse dt.Columns(Fi).DataType Is GetType(Double) Then
                            ValueString = Format(DRow(Fi), Mask)
                        Else
                            ValueString = DRow(Fi).ToString()
                        End If

                    Else
                        ValueString = DRow(Fi).ToString()
                    End If

                    change(TextFormatted, "&" & Fi, ValueString)
                    change(TextFormatted, "&[" & Fi & "]", ValueString)
                    change(TextFormatted, "@" & Fi, ValueString)
                    change(TextFormatted, "@[" & Fi & "]", ValueString)
                Next Col

            End If

            If bNullText And IsNothing(TextFormatted) Then TextFormatted = TextSetup(NullText)
            TextFormatted = Trim(TextFormatted)
            TextFormat = Trim(TextFormatted)
        Catch ex As Exception
            MsgBox(ex.Message)
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' Combines a caller-supplied text (T) and value (V). The parameter Text shadows the field, so
    ''' Me.Text is the stored template. An optional DRow then gets column substitution through
    ''' TextFormat(DataRow).
    ''' </summary>
    Public Function TextFormat2(Text As Object, Value As Object, Optional DRow As DataRow = Nothing) As String
        Dim ValueString As String
        Try

            If IsDBNull(Value) Or IsNothing(Value) Then
                ValueString = ""
            ElseIf Mask <> "" Then
                ValueString = Format(Value, Mask)
            Else
                If IsNumeric(Value) Then
                    ' Any numeric-looking value, including a numeric string, gets at most two
                    ' decimals here. Only the UK setup turns commas into dots in this method.
                    ValueString = Format(Value, "0.##")
                Else
                    ValueString = Value.ToString()
                End If
            End If
            If Draw.Setup = "UK" Then change(ValueString, ",", ".")

            If IsDBNull(Text) And IsNothing(Value) Then
                Text = ""
            ElseIf TypeOf Text Is Single Or TypeOf Text Is Double Then
                If Mask <> "" Then
                    Text = Format(Text, Mask)
                Else
                    ' Floating text values get exactly two decimals, so 2.5 becomes "2.50".
                    Text = Format(Text, "0.00")
                End If
                If Draw.Setup = "UK" Then change(Text, ",", ".")
            Else
                Text = CType(Text, String)
            End If

            ' The stored template wins whenever it is non-empty. A passed text is used on its own
            ' only when no template exists.
            If Text <> "" And Me.Text = "" Then
                TextFormatted = TextSetup(Text)
                change(TextFormatted, "{V}", ValueString)
            ElseIf Me.Text <> "" Then
                TextFormatted = TextSetup(Me.Text)
                change(TextFormatted, "{V}", ValueString)
                ' If the filled template already contains the passed text, {T} is removed so the
                ' same words are not printed twice.
                If InStr(TextFormatted, Text, CompareMethod.Text) > 0 Then
                    change(TextFormatted, "{T}", "")
                Else
                    change(TextFormatted, "{T}", Text)
                End If
            Else
                TextFormatted = ValueString
            End If

            If Not IsNothing(DRow) Then
                TextFormat(DRow)
            End If

            TextFormatted = Trim(TextFormatted)
            Return TextFormatted

        Catch ex As Exception
            MsgBox(ex.Message)
            Return Nothing
        End Try

    End Function


    ''' <summary>
    ''' Blanks TextFormatted when a placeholder is left unfilled: a {V}, or a first &amp; or @
    ''' followed by anything but a space. "A &amp; B" survives, but "&amp;Name" or a trailing
    ''' "&amp;" clears the text. Only the first &amp; and the first @ are checked.
    ''' </summary>
    Public Sub TextClean()
        Try
            If InStr(TextFormatted, "{V}", CompareMethod.Text) > 0 Then TextFormatted = ""
            Dim idx As Integer = InStr(TextFormatted, "&", CompareMethod.Text)
            If idx > 0 AndAlso Mid(TextFormatted, idx + 1, 1) <> " " Then TextFormatted = ""
            idx = InStr(TextFormatted, "@", CompareMethod.Text)
            If idx > 0 AndAlso Mid(TextFormatted, idx + 1, 1) <> " " Then TextFormatted = ""

        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' When Wrap is on and MaxWidth is positive, splits the text into a first line that fits
    ''' MaxWidth and a remainder in Text2. Text and TextFormatted both become the first line. Width
    ''' is measured in millimetres with Draw.Graphics.
    ''' </summary>
    Public Sub TextWrap()
        Dim fnt As Font = Nothing
        Dim fntSize As SizeF = New SizeF()
        Try
            If MaxWidth > 0 And Wrap Then

                ' Split is called before the font properties are read. A zero font size leaves the
                ' texts and Text2 unchanged.
                DrawStyle.Split()
                If DrawStyle.FontSizeValue = 0 Then
                    Exit Sub
                End If

                If DrawStyle.FontStyle = "Italic" Then
                    fnt = New Font(DrawStyle.FontFamily, CSng(DblValue(DrawStyle.FontSizeValue)), FontStyle.Italic, GraphicsUnit.Millimeter)
                Else
                    fnt = New Font(DrawStyle.FontFamily, CSng(DblValue(DrawStyle.FontSizeValue)), FontStyle.Regular, GraphicsUnit.Millimeter)
                End If


                Dim tx As String = nz(TextFormatted, Text)
                Dim st As String = tx
                ' This looks for the two characters backslash and n as a manual break. If the part
                ' before them fits, it is used as the first line; if not, the whole string, marker
                ' included, goes to the separator search.
                Dim ix As Integer = InStr(tx, "\n", CompareMethod.Text)
                Dim tx0 As String
                Dim tx2 As String
                Dim found As Boolean
                If ix > 0 Then
                    tx0 = Trim(Mid(tx, 1, ix - 1))
                    tx2 = Trim(Mid(tx, ix + 2))
                    fntSize = Draw.Graphics.MeasureString(tx0, fnt)
                    If fntSize.Width < MaxWidth Then GoTo 100
                End If

                tx0 = tx
                tx2 = ""
                fntSize = Draw.Graphics.MeasureString(tx, fnt)
                ' Searching starts at the second-to-last character, so a trailing separator is
                ' never a break point.
                Dim ps As Integer = tx.Length - 1
                ' Each pass moves the break to the next separator on the left and measures again.
                ' For "North wall section", the first try gives "North wall" / "section"; if that
                ' is still too wide, the next gives "North" / "wall section". The loop stops once
                ' the line fits or no separator is left.
                Do While fntSize.Width > MaxWidth
                    found = False
                    For ix = ps To 1 Step -1
                        If InStr(" ,;:/-", Mid(tx, ix, 1), CompareMethod.Text) > 0 Then
                            ' The separator stays on the first line. Trim only drops spaces, so a
                            ' comma or hyphen remains visible.
                            tx0 = Trim(Mid(tx, 1, ix))
                            ' The remainder is always cut from the full string, so Text2 holds
                            ' everything after the chosen break.
                            tx2 = Mid(tx, ix + 1)
                            ps = ix - 1
                            found = True
                            Exit For
                        End If
                    Next
                    fntSize = Draw.Graphics.MeasureString(tx0, fnt)
                    If Not found Then Exit Do
                Loop
100:
                Text = tx0
                TextFormatted = tx0
                Text2 = tx2

                fnt.Dispose()
            Else
                Text2 = ""
            End If

        Catch ex As Exception
            MsgBox(ex.ToString)
            Exit Sub
        Finally

        End Try

    End Sub

    ''' <summary>
    ''' Measures Text at point p.
    ''' </summary>
    Public Function Extent() As RectangleF
        Return Extent(Nothing, "")
    End Function

    Public Function Extent(tp As PointF) As RectangleF
        Return Extent(tp, "")
    End Function

    ''' <summary>
    ''' Returns the rectangle the text covers at tp. Only angles 0, 90, 180 and 270 give a sized
    ''' rectangle; any other angle returns an empty one. After an error it also returns an empty
    ''' rectangle, and the font is disposed in every case.
    ''' </summary>
    Public Function Extent(tp As PointF, TextString As String) As RectangleF

        Dim fnt As Font = Nothing

        Dim FontSize As SizeF = New SizeF()
        Dim rec As RectangleF = New RectangleF()
        Try

            If DrawStyle.FontSizeValue = 0 Then
                Return New RectangleF()
            End If

            ' A PointF compares equal to Nothing when it is (0,0), so an explicit origin is also
            ' replaced by p.
            If tp = Nothing Then tp = p
            If TextString = "" Then TextString = Text

            If DrawStyle.FontStyle = "Italic" Then
                fnt = New Font(DrawStyle.FontFamily, CSng(DblValue(DrawStyle.FontSizeValue)), FontStyle.Italic, GraphicsUnit.Millimeter)
            Else
                fnt = New Font(DrawStyle.FontFamily, CSng(DblValue(DrawStyle.FontSizeValue)), FontStyle.Regular, GraphicsUnit.Millimeter)
            End If

            FontSize = Draw.Graphics.MeasureString(TextString, fnt)

            If Angle = 0 Then
                ' BaselineShiftValue moves the box by that fraction of the line height. At 180
                ' degrees the sign is reversed.
                rec.Y = tp.Y + -1 * DrawStyle.BaselineShiftValue * FontSize.Height
                ' Only the left, center or right part of the alignment matters; the top, middle
                ' and bottom variants of one column give the same box. For example, width 40
                ' centered at X 100 gives rec.X 80.
                If DrawStyle.Align = Draw.Align.BottomLeft Or DrawStyle.Align = Draw.Align.MiddleLeft Or DrawStyle.Align = Draw.Align.TopLeft Or DrawStyle.Align = Draw.Align.None Then
                    rec.X = tp.X
                ElseIf DrawStyle.Align = Draw.Align.BottomCenter Or DrawStyle.Align = Draw.Align.MiddleCenter Or DrawStyle.Align = Draw.Align.TopCenter Then
                    rec.X = tp.X - FontSize.Width / 2
                ElseIf DrawStyle.Align = Draw.Align.BottomRight Or DrawStyle.Align = Draw.Align.MiddleRight Or DrawStyle.Align = Draw.Align.TopRight Then
                    rec.X = tp.X - FontSize.Width
                End If
                rec.Width = FontSize.Width
                rec.Height = FontSize.Height

            ElseIf Angle = 90 Then
                ' Vertical text swaps the measured width and height, and the alignment then shifts
                ' Y instead of X.
                rec.X = tp.X + -1 * DrawStyle.BaselineShiftValue * FontSize.Height
                If DrawStyle.Align = Draw.Align.BottomLeft Or DrawStyle.Align = Draw.Align.MiddleLeft Or DrawStyle.Align = Draw.Align.TopLeft Or DrawStyle.Align = Draw.Align.None Then
                    rec.Y = tp.Y
                ElseIf DrawStyle.Align = Draw.Align.BottomCenter Or DrawStyle.Align = Draw.Align.MiddleCenter Or DrawStyle.Align = Draw.Align.TopCenter Then
                    rec.Y = tp.Y - FontSize.Width / 2
                ElseIf DrawStyle.Align = Draw.Align.BottomRight Or DrawStyle.Align = Draw.Align.MiddleRight Or DrawStyle.Align = Draw.Align.TopRight Then
                    rec.Y = tp.Y - FontSize.Width
                End If
                rec.Width = FontSize.Height
                rec.Height = FontSize.Width

            ElseIf Angle = 180 Then
                rec.Y = tp.Y + DrawStyle.BaselineShiftValue * FontSize.Height
                If DrawStyle.Align = Draw.Align.BottomLeft Or DrawStyle.Align = Draw.Align.MiddleLeft Or DrawStyle.Align = Draw.Align.TopLeft Or DrawStyle.Align = Draw.Align.None Then
                    rec.X = tp.X
                ElseIf DrawStyle.Align = Draw.Align.BottomCenter Or DrawStyle.Align = Draw.Align.MiddleCenter Or DrawStyle.Align = Draw.Align.TopCenter Then
                    rec.X = tp.X - FontSize.Width / 2
                ElseIf DrawStyle.Align = Draw.Align.BottomRight Or DrawStyle.Align = Draw.Align.MiddleRight Or DrawStyle.Align = Draw.Align.TopRight Then
                    rec.X = tp.X - FontSize.Width
                End If
                rec.Width = FontSize.Width
                rec.Height = FontSize.Height

            ElseIf Angle = 270 Then
                rec.X = tp.X + -1 * DrawStyle.BaselineShiftValue * FontSize.Height
                If DrawStyle.Align = Draw.Align.BottomLeft Or DrawStyle.Align = Draw.Align.MiddleLeft Or DrawStyle.Align = Draw.Align.TopLeft Or DrawStyle.Align = Draw.Align.None Then
                    rec.Y = tp.Y
                ElseIf DrawStyle.Align = Draw.Align.BottomCenter Or DrawStyle.Align = Draw.Align.MiddleCenter Or DrawStyle.Align = Draw.Align.TopCenter Then
                    rec.Y = tp.Y - FontSize.Width / 2
                ElseIf DrawStyle.Align = Draw.Align.BottomRight Or DrawStyle.Align = Draw.Align.MiddleRight Or DrawStyle.Align = Draw.Align.TopRight Then
                    rec.Y = tp.Y - FontSize.Width
                End If
                rec.Width = FontSize.Height
                rec.Height = FontSize.Width

            End If

            Return rec

        Catch ex As Exception
            MsgBox(ex.ToString)
        Finally
            If Not IsNothing(fnt) Then fnt.Dispose()
        End Try

    End Function

    ''' <summary>
    ''' Picks the Draw.Setup language entry out of a multi-language text, with fallbacks. With no
    ''' setup, the text is returned unchanged. An empty entry falls back as follows: DK uses the
    ''' whole text; UK, SE, NO and DE use the DK entry, or else the whole text; US uses the UK
    ''' entry, or else the whole text.
    ''' </summary>
    Public Function TextSetup(Text As String) As String

        Dim str = ""

        If Draw.Setup = "" Then
            Return Text
        Else
            ' Any other setup code with no entry of its own returns "" here, since none of the
            ' fallback branches match it.
            str = GetPropertyvalue(Text, Draw.Setup, "")

            If Draw.Setup = "DK" AndAlso str = "" Then
                str = Text
            ElseIf Draw.Setup = "UK" AndAlso str = "" Then
                str = GetPropertyvalue(Text, "DK", Text)
            ElseIf Draw.Setup = "SE" AndAlso str = "" Then
                str = GetPropertyvalue(Text, "DK", Text)
            ElseIf Draw.Setup = "NO" AndAlso str = "" Then
                str = GetPropertyvalue(Text, "DK", Text)
            ElseIf Draw.Setup = "DE" AndAlso str = "" Then
                str = GetPropertyvalue(Text, "DK", Text)
            ElseIf Draw.Setup = "US" AndAlso str = "" Then
                str = GetPropertyvalue(Text, "UK", Text)
            End If

            Return str
        End If

    End Function

End Class
