' Defines the option enums and small structures used by the Draw class, plus three routines that
' work from the symbol definition table. Compile wraps the VBCode text and every VB-type symbol
' definition inside a generated class, compiles it in memory and keeps an instance in VBObject.
' DrawDefs and UpdateTextures both replace the shared Doc, SVGElement and DefElement, so whichever
' runs last owns them. DrawDefs fills the defs of one 210 by 297 document with marker and hatch
' definitions. UpdateTextures renders each hatch definition on its own into SVG and PNG files and
' a Base64 column, then saves the table. Option Compare Text makes string comparisons in the file
' ignore case.
Option Compare Text

Imports System.Math
Imports Utilities.Strings
Imports Utilities.Numbers
Imports Utilities.Files
Imports DBUtilities
Imports MetaDataUtilities2
Imports SystemUtilities2.NumberEx
Imports Utilities.Conversion
Imports SystemUtilities2
Imports LogUtilities
Imports MapUtilities2
Imports System.Xml
Imports System.Data.SqlClient
Imports Telerik.Windows.Documents.Extensions
Imports Telerik.Windows.Documents.Fixed

Partial Public Class Draw

    Public Enum SymbolType
        Simple = 0
        Advanced = 1
        Boundary = 2
        Color = 3
        Hatch = 4
        Lithology = 5
    End Enum

    Public Enum TextType
        Fixed = 0
        Scaled = 1
        Lithology = 2
        List = 5
        Table = 6
    End Enum

    Public Enum AxisDirection
        Horizontal = 0
        Vertical = 1
    End Enum

    Public Enum AxisFit
        FixedLengthFixedScale = 0       'Fixed Tick Marks, Fixed Limits, Labels and rotation. length is scaled to fit available length
        FixedLengthVariableScale = 1    'Fixed Tick Marks Fixed Limits, Labels and rotation. Length Fixed Max Length
        VariableLengthFixedScale = 2    'Fixed Tick Marks, Fixed Limits Fixed Labels and rotations. Length Variable 
        FixedLengthMasterScale = 4      'Master Scale Fixed Lenght- Fixed site lenght
        VariableLengthMasterScale = 5   'Master Scale Variable scale - scale resized to fit the site
    End Enum

    Public Enum CircleType
        None = 0
        Line = 1
        Scatter = 2
        ScatterLine = 3
        StepLine = 4
        Arc = 5
        Triangle = 6
    End Enum

    Public Enum CurveType
        Line = 0
        Scatter = 1
        ScatterLine = 2
        StepLine = 3
        Shape = 4
        ShapeDiff = 5
        Atterberg = 6
        Bars = 7
        PrimaryValueOnly = 15
        DependentValueOnly = 16
        LineSegment = 20
        Box = 21
        WKT = 30
    End Enum

    Public Enum LogCurveType
        None = 0
        Line = 1
        Scatter = 2
        ScatterLine = 3
        StepLine = 4
    End Enum

    Public Enum LogLimitType
        None = 0
        GreaterThan = 1
        LowerThan = 0
    End Enum

    Public Enum BreakType
        NoBreak = 0
        Increment = 1
        Position = 2
    End Enum

    Public Enum BubbleScaleType
        ArithmeticScale = 0
        LogarithmicScale = 1
        FixedScale = 2
    End Enum

    Public Enum MapType
        Point = 1
        Area = 2
        Section = 3
    End Enum

    Public Enum SymbolFindByType
        FindBySymbolNo = 1
        FindBySymbolName = 2
        FindBySymbolDef = 5
    End Enum

    ''' <summary>
    ''' These values match the Type column of drSymbolDefs: Compile selects Type=2, DrawDefs imports
    ''' types 1 and 5, and UpdateTextures renders type 5.
    ''' </summary>
    Public Enum SymbolDefType
        Marker = 1
        VB = 2
        Hatch = 5
    End Enum

    Public Enum Align
        None = 0
        BottomLeft = 1
        MiddleLeft = 2
        TopLeft = 3
        BottomCenter = 4
        MiddleCenter = 5
        TopCenter = 6
        BottomRight = 7
        MiddleRight = 8
        TopRight = 9
    End Enum

    Public Enum Anchor
        None = 0
        BottomLeft = 1
        MiddleLeft = 2
        TopLeft = 3
        BottomCenter = 4
        MiddleCenter = 5
        TopCenter = 6
        BottomRight = 7
        MiddleRight = 8
        TopRight = 9
    End Enum

    Public Enum enumStyle
        Frame = 0
        iFrame = 0
    End Enum

    Public Enum ShapeType
        None = 0
        Line = 10
        Rectangle = 20
        Circle = 30
        Connector = 90
        Measure = 92
    End Enum

    Public Structure GridDef
        Public Display As Boolean
        Public V As Single
        Public L As Single
        Public Style As Integer
        Public TInt As String
    End Structure

    Public Structure RectDef
        Public x1 As Single
        Public y1 As Single
        Public x2 As Single
        Public y2 As Single
        Public Style As Integer
    End Structure

