' Reads a LandXML file into a DataSet of flat tables. It loads the document, takes the first
' LandXML element and branches on its children. An Alignments child yields Alignments, CoordGeom
' and Profiles tables, with one row per alignment and one per Line segment holding its length and
' rounded end coordinates. A Surfaces child yields Surfaces, Breaklines and PntList3D tables, with
' one row per breakline and one per 3D point, each point paired with chainage, bearing and radius
' values from the breakline's Feature properties. Rows are tied together by shared text key
' columns rather than DataRelations, and Option Compare Text makes every name and label test
' case-insensitive.
Option Compare Text

Imports System.Xml

Public Class ImportLandXML

    ''' <summary>
    ''' Holds only the tables for sections actually met. A second Alignments or Surfaces element
    ''' would add a table with a name already in use, which the DataSet rejects with an exception
    ''' caught below.
    ''' </summary>
    Public DSet As New DataSet
    Public Filename As String

    Public Sub New(ByVal Filename As String)
        Dim Doc As New XmlDocument
        ' With no resolver, external DTDs and entities referenced by the file are not fetched
        ' while loading.
        Doc.XmlResolver = Nothing
        Try
            Doc.Load(Filename)
            Dim LxmlNodes As XmlNodeList = Doc.GetElementsByTagName("LandXML")
            ' A file without a LandXML element returns here with DSet empty and no message.
            If LxmlNodes.Count = 0 Then Exit Sub
            Dim LxmlNode As XmlNode = LxmlNodes(0)

            For Each Node As XmlNode In LxmlNode.ChildNodes
                If Node.Name = "Alignments" Then
                    ' Tables are created as soon as the section is met, before its children are
                    ' read, so an Alignments element with no children still yields three empty
                    ' tables.
                    Dim AlignmentsTable As New DataTable("Alignments")
                    AlignmentsTable.Columns.Add("Alignment", System.Type.GetType("System.String"))
                    AlignmentsTable.Columns.Add("Desc", System.Type.GetType("System.String"))
                    DSet.Tables.Add(AlignmentsTable)

                    ' Only Line rows are written, and they set just Alignment, Sequence, Segment,
                    ' Length, X1, Y1, X2 and Y2; every other column stays DBNull.
                    Dim CoordGeomTable As New DataTable("CoordGeom")
                    CoordGeomTable.Columns.Add("Alignment", System.Type.GetType("System.String"))
                    CoordGeomTable.Columns.Add("Sequence", System.Type.GetType("System.Int32"))
                    CoordGeomTable.Columns.Add("Segment", System.Type.GetType("System.String"))
                    CoordGeomTable.Columns.Add("Length", System.Type.GetType("System.Double"))
                    CoordGeomTable.Columns.Add("X1", System.Type.GetType("System.Double"))
                    CoordGeomTable.Columns.Add("Y1", System.Type.GetType("System.Double"))
                    CoordGeomTable.Columns.Add("X2", System.Type.GetType("System.Double"))
                    CoordGeomTable.Columns.Add("Y2", System.Type.GetType("System.Double"))
                    CoordGeomTable.Columns.Add("CX", System.Type.GetType("System.Double"))
                    CoordGeomTable.Columns.Add("CY", System.Type.GetType("System.Double"))
                    CoordGeomTable.Columns.Add("Radius", System.Type.GetType("System.Double"))
                    CoordGeomTable.Columns.Add("PIX", System.Type.GetType("System.Double"))
                    CoordGeomTable.Columns.Add("PIY", System.Type.GetType("System.Double"))
                    CoordGeomTable.Columns.Add("Radius1", System.Type.GetType("System.Double"))
                    CoordGeomTable.Columns.Add("Radius2", System.Type.GetType("System.Double"))
                    DSet.Tables.Add(CoordGeomTable)

                    ' Profiles
                    Dim ProfilesTable As New DataTable("Profiles")
                    ProfilesTable.Columns.Add("Alignment", System.Type.GetType("System.String"))
                    ProfilesTable.Columns.Add("Profile", System.Type.GetType("System.String"))
                    DSet.Tables.Add(ProfilesTable)

                    For Each SubNode As XmlNode In Node.ChildNodes
                        If SubNode.Name = "Alignment" Then
                            ' A missing name or desc attribute makes Attributes(...) return
                            ' Nothing, and reading .Value then throws, ending the whole import.
                            Dim Alignment As String = SubNode.Attributes("name").Value
                            Dim Arow As DataRow = AlignmentsTable.NewRow
                            Arow("Alignment") = Alignment
                            Arow("Desc") = SubNode.Attributes("desc").Value
                            AlignmentsTable.Rows.Add(Arow)
                            For Each SubsubNode As XmlNode In SubNode.ChildNodes
                                If SubsubNode.Name = "CoordGeom" Then
                                    ' Sequence counts every child of CoordGeom, not just lines, so
                                    ' a Line row keeps its position among all segments; for
                                    ' example, Line, Curve, Line gives Line rows with Sequence 1
                                    ' and 3.
                                    Dim Sequence As Integer = 0
                                    For Each SubsubsubNode As XmlNode In SubsubNode.ChildNodes
                                        Sequence = Sequence + 1
                                        If SubsubsubNode.Name = "Line" Then
                                            Dim row As DataRow = CoordGeomTable.NewRow()
                                            row("Alignment") = Alignment
                                            row("Sequence") = Sequence
                                            row("Segment") = SubsubsubNode.Name
                                            ' Val reads the leading numeric text with '.' as the
                                            ' decimal separator whatever the culture, and returns
                                            ' 0 for text that does not start with a number; for
                                            ' example, "12.5m" gives 12.5.
                                            row("Length") = Val(SubsubsubNode.Attributes("length").Value)
                                            For Each SubsubsubsubNode As XmlNode In SubsubsubNode.ChildNodes
                                                If SubsubsubsubNode.Name = "Start" Then
                                                    ' The text is split on single spaces and the first
                                                    ' two values become X and Y, rounded to 3 decimals;
                                                    ' for example, "512345.12345 6123456.9876" gives
                                                    ' 512345.123 and 6123456.988. Fewer than two values
                                                    ' throws, and extra values are ignored.
                                                    Dim Values() As String = SubsubsubsubNode.InnerText.Split(" ")
                                                    row("X1") = Math.Round(Val(Values(0)), 3)
                                                    row("Y1") = Math.Round(Val(Values(1)), 3)
                                                ElseIf SubsubsubsubNode.Name = "End" Then
                                                    Dim Values() As String = SubsubsubsubNode.InnerText.Split(" ")
                                                    row("X2") = Math.Round(Val(Values(0)), 3)
                                                    row("Y2") = Math.Round(Val(Values(1)), 3)
                                                End If
                                            Next
                                            ' The row is added only after its children are read,
                                            ' so a Line without Start or End keeps those columns
                                            ' as DBNull.
                                            CoordGeomTable.Rows.Add(row)
                                        ElseIf SubsubsubNode.Name = "Spiral" Then
                                        ElseIf SubsubsubNode.Name = "Curve" Then
                                        End If
                                    Next
                                ElseIf SubsubNode.Name = "Profile" Then
                                ElseIf SubsubNode.Name = "Feature" Then
                                End If
                            Next
                        End If
                    Next

                ElseIf Node.Name = "Surfaces" Then
                    Dim SurfacesTable As New DataTable("Surfaces")
                    SurfacesTable.Columns.Add("Surface", System.Type.GetType("System.String"))
                    ' DataRow lookup by column name falls back to a case-insensitive match, so
                    ' Arow("Desc") and row("Desc") below reach these "desc" columns.
                    SurfacesTable.Columns.Add("desc", System.Type.GetType("System.String"))
                    DSet.Tables.Add(SurfacesTable)

                    Dim BreaklinesTable As New DataTable("Breaklines")
                    BreaklinesTable.Columns.Add("Surface", System.Type.GetType("System.String"))
                    BreaklinesTable.Columns.Add("Breakline", System.Type.GetType("System.String"))
                    BreaklinesTable.Columns.Add("brkType", System.Type.GetType("System.String"))
                    BreaklinesTable.Columns.Add("desc", System.Type.GetType("System.String"))
                    DSet.Tables.Add(BreaklinesTable)

                    ' One row per X Y Z triple of a breakline, with the triple's chainage, bearing
                    ' and radius from the matching position in the property lists.
                    Dim PntList3DTable As New DataTable("PntList3D")
                    PntList3DTable.Columns.Add("Surface", System.Type.GetType("System.String"))
                    PntList3DTable.Columns.Add("Breakline", System.Type.GetType("System.String"))
                    PntList3DTable.Columns.Add("Chainage", System.Type.GetType("System.Double"))
                    PntList3DTable.Columns.Add("X", System.Type.GetType("System.Double"))
                    PntList3DTable.Columns.Add("Y", System.Type.GetType("System.Double"))
                    PntList3DTable.Columns.Add("Z", System.Type.GetType("System.Double"))
                    PntList3DTable.Columns.Add("Bearing", System.Type.GetType("System.Double"))
                    PntList3DTable.Columns.Add("Radius", System.Type.GetType("System.Double"))
                    DSet.Tables.Add(PntList3DTable)

                    For Each SubNode As XmlNode In Node.ChildNodes
                        If SubNode.Name = "Surface" Then
                            Dim Surface As String = SubNode.Attributes("name").Value
                            Dim Arow As DataRow = SurfacesTable.NewRow
                            Arow("Surface") = Surface
                            Arow("Desc") = SubNode.Attributes("desc").Value
                            SurfacesTable.Rows.Add(Arow)
                            For Each SubsubNode As XmlNode In SubNode.ChildNodes
                                If SubsubNode.Name = "SourceData" Then
                                    For Each SubsubsubNode As XmlNode In SubsubNode.ChildNodes
                                        If SubsubsubNode.Name = "Breaklines" Then
                                            ' Every child of Breaklines is treated as a breakline
                                            ' and must carry name, brkType and desc attributes. A
                                            ' child lacking them, or a comment node with no
                                            ' attributes, throws and ends the import.
                                            For Each SubsubsubsubNode As XmlNode In SubsubsubNode.ChildNodes
                                                Dim Breakline As String = SubsubsubsubNode.Attributes("name").Value
                                                Dim row As DataRow = BreaklinesTable.NewRow()
                                                row("Surface") = Surface
                                                row("Breakline") = Breakline
                                                row("brkType") = SubsubsubsubNode.Attributes("brkType").Value
                                                row("Desc") = SubsubsubsubNode.Attributes("desc").Value
                                                BreaklinesTable.Rows.Add(row)
                                                ' These texts start empty. Splitting an empty string
                                                ' gives a single empty entry, so a breakline with no
                                                ' PntList3D child adds no point rows.
                                                Dim PntList2DText As String = ""
                                                Dim ChainageText As String = ""
                                                Dim BearingText As String = ""
                                                Dim RadiusText As String = ""
                                                For Each SubsubsubsubsubNode As XmlNode In SubsubsubsubNode.ChildNodes
                                                    If SubsubsubsubsubNode.Name = "PntList3D" Then
                                                        ' If a breakline has several PntList3D children,
                                                        ' only the last one's text is used.
                                                        PntList2DText = SubsubsubsubsubNode.InnerText
                                                    ElseIf SubsubsubsubsubNode.Name = "Feature" Then
                                                        For Each SubsubsubsubsubsubNode As XmlNode In SubsubsubsubsubNode.ChildNodes
                                                            ' Each Feature child must have a label attribute.
                                                            ' Values are picked by label, and a later property
                                                            ' with the same label overwrites an earlier one.
                                                            If SubsubsubsubsubsubNode.Attributes("label").Value = "chainage" Then
                                                                ChainageText = SubsubsubsubsubsubNode.Attributes("value").Value
                                                            ElseIf SubsubsubsubsubsubNode.Attributes("label").Value = "bearing" Then
                                                                BearingText = SubsubsubsubsubsubNode.Attributes("value").Value
                                                            ElseIf SubsubsubsubsubsubNode.Attributes("label").Value = "radius" Then
                                                                RadiusText = SubsubsubsubsubsubNode.Attributes("value").Value
                                                            End If
                                                        Next
                                                    End If
                                                Next
                                                Dim PntList3D() As String = PntList2DText.Split(" ")
                                                Dim Chainage() As String = ChainageText.Split(" ")
                                                Dim Bearing() As String = BearingText.Split(" ")
                                                Dim Radius() As String = RadiusText.Split(" ")
                                                Dim i As Integer = 0
                                                Dim i_chain As Integer = 0
                                                ' The point list is a flat X Y Z sequence. i steps
                                                ' by 3 and i_chain by 1, so the n-th triple pairs
                                                ' with the n-th chainage, bearing and radius. For
                                                ' example, "1 2 3 4 5 6" (length 6) runs with i = 0
                                                ' and 3, giving points (1,2,3) and (4,5,6) with
                                                ' property index 0 and 1. A trailing partial triple
                                                ' such as "1 2 3 4 5" reads past the end and throws.
                                                While (i < PntList3D.Length - 1)
                                                    Dim row_L As DataRow = PntList3DTable.NewRow()
                                                    row_L("Surface") = Surface
                                                    row_L("Breakline") = Breakline
                                                    ' A missing property list is a single empty entry,
                                                    ' so Val gives 0 for the first point. A second point
                                                    ' then indexes past the end and throws; each list
                                                    ' needs at least one value per triple.
                                                    row_L("Chainage") = Math.Round(Val(Chainage(i_chain)), 3)
                                                    row_L("X") = Math.Round(Val(PntList3D(i)), 3)
                                                    row_L("Y") = Math.Round(Val(PntList3D(i + 1)), 3)
                                                    row_L("Z") = Math.Round(Val(PntList3D(i + 2)), 3)
                                                    row_L("Bearing") = Math.Round(Val(Bearing(i_chain)), 3)
                                                    row_L("Radius") = Math.Round(Val(Radius(i_chain)), 3)
                                                    PntList3DTable.Rows.Add(row_L)
                                                    i = i + 3
                                                    i_chain = i_chain + 1
                                                End While
                                            Next
                                        End If
                                    Next
                                End If
                            Next
                        End If
                    Next

                ElseIf Node.Name = "Style" Then
                End If
            Next

            Exit Sub

        Catch ex As Exception
            ' Rows and tables added before the error stay in DSet, so the caller may see a partly
            ' filled import.
            MsgBox(ex.ToString)
        End Try

    End Sub

End Class
