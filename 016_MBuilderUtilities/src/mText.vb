' Holds one configurable text annotation for a feature, loaded from and saved back to a DataRow
' whose column names all start with a shared prefix, and places it into an Eyeshot model. A caller
' constructs it with a feature and row (or calls LoadNew), then calls one of the TextFormat
' overloads to build TextFormatted from a template and values, and then calls Add, which draws
' whatever TextFormatted holds at that moment. Save writes the fields back using the same prefix
' and column names. Option Compare Text makes every string comparison here case-insensitive,
' including the Setup = "UK" checks and the ATTRIBUTE column match.
Option Compare Text

Imports MBuilderUtilities.mUtilities
Imports Utilities.Strings
Imports devDept.Eyeshot
Imports devDept.Geometry
Imports devDept.Graphics

Public Class mText

    ''' <summary>
    ''' Template text. If it is non-empty, TextFormat uses it in place of the text passed in, and
    ''' its {T}, {V}, {V1} and {V2} markers are filled from the arguments.
    ''' </summary>
    Public _Text As String
    Public _Align As Entities.Text.alignmentType
    Public _P As Point3D
    Public _AngleX As Double
    Public _AngleY As Double
    Public _AngleZ As Double
    Public _Height As Double
    Public _Color As Color
    Public _Line As Boolean

    Public _Mask As String
    Public _NullText As String

    ''' <summary>
    ''' The b* flags record which optional columns existed in the row given to LoadNew. Save does
    ''' not read them; it writes every matching column the target row has.
    ''' </summary>
    Public bAlign As Boolean = False
    Public bAngleX As Boolean = False
    Public bAngleY As Boolean = False
    Public bAngleZ As Boolean = False
    Public bHeight As Boolean = False
    Public bColor As Boolean = False
    Public bLine As Boolean = False
    Public bMask As Boolean = False
    Public bNullText As Boolean = False

    ''' <summary>
    ''' Column-name stem. For example, with Prefix "Lbl" the text comes from column "Lbl", the
    ''' alignment from "LblAlign", the offset from "LblX"/"LblY"/"LblZ", and so on.
    ''' </summary>
    Public Prefix As String

    ''' <summary>
    ''' Snapshot of Text taken at the end of LoadNew, so later edits to Text can be compared against
    ''' the loaded value.
    ''' </summary>
    Public Text0 As String
    ''' <summary>
    ''' Output of the last TextFormat call. Add draws this string, so TextFormat must run before
    ''' Add.
    ''' </summary>
    Public TextFormatted As String

    Public MBuilder As mBuilder
    Public MFeature As mFeature

    Public Property Text() As String
        Get
            Text = _Text
        End Get
        Set(Value As String)
            _Text = Value
        End Set
    End Property

    Public Property Align() As Entities.Text.alignmentType
        Get
            Align = _Align
        End Get
        Set(Value As Entities.Text.alignmentType)
            _Align = Value
        End Set
    End Property

    Public Property P() As Point3D
        Get
            P = _P
        End Get
        Set(Value As Point3D)
            _P = Value
        End Set
    End Property

    Public Property AngleX() As Double
        Get
            AngleX = _AngleX
        End Get
        Set(Value As Double)
            _AngleX = Value
        End Set
    End Property

    Public Property AngleY() As Double
        Get
            AngleY = _AngleY
        End Get
        Set(Value As Double)
            _AngleY = Value
        End Set
    End Property

    Public Property AngleZ() As Double
        Get
            AngleZ = _AngleZ
        End Get
        Set(Value As Double)
            _AngleZ = Value
        End Set
    End Property

    Public Property Height() As Double
        Get
            Height = _Height
        End Get
        Set(Value As Double)
            _Height = Value
        End Set
    End Property

    Public Property Color() As Color
        Get
            Color = _Color
        End Get
        Set(Value As Color)
            _Color = Value
        End Set
    End Property

    Public Property Line() As Boolean
        Get
            Line = _Line
        End Get
        Set(Value As Boolean)
            _Line = Value
        End Set
    End Property

    Public Property Mask() As String
        Get
            Mask = _Mask
        End Get
        Set(Value As String)
            _Mask = Value
        End Set
    End Property

    Public Property NullText() As String
        Get
            NullText = _NullText
        End Get
        Set(Value As String)
            _NullText = Value
        End Set
    End Property

    Public Sub New()

    End Sub

    ''' <summary>
    ''' MBuilder is taken from the feature before loading, because TextFormat, TextSetup and Add
    ''' read MBuilder.Setup and MBuilder.RScale.
    ''' </summary>
    Public Sub New(MFeature As mFeature, TRow As DataRow, Prefix As String)
        Me.MFeature = MFeature
        MBuilder = MFeature.MBuilder
        Me.LoadNew(TRow, Prefix)
    End Sub

    ''' <summary>
    ''' Each value is read only when its column exists, so a row can carry any subset of the
    ''' columns. An exception shows a message box, and the fields after the failing column keep
    ''' their previous values.
    ''' </summary>
    Public Sub LoadNew(FRow As DataRow, Prefix As String)
        Try
            Me.Prefix = Prefix
            If FRow.Table.Columns.Contains(Prefix) Then
                Text = nz(FRow.Item(Prefix), "")
            End If


            If FRow.Table.Columns.Contains(Prefix & "Align") Then
                ' The fallback passed to nz differs per column: TopLeft here, 0 for coordinates,
                ' angles and height, False for Line, and an empty string for Mask and NullText.
                Align = nz(FRow.Item(Prefix & "Align"), Entities.Text.alignmentType.TopLeft)
                bAlign = True
            End If

            ' P is always replaced with a new point, so coordinates whose columns are missing stay
            ' at zero rather than keeping an earlier offset.
            P = New Point3D
            If FRow.Table.Columns.Contains(Prefix & "X") Then
                P.X = nz(FRow.Item(Prefix & "X"), 0)
            End If

            If FRow.Table.Columns.Contains(Prefix & "Y") Then
                P.Y = nz(FRow.Item(Prefix & "Y"), 0)
            End If

            If FRow.Table.Columns.Contains(Prefix & "Z") Then
                P.Z = nz(FRow.Item(Prefix & "Z"), 0)
            End If

            If FRow.Table.Columns.Contains(Prefix & "AngleX") Then
                AngleX = nz(FRow.Item(Prefix & "AngleX"), 0)
                bAngleX = True
            End If

            If FRow.Table.Columns.Contains(Prefix & "AngleY") Then
                AngleY = nz(FRow.Item(Prefix & "AngleY"), 0)
                bAngleY = True
            End If

            If FRow.Table.Columns.Contains(Prefix & "AngleZ") Then
                AngleZ = nz(FRow.Item(Prefix & "AngleZ"), 0)
                bAngleZ = True
            End If

            If FRow.Table.Columns.Contains(Prefix & "Height") Then
                Height = nz(FRow.Item(Prefix & "Height"), 0)
                bHeight = True
            End If

            If FRow.Table.Columns.Contains(Prefix & "Color") Then
                ' Color is stored as a packed ARGB integer, and Save writes it back with ToArgb,
                ' so the value round-trips. A missing value falls back to opaque black.
                Color = Color.FromArgb(nz(FRow.Item(Prefix & "Color"), Color.Black.ToArgb()))
                bColor = True
            End If

            If FRow.Table.Columns.Contains(Prefix & "Line") Then
                Line = nz(FRow.Item(Prefix & "Line"), False)
                bLine = True
            End If

            If FRow.Table.Columns.Contains(Prefix & "Mask") Then
                Mask = nz(FRow.Item(Prefix & "Mask"), "")
                bMask = True
            End If

            If FRow.Table.Columns.Contains(Prefix & "NullText") Then
                NullText = nz(FRow.Item(Prefix & "NullText"), "")
                bNullText = True
            End If

            Text0 = Text
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub
    ''' <summary>
    ''' Mirrors LoadNew column by column. String fields go through nulv before being stored, while
    ''' numeric and boolean fields are assigned directly.
    ''' </summary>
    Public Sub Save(TRow As DataRow)
        Try
            If TRow.Table.Columns.Contains(Prefix) Then
                TRow(Prefix) = nulv(Text)
            End If
            If TRow.Table.Columns.Contains(Prefix & "Align") Then
                TRow(Prefix & "Align") = Align
            End If

            If TRow.Table.Columns.Contains(Prefix & "X") Then
                TRow(Prefix & "X") = P.X
            End If

            If TRow.Table.Columns.Contains(Prefix & "Y") Then
                TRow(Prefix & "Y") = P.Y
            End If

            If TRow.Table.Columns.Contains(Prefix & "Z") Then
                TRow(Prefix & "Z") = P.Z
            End If

            If TRow.Table.Columns.Contains(Prefix & "AngleX") Then
                TRow(Prefix & "AngleX") = AngleX
            End If
            If TRow.Table.Columns.Contains(Prefix & "AngleY") Then
                TRow(Prefix & "AngleY") = AngleY
            End If
            If TRow.Table.Columns.Contains(Prefix & "AngleZ") Then
                TRow(Prefix & "AngleZ") = AngleZ
            End If
            If TRow.Table.Columns.Contains(Prefix & "Height") Then
                TRow(Prefix & "Height") = Height
            End If

            If TRow.Table.Columns.Contains(Prefix & "Color") Then
                TRow(Prefix & "Color") = Color.ToArgb
            End If

            If TRow.Table.Columns.Contains(Prefix & "Line") Then
                TRow(Prefix & "Line") = Line
            End If

            If TRow.Table.Columns.Contains(Prefix & "Mask") Then
                TRow(Prefix & "Mask") = nulv(Mask)
            End If

            If TRow.Table.Columns.Contains(Prefix & "NullText") Then
                TRow(Prefix & "NullText") = nulv(NullText)
            End If
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub
    Public Function HasText() As Boolean
        ' Because of Option Compare Text and VB string equality, a Text of Nothing also compares
        ' equal to "", so HasText is False for both.
        HasText = Not Text = ""
    End Function
    ''' <summary>
    ''' Copies values, flags, Prefix and MBuilder, but not MFeature or TextFormatted. On failure it
    ''' shows the message and returns Nothing.
    ''' </summary>
    Public Function Clone() As mText
        Try
            Clone = New mText()

            Clone.Text = Text
            Clone.Text0 = Text0

            Clone.Align = Align
            ' Assigns the same Point3D reference held by P.
            Clone.P = P
            Clone.AngleX = AngleX
            Clone.AngleY = AngleY
            Clone.AngleZ = AngleZ
            Clone.Height = Height
            Clone.Color = Color
            Clone.Line = Line
            Clone.Mask = Mask
            Clone.NullText = NullText

            Clone.bAlign = bAlign
            Clone.bAngleX = bAngleX
            Clone.bAngleY = bAngleY
            Clone.bAngleZ = bAngleZ
            Clone.bHeight = bHeight
            Clone.bColor = bColor
            Clone.bLine = bLine
            Clone.bMask = bMask
            Clone.bNullText = bNullText

            Clone.Prefix = Prefix

            Clone.MBuilder = MBuilder

        Catch ex As Exception
            MsgBox(ex.ToString)
            Clone = Nothing
        End Try
    End Function
    ''' <summary>
    ''' Each value becomes a string: an empty string for DBNull or Nothing, otherwise the Mask
    ''' format if one is set, "0.##" for numbers, or ToString for anything else. For example,
    ''' 3.14159 with no mask becomes "3.14".
    ''' </summary>
    Public Function TextFormat(Text As Object, Value1 As Object, Value2 As Object, Optional ByVal DRow As DataRow = Nothing) As String
        Dim Valuex1 As String
        Dim Valuex2 As String
        Try
            If IsDBNull(Value1) Or IsNothing(Value1) Then
                Valuex1 = ""
            ElseIf Not Mask = "" Then
                Valuex1 = Format(Value1, Mask)
            ElseIf IsNumeric(Value1) Then
                Valuex1 = Format(Value1, "0.##")
            Else
                Valuex1 = Value1.ToString
            End If

            ' With Setup "UK", commas in the formatted value are passed to change to become dots,
            ' so "3,14" would read "3.14".
            If MBuilder.Setup = "UK" Then change(Valuex1, ",", ".")

            If IsDBNull(Value2) Or IsNothing(Value2) Then
                Valuex2 = ""
            ElseIf Not Mask = "" Then
                Valuex2 = Format(Value2, Mask)
            ElseIf IsNumeric(Value2) Then
                Valuex2 = Format(Value2, "0.##")
            Else
                Valuex2 = Value2.ToString
            End If

            If MBuilder.Setup = "UK" Then change(Valuex2, ",", ".")

            If IsDBNull(Text) And IsNothing(Value1) Then
                Text = ""
            ElseIf TypeOf (Text) Is Single Or TypeOf (Text) Is Double Then
                If Not Mask = "" Then
                    Text = Format(Text, Mask)
                Else
                    Text = Format(Text, "0.00")
                End If
                If MBuilder.Setup = "UK" Then
                    Dim TextX As String = Text
                    change(TextX, ",", ".")
                    Text = TextX
                End If
            Else
                Text = CStr(Text)
            End If

            ' Chooses the template. If Me.Text is empty, the incoming Text is the template. If
            ' Me.Text is set, it wins, and {T} receives the incoming Text unless that text already
            ' appears in the template. With neither, the output is just the first value.
            If Text <> "" And Me.Text = "" Then
                TextFormatted = TextSetup(Text)
                change(TextFormatted, "{V1}", Valuex1)
                change(TextFormatted, "{V2}", Valuex2)
            ElseIf Me.Text <> "" Then
                TextFormatted = TextSetup(Me.Text)
                change(TextFormatted, "{V1}", Valuex1)
                change(TextFormatted, "{V2}", Valuex2)
                ' An empty incoming Text makes InStr return a match, so {T} is removed instead of
                ' being filled.
                If InStr(TextFormatted, Text, CompareMethod.Text) > 0 Then
                    change(TextFormatted, "{T}", "")
                Else
                    change(TextFormatted, "{T}", Text)
                End If
            Else
                TextFormatted = Valuex1
            End If
            ' With a data row, column references written as &Name, &[Name], @Name or @[Name] are
            ' filled with that column's value. The loop runs only if an & or @ is present.
            If Not IsNothing(DRow) Then
                If (InStr(TextFormatted, "&", CompareMethod.Text) > 0 OrElse InStr(TextFormatted, "@", CompareMethod.Text) > 0) Then
                    For Each colx As DataColumn In DRow.Table.Columns
                        Dim x As String = colx.ColumnName
                        ' A non-null ATTRIBUTE column removes every "=" from the output, which
                        ' runs before that column's own references are substituted.
                        If x = "ATTRIBUTE" Then
                            If Not IsDBNull(DRow.Item(x)) Then
                                change(TextFormatted, "=", "")
                            End If
                        End If
                        change(TextFormatted, "&" + x, DRow.Item(x).ToString)
                        change(TextFormatted, "&[" + x + "]", DRow.Item(x).ToString)
                        change(TextFormatted, "@" + x, DRow.Item(x).ToString)
                        change(TextFormatted, "@[" + x + "]", DRow.Item(x).ToString)
                    Next
                End If
            End If
            ' Trimming removes the spaces left around a marker such as {T} or {V2} that was
            ' replaced with an empty string.
            TextFormatted = Trim(TextFormatted)
            Return TextFormatted
        Catch ex As Exception
            MsgBox(ex.Message)
            TextFormat = Nothing
        End Try
    End Function
    ''' <summary>
    ''' Single-value form. The one value fills both {V} and {V1}. {V2} and the &amp;/@ column
    ''' references are not handled here.
    ''' </summary>
    Public Function TextFormat(Text As Object, Value As Object) As String
        Try
            Dim Valuex As String
            If IsDBNull(Value) Or IsNothing(Value) Then
                Valuex = ""
            ElseIf Not Mask = "" Then
                Valuex = Format(Value, Mask)
            ElseIf IsNumeric(Value) Then
                Valuex = Format(Value, "0.##")
            Else
                Valuex = Value.ToString
            End If

            If MBuilder.Setup = "UK" Then change(Valuex, ",", ".")

            If IsDBNull(Text) And IsNothing(Value) Then
                Text = ""
            ElseIf TypeOf (Text) Is Single Or TypeOf (Text) Is Double Then
                If Not Mask = "" Then
                    Text = Format(Text, Mask)
                Else
                    Text = Format(Text, "0.00")
                End If
                ' Unlike the two-value overload, Text is passed to change directly while typed as
                ' Object.
                If MBuilder.Setup = "UK" Then change(Text, ",", ".")
            Else
                Text = CStr(Text)
            End If

            If Text <> "" And Me.Text = "" Then
                TextFormatted = TextSetup(Text)
                change(TextFormatted, "{V}", Valuex)
                change(TextFormatted, "{V1}", Valuex)
            ElseIf Me.Text <> "" Then
                TextFormatted = TextSetup(Me.Text)
                change(TextFormatted, "{V}", Valuex)
                change(TextFormatted, "{V1}", Valuex)
                If InStr(TextFormatted, Text, CompareMethod.Text) > 0 Then
                    change(TextFormatted, "{T}", "")
                Else
                    change(TextFormatted, "{T}", Text)
                End If
            Else
                TextFormatted = Valuex
            End If
            TextFormatted = Trim(TextFormatted)
            Return TextFormatted
        Catch ex As Exception
            MsgBox(ex.Message)
            TextFormat = Nothing
        End Try
    End Function
    ''' <summary>
    ''' Without a Setup the text is used as is. Otherwise GetPropertyvalue is asked for the Setup
    ''' entry of the text, with the text itself as the last argument.
    ''' </summary>
    Public Function TextSetup(Text As String) As String
        If MBuilder.Setup = "" Then
            Return Text
        End If
        Return GetPropertyvalue(Text, MBuilder.Setup, Text)
    End Function
    ''' <summary>
    ''' Draws TextFormatted at (x, y, z) plus the offset P, into Block when one is given or else
    ''' into Model. Label mode always adds to Model.Labels.
    ''' </summary>
    Public Sub Add(Model As Model, Block As Block, x As Double, y As Double, z As Double, LayerTextName As String)


        Dim ht As Double = Me.Height
        ' Relative scaling multiplies the height by RScale, clamped to at least 0.2. For example,
        ' Height 2.5 gives 0.5 at RScale 0.1 and 3.75 at RScale 1.5.
        If MFeature.RelativeTextScale Then
            If MBuilder.RScale < 0.2 Then
                ht = 0.2 * Me.Height
            Else
                ht = MBuilder.RScale * Me.Height
            End If
        End If

        Try
            ' NoDisplay and TextOnCurve have empty branches, so nothing is added for them.
            If MFeature.TextDisplayType = mBuilder.TextDisplayType.NoDisplay Then
            ElseIf MFeature.TextDisplayType = mBuilder.TextDisplayType.Text Or MFeature.TextDisplayType = mBuilder.TextDisplayType.Billboard Then
                Dim T As Entities.Text
                If MFeature.Plane = mBuilder.PlaneType.XY Then
                    T = New Entities.Text(Plane.XY, TextFormatted, ht)
                ElseIf MFeature.Plane = mBuilder.PlaneType.XZ Then
                    T = New Entities.Text(Plane.XZ, TextFormatted, ht)
                ElseIf MFeature.Plane = mBuilder.PlaneType.YZ Then
                    T = New Entities.Text(Plane.YZ, TextFormatted, ht)
                Else
                    ' A plane other than XY, XZ or YZ skips drawing entirely, including the leader
                    ' line.
                    Exit Sub
                End If
                T.Alignment = Align
                ' Angles are stored in degrees, and 57.296 converts them to radians, so 90 becomes
                ' about 1.5708. The rotations are applied about X, then Y, then Z, before the
                ' translation, so they turn the text about the origin of its plane rather than
                ' about its final position.
                T.Rotate(AngleX / 57.296, Vector3D.AxisX)
                T.Rotate(AngleY / 57.296, Vector3D.AxisY)
                T.Rotate(AngleZ / 57.296, Vector3D.AxisZ)
                T.Translate(New Vector3D(x + P.X, y + P.Y, z + P.Z))
                T.Color = Color
                T.ColorMethod = Entities.colorMethodType.byLayer
                If MFeature.TextDisplayType = mBuilder.TextDisplayType.Billboard Then
                    T.Billboard = True
                End If
                T.LayerName = LayerTextName
                If Not IsNothing(Block) Then
                    Block.Entities.Add(T)
                Else
                    Model.Entities.Add(T)
                End If
                If Line Then
                    ' The leader runs from the anchor to 70% of the offset. For example, P = (10,
                    ' 0, 0) ends it at x + 7, leaving a gap before the text. A zero offset gives
                    ' zero length, so no line is added.
                    Dim L As New Entities.Line(x, y, z, x + P.X * 0.7, y + P.Y * 0.7, z + P.Z * 0.7)
                    If L.Length > 0 Then
                        SetStyle(L, MFeature.FeatureColor, MFeature.FeatureLineType, MFeature.FeatureLineWeight, MFeature.FeatureMaterial)
                        L.LayerName = LayerTextName
                        If Not IsNothing(Block) Then
                            Block.Entities.Add(L)
                        Else
                            Model.Entities.Add(L, LayerTextName)
                        End If
                    End If
                End If

            ElseIf MFeature.TextDisplayType = mBuilder.TextDisplayType.TextOnCurve Then
            ElseIf MFeature.TextDisplayType = mBuilder.TextDisplayType.Label Then

                Dim LT As Labels.LeaderAndText
                ' Only P.X and P.Y are used here, as the 2D leader offset. The font is fixed at
                ' Tahoma 8.25, and Height, Align and the angles are not applied.
                LT = New Labels.LeaderAndText(New Point3D(x, y, z), TextFormatted, New Font("Tahoma", 8.25F), Color, New Vector2D(P.X, P.Y))

                LT.FillColor = Color.Black
                Model.Labels.Add(LT)
            End If
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

End Class