#Region " Compile Methods "

    ''' <summary>
    ''' Every snippet in VBCode and in the VB column becomes part of one class body, so each must
    ''' hold member declarations that are valid inside a class. Any compile error sets VBHasError
    ''' and shows a message.
    ''' </summary>
    Public Sub Compile()
        Dim CodeProvider As New Microsoft.VisualBasic.VBCodeProvider
        Dim CodeParameter As New System.CodeDom.Compiler.CompilerParameters
        Dim FullCode As New Text.StringBuilder
        Dim Err As String
        Dim Path As String
        Dim DT As DataTable

        Try

            ' Cleared first so that a failure from an earlier call does not remain flagged after a
            ' successful one.
            VBHasError = False

            Path = IO.Path.GetDirectoryName(System.Reflection.Assembly.GetExecutingAssembly.Location)
            Path = System.AppDomain.CurrentDomain.BaseDirectory
            ' The case-insensitive check keeps a path that already contains \Bin. Otherwise "Bin"
            ' is appended with no separator, which relies on the base directory ending in one, so
            ' C:\App\ becomes C:\App\Bin.
            If InStr(Path, "\Bin", CompareMethod.Text) = 0 Then Path = Path & "Bin"

            With CodeParameter
                .ReferencedAssemblies.Add("System.dll")
                .ReferencedAssemblies.Add("System.data.dll")
                .ReferencedAssemblies.Add("System.Xml.dll")
                .ReferencedAssemblies.Add("System.Drawing.dll")
                ' The project assemblies are loaded from that Bin folder so that the generated
                ' code can use the namespaces it imports below.
                .ReferencedAssemblies.Add(IO.Path.Combine(Path, "MetaDataUtilities2.dll"))
                .ReferencedAssemblies.Add(IO.Path.Combine(Path, "DrawUtilities2.dll"))
                .ReferencedAssemblies.Add(IO.Path.Combine(Path, "Utilities.dll"))
                ' No file is written, so the compiled assembly can only be reached through
                ' CompiledAssembly.
                .GenerateInMemory = True
                .GenerateExecutable = False
            End With

            FullCode.AppendLine("Imports System")
            FullCode.AppendLine("Imports System.Data")
            FullCode.AppendLine("Imports System.Math")
            FullCode.AppendLine("Imports System.Drawing")
            FullCode.AppendLine("Imports Microsoft.VisualBasic")
            FullCode.AppendLine("Imports MetaDataUtilities2")
            FullCode.AppendLine("Imports DrawUtilities2")
            FullCode.AppendLine("Imports DrawUtilities2.Draw")
            FullCode.AppendLine("Imports Utilities.Strings")
            ' The namespace and class names must match the "Dynamic.DynamicLib" string passed to
            ' CreateInstance, or no object is created.
            FullCode.AppendLine("Namespace Dynamic")
            FullCode.AppendLine("Class DynamicLib")
            FullCode.AppendLine()

            ' The text is inserted verbatim between the class header and the symbol snippets.
            FullCode.Append(VBCode)

            DT = PSet.Tables("drSymbolDefs")

            ' Rows whose VB value is null are skipped, and each snippet is preceded by a blank
            ' line so that adjacent snippets do not run together.
            For Each DR As DataRow In DT.Select("Type=2")
                If Not IsDBNull(DR("VB")) Then
                    FullCode.AppendLine()
                    FullCode.AppendLine(DR("VB"))
                End If
            Next

            FullCode.AppendLine()
            FullCode.AppendLine("End Class")
            FullCode.AppendLine("End Namespace")

            Dim compileResult As System.CodeDom.Compiler.CompilerResults = CodeProvider.CompileAssemblyFromSource(CodeParameter, FullCode.ToString)

            ' Error line numbers count from the top of the assembled source, including the
            ' generated Imports and header lines, so the full source is appended to the message to
            ' make them traceable.
            If compileResult.Errors.Count > 0 Then
                Err = ""
                For Each Er As System.CodeDom.Compiler.CompilerError In compileResult.Errors

                    Err = Err & "Line number " & Er.Line &
                            ", Error Number: " & Er.ErrorNumber &
                            ", '" & Er.ErrorText & ";" &
                            vbCrLf
                Next
                Err = Err & vbCrLf & vbCrLf & FullCode.ToString
                VBHasError = True
                MsgBox(Err)
            End If

            ' This is reached even after errors have been shown. Any exception raised here falls
            ' into the Catch, which also sets VBHasError.
            Dim Instance As System.Reflection.Assembly = compileResult.CompiledAssembly
            ' Assembly.CreateInstance returns Nothing when the type is not found, which leaves
            ' VBObject empty.
            VBObject = Instance.CreateInstance("Dynamic.DynamicLib")

        Catch ex As Exception
            MsgBox(ex.ToString)
            VBHasError = True
        End Try
    End Sub

#End Region

    ''' <summary>
    ''' Builds a fresh document so that definitions from a previous call are not kept. Errors are
    ''' swallowed silently, which leaves the defs holding only the rows processed before the
    ''' failure.
    ''' </summary>
    Public Sub DrawDefs()
        Dim DT As DataTable
        Dim D As New XmlDocument

        Try
            Doc = New XmlDocument
            SVGElement = NewSvg(Doc, 210, 297)
            DefElement = NewDefs(Doc, SVGElement)

            DT = PSet.Tables("drSymbolDefs")

            For Each DR In DT.Rows
                ' nz maps a null Type to -1, so rows without a type match neither kind and are
                ' skipped.
                If nz(DR("Type"), -1) = SymbolDefType.Marker Or nz(DR("Type"), -1) = SymbolDefType.Hatch Then
                    If Not IsDBNull(DR("Svg")) Then
                        ' The same XmlDocument is reloaded for each row. Only its first node is
                        ' imported, so the stored Svg must begin with the definition element
                        ' itself rather than a declaration or a comment.
                        D.LoadXml(DR("Svg"))
                        ' ImportNode makes a deep copy owned by Doc, because a node that belongs
                        ' to D cannot be appended to Doc directly.
                        Me.DefElement.AppendChild(Me.Doc.ImportNode(D.FirstChild, True))
                    End If
                End If
            Next

        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Each type 5 row with Svg gets its own document sized from the row. Because Doc and its
    ''' elements are overwritten, any defs built by DrawDefs are gone afterwards.
    ''' </summary>
    Public Sub UpdateTextures()
        Dim D As New XmlDocument
        Dim Width!
        Dim Height!
        Dim SVG$ = ""
        Dim Err$ = ""

        Try


            For Each DR As DataRow In SymbolDefsTab.Rows
                If nz(DR("Type"), -1) = 5 Then
                    If Not IsDBNull(DR("Svg")) Then

                        ' A null size defaults to 6, so a row with Width null and Height 10 gives
                        ' a 6 by 10 document and paper.
                        Width = nz(DR("Width"), 6)
                        Height = nz(DR("Height"), 6)
                        SVG = nz(DR("SVG"), "")

                        Doc = New Xml.XmlDocument
                        SVGElement = NewSvg(Doc, Width, Height)
                        DefElement = NewDefs(Doc, SVGElement)

                        D.LoadXml(DR("Svg"))

                        ' Unlike DrawDefs, the children of the stored root element are placed
                        ' directly in the SVG root, so the tile content is drawn rather than only
                        ' defined.
                        For Each CN As XmlNode In D.FirstChild.ChildNodes
                            SVGElement.AppendChild(Me.Doc.ImportNode(CN, True))
                        Next
                        ' The SVG and PNG files take their names from the row's Def value and
                        ' overwrite any earlier files with the same name in the work path.
                        Doc.Save(Sys.WrkPath + "\" + DR("Def") + ".svg")

                        Dim R As New DrawGDI(Nothing, Doc)

                        ' The paper size is set to the symbol size so that the rendered bitmap
                        ' covers exactly one tile.
                        R.PaperWidth = Width
                        R.PaperHeight = Height

                        Dim BM As Bitmap = R.Bitmap
                        Dim TMP As Image = BM
                        TMP.Save(Sys.WrkPath + "\" + DR("Def") + ".png")

                        ' Writing the column changes the row, so the Save below has the new image
                        ' data to persist.
                        DR("Base64") = Utilities.Images.ImageToBase64String(TMP, System.Drawing.Imaging.ImageFormat.Png)

                    End If
                End If
            Next

            ' Runs once after the loop. Because the Catch is empty, an exception on any row skips
            ' this save and every Base64 value updated before it goes unsaved.
            Me.SymbolDefsTable.Save(Err)

        Catch ex As Exception

        End Try

    End Sub

End Class
